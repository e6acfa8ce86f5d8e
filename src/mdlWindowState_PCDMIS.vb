''' <summary>
''' Fensterzustand des Hauptfensters des Messprogramms (Prozess PCDLRN).
''' </summary>
Partial Module mdlWindowState_PCDMIS

    Public Enum EnumWindowState_PCDMIS
        WindowState_PCDMIS_Normal = 0
        WindowState_PCDMIS_Minimized = 1
        WindowState_PCDMIS_Maximized = 2
    End Enum

    ''' <summary>
    ''' Ungleich 0, wenn das Fenster minimiert ist.
    ''' </summary>
    Private Declare Function IsIconic Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Ungleich 0, wenn das Fenster maximiert ist.
    ''' </summary>
    Private Declare Function IsZoomed Lib "user32.dll" (ByVal hwnd As Integer) As Integer

    ''' <summary>
    ''' Gibt zurück, ob das Hauptfenster des Messprogramms minimiert, maximiert oder normal ist.
    ''' Ohne laufendes Messprogramm, ohne Hauptfenster oder bei einem Fehler gilt Normal.
    ''' </summary>
    Public Function PCDMIS_WindowState() As EnumWindowState_PCDMIS
        Try
            Dim Prozesse As Process() = Process.GetProcessesByName("PCDLRN")
            If Prozesse.Length > 0 Then
                Dim Handle As Integer = Prozesse(0).MainWindowHandle.ToInt32
                If Handle <> 0 Then
                    If IsIconic(Handle) <> 0 Then Return EnumWindowState_PCDMIS.WindowState_PCDMIS_Minimized
                    If IsZoomed(Handle) <> 0 Then Return EnumWindowState_PCDMIS.WindowState_PCDMIS_Maximized
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return EnumWindowState_PCDMIS.WindowState_PCDMIS_Normal
    End Function

End Module
