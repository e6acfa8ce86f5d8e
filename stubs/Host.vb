' Stand-in for the measuring host program itself. Started as a process (mono PCDLRN.exe) it runs under
' the name PCDLRN, so the operator interface finds its host running, and does nothing but stay alive
' until it is ended. The automation objects (PCDLRN.vb) live in the caller's own process.
' Mono names a process after its runtime file, so the host runs through a copy of the runtime named PCDLRN.
Imports System.IO

Namespace PCDLRN

    Friend Module Host

        Sub Main()
            Dim Laufzeit As String = Process.GetCurrentProcess().MainModule.FileName
            If Path.GetFileName(Laufzeit) = "PCDLRN" Then
                Threading.Thread.Sleep(Threading.Timeout.Infinite)
            Else
                Dim Kopie As String = Path.Combine(Path.GetTempPath(), "PCDLRN-Host", "PCDLRN")
                If Not File.Exists(Kopie) Then
                    Directory.CreateDirectory(Path.GetDirectoryName(Kopie))
                    File.Copy(Laufzeit, Kopie)
                End If
                Process.Start(Kopie, """" & GetType(Host).Assembly.Location & """")
            End If
        End Sub
    End Module
End Namespace
