Public Class UTL_Math

    Public Function Money(ByVal value As Double) As String

        ' The invariant culture writes the period that the checks below look for, in any locale.
        Dim strVal As String = System.Math.Round(value, 2).ToString(Globalization.CultureInfo.InvariantCulture)

        If strVal.Contains(".") = False Then
            strVal = strVal & ".00"
            Return strVal
        End If

        '// We need to figure out how many numbers come after the decimal
        Dim NumbersAfterDec As Boolean = False
        Dim intNumDigits As Integer = 0
        Dim ch As Char
        For Each ch In strVal
            If NumbersAfterDec Then
                intNumDigits = intNumDigits + 1
            End If

            If ch = "." Then
                NumbersAfterDec = True
            End If

        Next

        If intNumDigits = 0 Then
            strVal = strVal & "00"
            Return strVal
        ElseIf intNumDigits = 1 Then
            strVal = strVal & "0"
            Return strVal
        Else
            Return strVal
        End If

    End Function

End Class
