' Stand-in for System.Management (WMI): the one query the code makes, "SELECT * FROM
' Win32_Processor", answered from this machine's /proc/cpuinfo, on x86 and on Arm.

Namespace System.Management

    Public Class ManagementObjectSearcher
        Private m_strQuery As String

        Public Sub New(ByVal p_strScope As String, ByVal p_strQuery As String)
            m_strQuery = p_strQuery
        End Sub

        ''' <summary>
        ''' One processor, as WMI gives one per socket; any other class gives nothing.
        ''' </summary>
        Public Function [Get]() As ManagementObject()
            If m_strQuery.ToUpperInvariant.EndsWith("WIN32_PROCESSOR") Then
                Return New ManagementObject() {ManagementObject.Processor()}
            End If
            Return New ManagementObject() {}
        End Function
    End Class

    Public Class ManagementObject
        ' WMI property names are case-insensitive: the code asks for "ProcessorID".
        Private m_colProperties As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal p_strProperty As String) As Object
            Get
                Return m_colProperties(p_strProperty)
            End Get
        End Property

        ''' <summary>
        ''' x86 lists vendor_id, cpu family, model, stepping, cpu MHz and flags; Arm lists CPU
        ''' implementer, architecture, variant, part and revision and no clock speed (0 then).
        ''' ProcessorID is built as WMI builds it: on x86 the CPUID feature bits (EDX) then the
        ''' signature (EAX), 16 hex digits; on Arm the main ID register (MIDR), 8 hex digits.
        ''' ProcessorType 3 is WMI's "Central Processor".
        ''' </summary>
        Friend Shared Function Processor() As ManagementObject
            Dim colInfo As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            For Each strLine As String In IO.File.ReadAllLines("/proc/cpuinfo")
                Dim intColon As Integer = strLine.IndexOf(":")
                If intColon > 0 AndAlso Not colInfo.ContainsKey(strLine.Substring(0, intColon).Trim) Then
                    colInfo.Add(strLine.Substring(0, intColon).Trim, strLine.Substring(intColon + 1).Trim)
                End If
            Next

            Dim p As New ManagementObject
            p.m_colProperties("ProcessorType") = 3
            If colInfo.ContainsKey("vendor_id") Then
                Dim intFamily As Integer = CInt(colInfo("cpu family"))
                Dim intModel As Integer = CInt(colInfo("model"))
                Dim lngSignature As Long = CInt(colInfo("stepping")) Or (intModel And 15) << 4 Or Math.Min(intFamily, 15) << 8 Or (intModel >> 4) << 16 Or Math.Max(intFamily - 15, 0) << 20
                Dim strBits() As String = "fpu vme de pse tsc msr pae mce cx8 apic - sep mtrr pge mca cmov pat pse36 pn clflush - dts acpi mmx fxsr sse sse2 ss ht tm ia64 pbe".Split(" "c)
                Dim strFlags() As String = colInfo("flags").Split(" "c)
                Dim lngFeatures As Long = 0
                For intBit As Integer = 0 To 31
                    If Array.IndexOf(strFlags, strBits(intBit)) >= 0 Then lngFeatures = lngFeatures Or (1L << intBit)
                Next
                p.m_colProperties("Manufacturer") = colInfo("vendor_id")
                p.m_colProperties("Family") = intFamily
                p.m_colProperties("MaxClockSpeed") = CInt(Val(colInfo("cpu MHz")))
                p.m_colProperties("ProcessorID") = lngFeatures.ToString("X8") & lngSignature.ToString("X8")
            Else
                Dim lngMIDR As Long = Convert.ToInt64(colInfo("CPU implementer"), 16) << 24 Or Convert.ToInt64(colInfo("CPU variant"), 16) << 20 Or 15L << 16 Or Convert.ToInt64(colInfo("CPU part"), 16) << 4 Or CLng(colInfo("CPU revision"))
                p.m_colProperties("Manufacturer") = colInfo("CPU implementer")
                p.m_colProperties("Family") = CInt(colInfo("CPU architecture"))
                p.m_colProperties("MaxClockSpeed") = 0
                p.m_colProperties("ProcessorID") = lngMIDR.ToString("X8")
            End If
            Return p
        End Function
    End Class

End Namespace
