Imports System.Threading

''' <summary>
''' Hilfen rund um das Messprogramm (Prozess PCDLRN, Automatisierungsobjekt PCD.App).
''' </summary>
Partial Module mdlPCDMIS

    ''' <summary>
    ''' True, wenn ein Prozess mit diesem Namen (ohne ".exe", z.B. "PCDLRN") läuft.
    ''' </summary>
    Public Function ProcessGeoeffnet(ByVal Prozessname As String) As Boolean
        Try
            Return Process.GetProcessesByName(Prozessname).Length > 0
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Wartet, bis kein Prozess mit diesem Namen mehr läuft, z.B. nach Quit. Gibt True zurück,
    ''' wenn er beendet ist, False, wenn er nach 30 Sekunden noch läuft.
    ''' </summary>
    Public Function ProcesseGeschlossen(ByVal Prozessname As String) As Boolean
        Try
            For Versuch As Integer = 1 To 60
                If Not ProcessGeoeffnet(Prozessname) Then Return True
                Thread.Sleep(500)
            Next
            Return Not ProcessGeoeffnet(Prozessname)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True, wenn das Messprogramm (Prozess PCDLRN) gestartet ist. Ohne es kann die Anwendung nicht
    ''' arbeiten.
    ''' </summary>
    Public Function PCDMISOffenPrueffen() As Boolean
        Return ProcessGeoeffnet("PCDLRN")
    End Function

    ''' <summary>
    ''' Schließt alle offenen Teileprogramme im Messprogramm. Das Messprogramm wird dafür sichtbar
    ''' gemacht und danach auf Sichtbar gesetzt (der Aufrufer übergibt die bisherige Sichtbarkeit).
    ''' </summary>
    Public Sub CloseAllPartPrograms(ByVal Sichtbar As Boolean)
        Try
            If PCD.App Is Nothing Then Exit Sub
            Dim Programme As PCDLRN.PartPrograms = PCD.App.PartPrograms
            If Programme IsNot Nothing AndAlso Programme.Count > 0 Then
                If Not PCD.App.Visible Then PCD.App.Visible = True
                Programme.CloseAll()
                Thread.Sleep(200)
            End If
            PCD.App.Visible = Sichtbar
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Bringt ein Fenster des Messprogramms (z.B. den Dialog, den es während der Ausführung öffnet)
    ''' über sein Handle in den Vordergrund.
    ''' </summary>
    Public Sub AufPCDProcessFocusSetzen(ByVal hWnd As Integer)
        Try
            If hWnd <> 0 Then SetForegroundWindow(hWnd)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
