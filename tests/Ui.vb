Imports System.Threading

''' <summary>
''' Test helpers: every test's WinForms work runs on one UI thread, as in a program; the modal
''' dialogs it opens are answered from a queue that the test fills; each test can point the library
''' at a fresh database in a temporary folder.
''' </summary>
Public Module Ui
    Private ReadOnly m_work As New Concurrent.BlockingCollection(Of Action)
    Private m_thread As Thread
    Private m_timer As System.Windows.Forms.Timer
    Private ReadOnly m_answers As New Queue(Of Action(Of Form))
    Private ReadOnly m_handled As New List(Of Form)

    ''' <summary>Caption and text ("caption: text") of each dialog answered, in order.</summary>
    Public ReadOnly Seen As New List(Of String)

    ''' <summary>Runs the action on the UI thread and rethrows what it throws.</summary>
    Public Sub Run(ByVal p_action As Action)
        If m_thread Is Nothing Then
            m_thread = New Thread(Sub()
                                      For Each a As Action In m_work.GetConsumingEnumerable()
                                          a()
                                      Next
                                  End Sub)
            m_thread.IsBackground = True
            m_thread.SetApartmentState(ApartmentState.STA)
            m_thread.Start()
        End If
        Dim err As Exception = Nothing
        Dim done As New ManualResetEventSlim
        m_work.Add(Sub()
                       Try
                           If m_timer Is Nothing Then
                               m_timer = New System.Windows.Forms.Timer With {.Interval = 50}
                               AddHandler m_timer.Tick, AddressOf AnswerDialogs
                               m_timer.Start()
                           End If
                           m_answers.Clear()
                           Seen.Clear()
                           p_action()
                       Catch ex As Exception
                           err = ex
                       Finally
                           ' Closed dialogs are disposed too, or their finalizers fail at exit.
                           For Each f As Form In OpenForms().Concat(m_handled).ToList
                               f.Dispose()
                           Next
                           m_handled.Clear()
                       End Try
                       done.Set()
                   End Sub)
        If Not done.Wait(180000) Then Throw New TimeoutException("The UI work did not finish")
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>
    ''' Queues answers for the next modal dialogs, one each, in order: a control name or button
    ''' caption to click, or an action given the dialog. A dialog with no answer left is closed.
    ''' </summary>
    Public Sub Answer(ByVal ParamArray p_answers() As Object)
        For Each a As Object In p_answers
            If TypeOf a Is String Then
                Dim name As String = CStr(a)
                m_answers.Enqueue(Sub(f) Click(f, name))
            Else
                m_answers.Enqueue(CType(a, Action(Of Form)))
            End If
        Next
    End Sub

    ''' <summary>Clicks the button found by its name or caption (without the &amp;).</summary>
    Public Sub Click(ByVal p_parent As Control, ByVal p_name As String)
        Dim b As Button = TryCast(Find(p_parent, p_name), Button)
        If b Is Nothing Then Throw New ArgumentException("No button " & p_name & " on " & p_parent.Text)
        b.PerformClick()
    End Sub

    ''' <summary>The control found by its name, or else by its caption.</summary>
    Public Function Find(ByVal p_parent As Control, ByVal p_name As String) As Control
        For Each c As Control In p_parent.Controls
            If c.Name = p_name OrElse c.Text.Replace("&", "") = p_name Then Return c
            Dim inner As Control = Find(c, p_name)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Function OpenForms() As List(Of Form)
        Dim forms As New List(Of Form)
        For Each f As Form In Application.OpenForms
            forms.Add(f)
        Next
        Return forms
    End Function

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In OpenForms()
            If f.Modal AndAlso f.Visible AndAlso Not m_handled.Contains(f) AndAlso Not HasModalAbove(f) Then
                m_handled.Add(f)
                Dim text As Reflection.FieldInfo = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Seen.Add(f.Text & ": " & If(text Is Nothing, "", CStr(text.GetValue(f))))
                If m_answers.Count > 0 Then
                    ' Run after this tick: Mono's timer does not tick while a tick runs, so a
                    ' dialog opened by the answer would never be answered.
                    f.BeginInvoke(m_answers.Dequeue(), f)
                Else
                    f.DialogResult = DialogResult.Cancel
                    f.Close()
                End If
                Return
            End If
        Next
    End Sub

    Private Function HasModalAbove(ByVal p_form As Form) As Boolean
        Dim forms As List(Of Form) = OpenForms()
        For i As Integer = forms.IndexOf(p_form) + 1 To forms.Count - 1
            If forms(i).Modal AndAlso forms(i).Visible Then Return True
        Next
        Return False
    End Function

    ''' <summary>Points the library at a new database file in a new temporary folder.</summary>
    Public Function NewDatabase() As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath, "zenterex-tests", Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(dir)
        ZenteRex.g.App.Database = IO.Path.Combine(dir, "Test.vdb")
        ZenteRex.g.App.LoadDatabase = False
        Return ZenteRex.g.App.Database
    End Function
End Module
