' Stand-in for the Windows system functions of kernel32 that the program declares (Sleep and the
' profile functions that read and write INI files), which don't exist under Mono. The INI files are
' plain text: [Section] headings, then Key=Value lines; names are compared without regard to case.
Imports System.IO
Imports System.Text

''' <summary>
''' Each call reads the whole file into a list of lines and finds the section and key by their index
''' in it; each write rewrites the whole file.
''' </summary>
Public Module Kernel32

    Public Sub Sleep(ByVal dwMilliseconds As Long)
        ' Values above Int32.MaxValue, such as INFINITE, overflow CInt and throw here, where the
        ' Windows Sleep waits forever.
        Threading.Thread.Sleep(CInt(dwMilliseconds))
    End Sub

    Public Function GetPrivateProfileStringA(ByVal lpAppName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, ByVal nSize As Integer, ByVal lpFileName As String) As Integer
        Dim Wert As String = If(lpDefault, "")
        Dim Zeilen As List(Of String) = ZeilenLesen(lpFileName)
        ' A null key gives the default here, where Windows returns all key names of the section.
        Dim Index As Integer = SchluesselFinden(Zeilen, lpAppName, lpKeyName)
        If Index >= 0 Then Wert = Zeilen(Index).Substring(Zeilen(Index).IndexOf("="c) + 1).Trim()
        If Wert.Length > nSize - 1 Then Wert = Wert.Substring(0, Math.Max(0, nSize - 1))
        lpReturnedString.Clear().Append(Wert)
        Return Wert.Length
    End Function

    Public Function WritePrivateProfileStringA(ByVal lpSection As String, ByVal lpSetting As String, ByVal lpValue As String, ByVal lpFileName As String) As Integer
        Try
            Dim Zeilen As List(Of String) = ZeilenLesen(lpFileName)
            Dim Abschnitt As Integer = AbschnittFinden(Zeilen, lpSection)
            Dim Index As Integer = SchluesselFinden(Zeilen, lpSection, lpSetting)
            If lpSetting Is Nothing Then
                ' Without a key the whole section is removed.
                If Abschnitt >= 0 Then Zeilen.RemoveRange(Abschnitt, AbschnittsEnde(Zeilen, Abschnitt) - Abschnitt)
            ElseIf lpValue Is Nothing Then
                If Index >= 0 Then Zeilen.RemoveAt(Index)
            ElseIf Index >= 0 Then
                Zeilen(Index) = lpSetting & "=" & lpValue
            ElseIf Abschnitt >= 0 Then
                Zeilen.Insert(AbschnittsEnde(Zeilen, Abschnitt), lpSetting & "=" & lpValue)
            Else
                Zeilen.Add("[" & lpSection & "]")
                Zeilen.Add(lpSetting & "=" & lpValue)
            End If
            File.WriteAllLines(lpFileName, Zeilen, Encoding.Default)
            Return 1
        Catch ex As IOException
            Return 0
        Catch ex As UnauthorizedAccessException
            Return 0
        End Try
    End Function

    Private Function ZeilenLesen(Datei As String) As List(Of String)
        If String.IsNullOrEmpty(Datei) OrElse Not File.Exists(Datei) Then Return New List(Of String)
        Return File.ReadAllLines(Datei, Encoding.Default).ToList()
    End Function

    Private Function AbschnittFinden(Zeilen As List(Of String), Abschnitt As String) As Integer
        Return Zeilen.FindIndex(Function(z) String.Equals(z.Trim(), "[" & Abschnitt & "]", StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function AbschnittsEnde(Zeilen As List(Of String), Abschnitt As Integer) As Integer
        Dim Ende As Integer = Abschnitt + 1
        Do While Ende < Zeilen.Count AndAlso Not Zeilen(Ende).Trim().StartsWith("[")
            Ende += 1
        Loop
        ' New keys go after the last non-empty line of the section.
        Do While Ende > Abschnitt + 1 AndAlso Zeilen(Ende - 1).Trim() = ""
            Ende -= 1
        Loop
        Return Ende
    End Function

    Private Function SchluesselFinden(Zeilen As List(Of String), Abschnitt As String, Schluessel As String) As Integer
        Dim Start As Integer = AbschnittFinden(Zeilen, Abschnitt)
        If Start < 0 OrElse Schluessel Is Nothing Then Return -1
        For i As Integer = Start + 1 To AbschnittsEnde(Zeilen, Start) - 1
            Dim Gleich As Integer = Zeilen(i).IndexOf("="c)
            If Gleich > 0 AndAlso String.Equals(Zeilen(i).Substring(0, Gleich).Trim(), Schluessel.Trim(), StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function
End Module
