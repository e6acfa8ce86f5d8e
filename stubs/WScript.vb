' Stand-in for the Windows Script Host's shell object (CreateObject("WScript.Shell")): RegRead reads
' a value from the registry (under Mono its emulated registry); a missing value gives Nothing.
Imports System.Runtime.InteropServices

Namespace WScript

    <ProgId("WScript.Shell"), ComVisible(True)>
    Public Class Shell

        Public Function RegRead(Name As String) As Object
            Dim Trenner As Integer = Name.LastIndexOf("\"c)
            Return Microsoft.Win32.Registry.GetValue(Name.Substring(0, Trenner), Name.Substring(Trenner + 1), Nothing)
        End Function
    End Class
End Namespace
