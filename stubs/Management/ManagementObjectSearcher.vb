Option Strict Off
Option Explicit On

' Stand-in for the members of System.Management (WMI) that Xam17T_S calls: Mono's searcher
' throws NotImplementedException, WMI being Windows'. Compiled into the program, it shadows
' System.Management's classes of the same name. It answers the one query the code makes,
' SELECT * FROM Win32_Processor, from /proc/cpuinfo: one object per physical processor with
' CreationClassName, MaxClockSpeed (MHz), ExtClock (not known here: Nothing, as WMI gives) and
' Caption.
Namespace Global.System.Management

    Public Class ManagementObjectSearcher

        Private ReadOnly sQuery As String

        Public Sub New(ByVal queryString As String)
            sQuery = queryString
        End Sub

        Public Function [Get]() As List(Of ManagementObject)
            If Not Text.RegularExpressions.Regex.IsMatch(sQuery, "^\s*SELECT\s+\*\s+FROM\s+Win32_Processor\s*$", Text.RegularExpressions.RegexOptions.IgnoreCase) Then
                Throw New NotImplementedException(sQuery)
            End If
            ' /proc/cpuinfo: one block per logical processor, "name<tab>: value" lines.
            Dim cpus As New Dictionary(Of String, ManagementObject)
            For Each sBlock As String In IO.File.ReadAllText("/proc/cpuinfo").Split({vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim info As New Dictionary(Of String, String)
                For Each sLine As String In sBlock.Split(CChar(vbLf))
                    Dim i As Integer = sLine.IndexOf(":"c)
                    If i > 0 Then info(sLine.Substring(0, i).Trim()) = sLine.Substring(i + 1).Trim()
                Next
                Dim sId As String = If(info.ContainsKey("physical id"), info("physical id"), "0")
                If cpus.ContainsKey(sId) Then Continue For
                Dim mo As New ManagementObject
                mo.Props("CreationClassName") = "Win32_Processor"
                mo.Props("MaxClockSpeed") = If(info.ContainsKey("cpu MHz"), CInt(Val(info("cpu MHz"))), Nothing)
                mo.Props("ExtClock") = Nothing
                mo.Props("Caption") = If(info.ContainsKey("vendor_id") AndAlso info("vendor_id") = "AuthenticAMD", "AMD64", "Intel64") & _
                    " Family " & Value(info, "cpu family") & " Model " & Value(info, "model") & " Stepping " & Value(info, "stepping")
                cpus(sId) = mo
            Next
            Return cpus.Values.ToList()
        End Function

        Private Shared Function Value(ByVal info As Dictionary(Of String, String), ByVal sName As String) As String
            Return If(info.ContainsKey(sName), info(sName), "")
        End Function

    End Class

    Public Class ManagementObject

        Friend ReadOnly Props As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Return Props(propertyName)
            End Get
        End Property

    End Class

End Namespace
