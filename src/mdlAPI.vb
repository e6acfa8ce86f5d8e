''' <summary>
''' Windows-Aufrufe (user32) für Fenster in den Vordergrund und die Fenster-Hilfen, die sie nutzen.
''' Die user32-Aufrufe gibt es nur unter Windows; wo sie fehlen, fangen die Hilfen den Fehler ab.
''' </summary>
Partial Module mdlAPI

#Region "API"

    ''' <summary>
    ''' Gibt das Handle des Fensters mit dem Titel lpWindowName zurück, 0 wenn keines existiert.
    ''' lpClassName = vbNullString sucht ohne Fensterklasse.
    ''' </summary>
    Public Declare Ansi Function FindWindow Lib "user32.dll" Alias "FindWindowA" (ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    ''' <summary>
    ''' Bringt das Fenster hwnd in den Vordergrund und gibt ihm die Tastatureingabe.
    ''' </summary>
    Public Declare Function SetForegroundWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer
    ''' <summary>
    ''' Aktiviert das Fenster hwnd, wenn es zum aufrufenden Thread gehört.
    ''' </summary>
    Public Declare Function SetActiveWindow Lib "user32.dll" (ByVal hwnd As Integer) As Integer

#End Region

    ''' <summary>
    ''' Ein Fenster von Windows: Handle und Titel.
    ''' </summary>
    Public Class ApiWindow
        Public hWnd As Integer
        Public Titel As String
    End Class

    ''' <summary>
    ''' Setzt das Fenster mit diesem Titel (in der Regel das eigene Hauptfenster) für Windows in
    ''' den Vordergrund, damit die Tastatureingabe, z.B. vom Barcodeleser, dort ankommt.
    ''' </summary>
    Public Sub AufProcessFocusSetzen(ByVal Fenstertitel As String)
        Try
            Dim Handle As Integer = FindWindow(vbNullString, Fenstertitel)
            If Handle <> 0 Then SetForegroundWindow(Handle)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Aktiviert das eigene Formular mit diesem Titel; ein minimiertes wird vorher wiederhergestellt.
    ''' </summary>
    Public Sub AktiviereFenster(ByVal Fenstertitel As String)
        Try
            For Each Formular As Form In Application.OpenForms
                If Formular.Text = Fenstertitel Then
                    If Formular.WindowState = FormWindowState.Minimized Then Formular.WindowState = FormWindowState.Normal
                    Formular.Activate()
                    Exit For
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Sucht ein Fenster mit diesem Titel (z.B. eine Meldung des Messprogramms) und bringt es in
    ''' den Vordergrund. Gibt True zurück, wenn es existiert.
    ''' </summary>
    Public Function FensterInDenVordergrund(ByVal Fenstertitel As String) As Boolean
        Try
            Dim Handle As Integer = FindWindow(vbNullString, Fenstertitel)
            If Handle <> 0 Then
                SetForegroundWindow(Handle)
                Return True
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

End Module
