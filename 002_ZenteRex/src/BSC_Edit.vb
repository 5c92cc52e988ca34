''' <summary>
''' Base form for editing one record of MONTable selected by MONPrimaryKey, where MONMode decides
''' load, insert or update.
''' </summary>
Public Class BSC_Edit
    Inherits BSC_Form

    'dirty bit indicates wether or not any form controls have changed value from the moment when the form was created or identified to be clean
    Private m_bolDirty As Boolean = False

    'this enumeration is being used to show how the form was created 
    Public Enum enuMode
        MD_EDIT = 0
        MD_NEW = 1
        MD_VIEW = 2
    End Enum

    ''' <summary>
    ''' Defaults to MD_NEW, so a form whose mode is never set skips loading and saves by insert.
    ''' </summary>
    Private m_enuMode As enuMode = enuMode.MD_NEW

    ' this is being used for capturing validation errors ...
    Public MONErrors As New CLS_ErrorCollector


    'sets the dirty bit to be equal the the vaue passed
    Public Property MONDirty() As Boolean
        Get
            Return m_bolDirty
        End Get
        Set(ByVal Value As Boolean)
            m_bolDirty = Value
        End Set
    End Property

    'used to show the validation errors ....
    Public Sub MONShowValidationError(ByVal p_err As String)
        MsgBox(p_err, , "Validation Error")
    End Sub

    'sets the mode of the form (edit or new)
    Public Property MONMode() As enuMode
        Get
            Return m_enuMode
        End Get
        Set(ByVal Value As enuMode)
            m_enuMode = Value
        End Set
    End Property

    'Main validation routine goes through ... all controls
    'to see if any of the controls want to complain about the data entered ...
    Public Function MonValidate() As Boolean
        ValidateControl(Me)

        ' MONErrors is not cleared here, so any entries already in it make this return False.
        If MONErrors.MONErrorCount > 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    'cycles down the controls and checks to see if any user
    'input control has a complaint about the whatever the user
    'has entered ..   this is done by checking if the control is
    'a usr control
    Private Sub ValidateControl(ByRef ctl As System.Windows.Forms.Control)

        ' CTL_Lookup and CTL_Date are treated as single units, and their child controls are not
        ' visited.
        If Not TypeOf (ctl) Is CTL_Lookup And Not TypeOf (ctl) Is CTL_Date Then
            If ctl.Controls.Count > 0 Then
                For Each ctlChild As System.Windows.Forms.Control In ctl.Controls
                    ValidateControl(ctlChild)
                Next
            End If
        End If

        ' Only IDataControl controls marked MONRequired are checked, and each adds its complaints
        ' to the shared MONErrors.
        If TypeOf (ctl) Is IDataControl Then
            Dim datCtl As IDataControl = CType(ctl, IDataControl)
            If datCtl.MONRequired Then
                datCtl.MONValidate(MONErrors)
            End If
        End If
    End Sub

    'does an insert or an update ..
    Public Function MONSave() As Boolean

        ' Only MD_EDIT updates; MD_NEW and MD_VIEW both fall through to the insert branch.
        If MONMode = enuMode.MD_EDIT Then
            Dim ctlUpdate As New CLS_SQLUpdate(MONTable, True)
            IterateControlsUpdate(Me, ctlUpdate)

            Dim intResult As Integer = ctlUpdate.DoSQLCommand()
            ' Success needs at least one affected row; zero or less keeps the dirty bit and
            ' returns False.
            If intResult > 0 Then

                MONDirty = False
                Return True
            End If
        Else

            Dim ctlInsert As New CLS_SQLInsert(MONTable, True)
            'iterate the form and retrieve the information 
            IterateControlsInsert(Me, ctlInsert)

            Dim intResult As Integer = ctlInsert.DoSQLCommand()

            If intResult > 0 Then

                MONDirty = False
                Return True
            End If
        End If

        Return False

    End Function


    Private m_strTableName As String
    'sets the table name ...
    Public Property MONTable() As String
        Get
            Return m_strTableName
        End Get
        Set(ByVal value As String)
            m_strTableName = value
        End Set
    End Property


    'Main editing routine
    'cycles down the controls and checks to see if any user
    'input control has the field as the one specified by the 
    'controls MONDatabaseField property ...
    Private Sub IterateControlsEdit(ByRef ctl As System.Windows.Forms.Control, ByRef dr As DataRow)

        ' Same walk as ValidateControl: children first, then the control itself, without
        ' descending into lookups or dates.
        If Not TypeOf (ctl) Is CTL_Lookup And Not TypeOf (ctl) Is CTL_Date Then
            If ctl.Controls.Count > 0 Then
                For Each ctlChild As System.Windows.Forms.Control In ctl.Controls
                    IterateControlsEdit(ctlChild, dr)
                Next
            End If
        End If

        If TypeOf (ctl) Is IDataControl Then
            Dim datCtl As IDataControl = CType(ctl, IDataControl)
            ' Controls with an empty MONDatabaseField are not bound and are skipped.
            If datCtl.MONDatabaseField.Length > 0 Then
                datCtl.MONFillValue(dr)
            End If
        End If
    End Sub

    Private Sub IterateControlsUpdate(ByRef ctl As System.Windows.Forms.Control, ByRef p_ctlUpdate As CLS_SQLUpdate)

        If Not TypeOf (ctl) Is CTL_Lookup And Not TypeOf (ctl) Is CTL_Date Then
            If ctl.Controls.Count > 0 Then
                For Each ctlChild As System.Windows.Forms.Control In ctl.Controls
                    IterateControlsUpdate(ctlChild, p_ctlUpdate)
                Next
            End If
        End If

        If TypeOf (ctl) Is IDataControl Then
            Dim datCtl As IDataControl = CType(ctl, IDataControl)
            If datCtl.MONDatabaseField.Length > 0 Then
                datCtl.MONSQLUpdate(p_ctlUpdate)
            End If
        End If
    End Sub

    Private Sub IterateControlsInsert(ByRef ctl As System.Windows.Forms.Control, ByRef p_ctlInsert As CLS_SQLInsert)

        If Not TypeOf (ctl) Is CTL_Lookup And Not TypeOf (ctl) Is CTL_Date Then
            If ctl.Controls.Count > 0 Then
                For Each ctlChild As System.Windows.Forms.Control In ctl.Controls
                    IterateControlsInsert(ctlChild, p_ctlInsert)
                Next
            End If
        End If

        If TypeOf (ctl) Is IDataControl Then
            Dim datCtl As IDataControl = CType(ctl, IDataControl)
            If datCtl.MONDatabaseField.Length > 0 Then
                datCtl.MONSQLInsert(p_ctlInsert)
            End If
        End If
    End Sub

    'if the form Is dirty then question is asked else form is closed
    Private Sub BSC_Edit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If MONDirty Then 'if the form is dirty 
            Dim dlgRes As MsgBoxResult
            ' Answering Yes closes the form and discards the unsaved edits.
            dlgRes = MsgBox("You have edited this form, are you sure you want to close the form", MsgBoxStyle.YesNo, "Confirm Close")
            If dlgRes = MsgBoxResult.No Then 'if the answer to the question if negative then stop the form from being closed.
                e.Cancel = True
            End If
        End If
    End Sub


    Dim m_intID As Int32

    'sets the id of the form in case of edit mode
    Public Property MONPrimaryKey() As Int32
        Get
            Return m_intID
        End Get
        Set(ByVal Value As Int32)
            m_intID = Value
        End Set
    End Property

    'on load of the form, the minimize, maximize buttons are disabled as the fromborderstyle is set to fixedsingle
    'note: icons will be hidden .....this form is meant for editing not for navigation
    Private Sub BSC_Edit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MinimizeBox = False 'minimize button
        MaximizeBox = False 'maximize button
        FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle 'border style
        ShowInTaskbar = False 'hides icon in task bar
        StartPosition = FormStartPosition.CenterScreen ' starts form in center of screen
        ' MONTable and MONPrimaryKey must be set before the form loads, because the query is built
        ' from them here.
        If MONMode <> enuMode.MD_NEW Then
            'gets the information to be editted ....
            Dim dsData As DataSet = g.Data.GetData("SELECT * FROM " & MONTable & " WHERE ID = " & MONPrimaryKey)
            ' A missing dataset, no table or no row all count as not found and close the form.
            If IsNothing(dsData) Then
                MsgBox("No Data Found For This Record")
                Me.Close()
                ' Return stops the rest of Load from running on the closing form.
                Return
            Else
                If dsData.Tables.Count = 0 Then
                    MsgBox("No Data Found For This Record")
                    Me.Close()
                    Return
                Else
                    If dsData.Tables(0).Rows.Count = 0 Then
                        MsgBox("No Data Found For This Record")
                        Me.Close()
                        Return
                    Else
                        ' Only the first row is used, which matches the single ID lookup.
                        IterateControlsEdit(Me, dsData.Tables(0).Rows(0))
                        ' Cleared after filling so the loaded values become the clean starting
                        ' point.
                        MONDirty = False
                    End If
                End If


            End If
        Else
            MONDirty = False
        End If
    End Sub
End Class
