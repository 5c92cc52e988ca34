Imports Microsoft.Win32
Imports System.Data
Imports System.Environment

Public Class UTL_Security

    ''' <summary>
    ''' Holds a snapshot of the Application row plus values that GetTrialInfo derives from it; the
    ''' Boolean flags and day counts are computed and not stored.
    ''' </summary>
    Public Structure stuTrialInfo
        Public ApplicationKey As String
        Public SerialNumber As String
        Public HardwareKey As String
        Public ActivationKey As String
        Public InstallDate As Date
        Public SerialEnteredDate As Date
        Public ActivationDate As Date
        Public TrialVersion As Boolean
        Public DaysLeftInTrial As Integer
        Public Activated As Boolean
        Public DaysLeftInActivation As Integer
        Public TrialExpired As Boolean
        Public ActivationExpired As Boolean
        Public SerialEntered As Boolean
    End Structure

    ''' <summary>
    ''' Creates the Application table and seeds one row with the given key, a blank serial and
    ''' activation key, this machine's hardware key and today's install date. The serial-entry and
    ''' activation dates are left NULL, so GetTrialInfo reads the install as an unactivated trial.
    ''' </summary>
    Public Sub CreateSecurityDatabaseTable(ByVal p_strApplicationKey As String)

        Dim t As New CLS_DatabaseTable("Application")
        With t
            .AddTextColumn("ApplicationKey", 5)
            .AddTextColumn("SerialNumber", 50)
            .AddTextColumn("HardwareKey", 50)
            .AddTextColumn("ActivationKey", 50)
            .AddDateTimeColumn("InstallDate")
            .AddDateTimeColumn("SerialEnteredDate")
            .AddDateTimeColumn("ActivationDate")
            .Create()
        End With

        ' Quotes in the key and hardware key are doubled so the SQL literals stay well formed. The
        ' serial and activation key are stored as a single space.
        Data.DoCommand("INSERT INTO Application (ApplicationKey, SerialNumber, HardwareKey, ActivationKey, InstallDate, SerialEnteredDate, ActivationDate) VALUES ('" & Replace(p_strApplicationKey, "'", "''") & "', ' ', '" & Replace(GetHardwareKey(), "'", "''") & "', ' ', '" & Now.ToShortDateString & "', NULL, NULL)")

    End Sub

    ''' <summary>
    ''' Checks a serial by fixed character positions after stripping spaces. Five scattered
    ''' characters must equal the stored ApplicationKey and six must form a number. Two must form a
    ''' number equal to the major product version, and four must equal a fixed literal. The first
    ''' failed check returns False.
    ''' </summary>
    Public Function IsSerialValid(ByVal p_strSerial As String) As Boolean

        '// Validate Length
        p_strSerial = p_strSerial.Trim.Replace(" ", "")
        ' Every Substring index used below is under 20, so this length check keeps all of them in
        ' range.
        If p_strSerial.Length <> 20 Then
            Return False
        End If

        '// Validate Severa Number - Characters 12, 2, 9, 14, Characters 10
        Dim strFirstGroup As String = p_strSerial.Substring(11, 1) & p_strSerial.Substring(1, 1) & p_strSerial.Substring(8, 1) & p_strSerial.Substring(13, 1) & p_strSerial.Substring(9, 1)
        ' ApplicationKey is a 5-character column, which matches the five characters gathered
        ' above.
        Dim strApplicationKey As String = Data.GetSingleValue("SELECT TOP 1 ApplicationKey FROM Application")
        If strFirstGroup <> strApplicationKey Then
            Return False
        End If

        '// Validate Serial Number - Characters 5, 13, 7, 1, 18, 8
        Dim strSecondGroup As String = p_strSerial.Substring(4, 1) & p_strSerial.Substring(12, 1) & p_strSerial.Substring(6, 1) & p_strSerial.Substring(0, 1) & p_strSerial.Substring(17, 1) & p_strSerial.Substring(7, 1)
        If IsNumeric(strSecondGroup) = False Then
            Return False
        End If

        '// Validate Version
        Dim strThirdGroup As String = p_strSerial.Substring(10, 1) & p_strSerial.Substring(5, 1)
        If IsNumeric(strThirdGroup) = False Then
            Return False
        End If
        Dim blah() = Application.ProductVersion.Split(".")
        If CInt(strThirdGroup) <> CInt(blah(0)) Then
            Return False
        End If

        '// Validate Obtania - Characters 3, 15, 16, 19
        Dim strFourthGroup As String = p_strSerial.Substring(2, 1) & p_strSerial.Substring(14, 1) & p_strSerial.Substring(15, 1) & p_strSerial.Substring(18, 1)
        If strFourthGroup <> "KPZN" Then
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Reads the first Application row and derives the trial and activation state from it. With no
    ''' SerialEnteredDate the install counts as a trial of 30 days from InstallDate. With no
    ''' ActivationDate, a 30-day activation window counts from SerialEnteredDate. On any exception
    ''' the method shows the message and returns an all-default structure.
    ''' </summary>
    Public Function GetTrialInfo() As stuTrialInfo

        Dim stuInfo As New stuTrialInfo
        Dim stuError As New stuTrialInfo

        Try
            Dim ds As DataSet = Data.GetData("SELECT TOP 1 * FROM Application")
            With ds.Tables(0).Rows(0)
                stuInfo.ApplicationKey = .Item("ApplicationKey")
                stuInfo.SerialNumber = .Item("SerialNumber")
                stuInfo.HardwareKey = .Item("HardwareKey")
                stuInfo.ActivationKey = .Item("ActivationKey")
                stuInfo.InstallDate = .Item("InstallDate")


                If IsDBNull(.Item("SerialEnteredDate")) Then
                    stuInfo.TrialVersion = True
                    ' Example: a product installed 12 days ago gives 30 - 12 = 18 days left. From
                    ' day 30 on, the count is 0 or below and TrialExpired is set.
                    stuInfo.DaysLeftInTrial = 30 - (Now - stuInfo.InstallDate).Days
                    If stuInfo.DaysLeftInTrial > 0 Then
                        stuInfo.TrialExpired = False
                    Else
                        stuInfo.TrialExpired = True
                    End If
                Else
                    stuInfo.SerialEnteredDate = .Item("SerialEnteredDate")
                    stuInfo.TrialVersion = False
                    stuInfo.DaysLeftInTrial = 0
                    stuInfo.TrialExpired = False
                End If

                If IsDBNull(.Item("ActivationDate")) Then
                    stuInfo.Activated = False
                    stuInfo.DaysLeftInActivation = 30 - (Now - stuInfo.SerialEnteredDate).Days
                    If stuInfo.DaysLeftInActivation > 0 Then
                        stuInfo.ActivationExpired = False
                    Else
                        stuInfo.ActivationExpired = True
                    End If
                Else
                    stuInfo.ActivationDate = .Item("ActivationDate")
                    stuInfo.Activated = True
                    stuInfo.ActivationExpired = False
                    stuInfo.DaysLeftInActivation = 0
                End If

                ' A stored activation is rechecked against the current serial and hardware key. On
                ' a mismatch the activation is cleared and the method calls itself again; that
                ' second call finds ActivationDate NULL and so does not recurse further.
                If stuInfo.TrialVersion = False And stuInfo.Activated = True Then
                    If IsActivationKeyValid(stuInfo.SerialNumber, stuInfo.HardwareKey, stuInfo.ActivationKey) = False Then
                        MsgBox("Your hardware has changed which requires you to reactivate your product.", MsgBoxStyle.OkOnly, "Reactivate Necessary")
                        Data.DoCommand("Update Application SET ActivationKey = ' ', ActivationDate = NULL")
                        Return GetTrialInfo()
                    End If
                End If

            End With

        Catch ex As Exception
            MsgBox(ex.Message)
            Return stuError
        End Try

        Return stuInfo

    End Function

    ''' <summary>
    ''' Builds a 20-character key from the first processor that WMI reports. It appends a fixed
    ''' 20-character prefix, then the processor type, family, first five manufacturer characters
    ''' (padded with X), max clock speed and processor ID, each with spaces removed. The prefix
    ''' ensures at least 20 characters for the final Substring. If no processor is returned or an
    ''' error is caught, the method returns the fixed default.
    ''' </summary>
    Public Function GetHardwareKey() As String

        Dim searcher As New Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_Processor")
        Dim tmpVal1 As String = "ABCDEFGHIJKLMNOPQRST"

        Try
            For Each info As Management.ManagementObject In searcher.Get()
                Dim processorID As String = info("ProcessorID")
                Dim family As String = info("Family")
                Dim manufacturer As String = info("Manufacturer")
                Dim maxspeed As String = info("MaxClockSpeed")
                Dim processorVersion As String = info("ProcessorType")
                Dim strHardwareKey As New Text.StringBuilder
                strHardwareKey.Append("ABCDEFGHIJKLMNOPQRST")
                strHardwareKey.Append(processorVersion.Trim.Replace(" ", ""))
                strHardwareKey.Append(family.Trim.Replace(" ", ""))
                strHardwareKey.Append((manufacturer.Trim.Replace(" ", "") & "XXXXX").Substring(0, 5))
                strHardwareKey.Append(maxspeed.Trim.Replace(" ", ""))
                strHardwareKey.Append(processorID.Trim.Replace(" ", ""))
                tmpVal1 = strHardwareKey.ToString
                ' Only the last 20 characters are kept, so the end of the built string decides the
                ' key; a processor ID of 20 or more characters fills the whole key on its own.
                tmpVal1 = tmpVal1.Substring(tmpVal1.Length - 20, 20)

                ' Only the first processor is used.
                Exit For
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        Return tmpVal1

    End Function

    ''' <summary>
    ''' Builds the expected activation key as five groups of four characters, taken from fixed
    ''' positions of the serial and hardware key, and requires an exact, case-sensitive match with
    ''' p_strActivation. Both inputs need at least 20 characters, because index 19 is read from
    ''' each.
    ''' </summary>
    Public Function IsActivationKeyValid(ByVal serial As String, ByVal hardware As String, ByVal p_strActivation As String) As Boolean

        Dim tmpVal1 As String = serial.Substring(13, 1) & serial.Substring(9, 1) & hardware.Substring(16, 1) & hardware.Substring(12, 1)
        Dim tmpVal2 As String = serial.Substring(19, 1) & hardware.Substring(13, 1) & serial.Substring(1, 1) & hardware.Substring(6, 1)
        Dim tmpVal3 As String = serial.Substring(7, 1) & serial.Substring(2, 1) & serial.Substring(8, 1) & hardware.Substring(3, 1)
        Dim tmpVal4 As String = hardware.Substring(19, 1) & serial.Substring(15, 1) & serial.Substring(15, 1) & hardware.Substring(14, 1)
        Dim tmpVal5 As String = serial.Substring(0, 1) & hardware.Substring(0, 1) & serial.Substring(10, 1) & hardware.Substring(4, 1)

        If tmpVal1 & tmpVal2 & tmpVal3 & tmpVal4 & tmpVal5 = p_strActivation Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Sends the stored serial and hardware key to the activation web service. An empty error
    ''' string means success: the returned key is saved with today's date as ActivationDate, and
    ''' GetTrialInfo later checks it through IsActivationKeyValid. An error message or exception is
    ''' shown, and the method returns False.
    ''' </summary>
    Public Function ActivateProduct() As Boolean

        Try
            Dim WSIAB As New ZenteRex.com.fenvivia.www.WSFenviVia
            Dim strSerial As String = Data.GetSingleValue("SELECT TOP 1 SerialNumber FROM Application")
            Dim strHardware As String = Data.GetSingleValue("SELECT TOP 1 HardwareKey FROM Application")
            Dim strError As String = ""
            Dim strKey As String = WSIAB.ActivateProduct("YOUR_PRODUCT_ID", strSerial, strHardware, strError)

            If strError.Length > 0 Then
                MsgBox(strError, MsgBoxStyle.OkOnly, "Activation Failed")
                Return False
            Else
                Data.DoCommand("Update Application SET ActivationDate = '" & Now.ToShortDateString & "', ActivationKey = '" & Replace(strKey, "'", "''") & "'")
                Return True
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Activation Failed")
            Return False
        End Try

    End Function

End Class
