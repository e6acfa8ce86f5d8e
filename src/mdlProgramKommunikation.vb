Imports System.Threading
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlPalettenLauf

''' <summary>
''' Austausch mit dem geöffneten Messprogramm: Werte in Variablen schreiben, Programm schließen,
''' Messauftrag abbrechen oder zurücksetzen.
''' </summary>
Partial Module mdlProgramKommunikation

    ''' <summary>Variable im Messprogramm für den Lauftyp (Einfachlauf, Mehrfachlauf, Palettenlauf).</summary>
    Private Const VariableLauftyp As String = "ULAUFTYP"
    ''' <summary>Variable im Messprogramm: wird das Programm gemessen (True) oder nicht (False).</summary>
    Private Const VariableProgrammStatus As String = "UPROGRAMMSTATUS"
    ''' <summary>Variable im Messprogramm für den ganzen eingelesenen Barcode.</summary>
    Private Const VariableBarcodeString As String = "BARCODE_STRING"

    ''' <summary>
    ''' Schreibt Lauftyp, Programmstatus und, wenn mit dem Barcode-Leser gestartet wurde, den Barcode
    ''' und seine Abschnitte (BarcodeSplitParameter: VariablenIDs nehmen VariablenWert auf) in die
    ''' Zuweisungen des geöffneten Programms. Geändert wird jeweils nur die erste Zuweisung einer
    ''' Variablen; Variablen, die das Programm nicht hat, werden nicht angelegt.
    ''' </summary>
    Public Sub LaufTypUndBarcodeStringVariableschreiben()
        Try
            If PCD.Part Is Nothing Then Exit Sub

            ' Name der Variablen (groß) -> zu schreibender Wert
            Dim Werte As New Dictionary(Of String, String)
            Werte(VariableLauftyp) = APPSetting.Lauftyp
            Werte(VariableProgrammStatus) = CStr(APPSetting.WirdGemessen)

            If StartArt = "Barcode Reader" Then
                Werte(VariableBarcodeString) = FrmHaupt.tbxBarkodeStart.Text
                With BarcodeSplitParameter
                    If .VariablenIDs IsNot Nothing AndAlso .VariablenWert IsNot Nothing Then
                        For i As Integer = 0 To Math.Min(.VariablenIDs.Length, .VariablenWert.Length) - 1
                            If Not String.IsNullOrEmpty(.VariablenIDs(i)) Then
                                Werte(.VariablenIDs(i).Trim.ToUpper) = .VariablenWert(i)
                            End If
                        Next
                    End If
                End With
            End If

            PCD.Cmds = PCD.Part.Commands
            For nCount As Integer = 1 To PCD.Cmds.Count
                If Werte.Count = 0 Then Exit For
                PCD.Cmd = PCD.Cmds.Item(nCount)
                If PCD.Cmd.IsFlowControl Then
                    Dim Parameter As String = CStr(PCD.Cmd.FlowControlCommand.GetLeftSideOfExpression).Trim.ToUpper
                    If Werte.ContainsKey(Parameter) Then
                        DoIt(Parameter, Werte(Parameter))
                        Werte.Remove(Parameter)
                    End If
                End If
            Next

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Schließt das geöffnete Messprogramm. Die Anwendung wird dafür sichtbar gemacht und danach
    ''' wieder wie vorher gestellt. True, wenn kein Fehler auftrat (auch ohne offenes Programm).
    ''' </summary>
    Public Function CloseRoutine() As Boolean
        Try
            If PCD.Part Is Nothing AndAlso PCD.App IsNot Nothing Then PCD.Part = PCD.App.ActivePartProgram
            If PCD.Part IsNot Nothing Then
                Dim Sichtbar As Boolean = PCD.App.Visible
                If Not Sichtbar Then PCD.App.Visible = True
                PCD.Part.Close()
                Thread.Sleep(200)
                PCD.App.Visible = Sichtbar
                PCD.Part = Nothing
                PCD.Cmds = Nothing
                PCD.Cmd = Nothing
            End If
            PP_Geöffnet = False
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Bricht den Messauftrag ab (Abbrechen bei der Eingabe der Variablen oder "Messung abbrechen"
    ''' nach einem angehaltenen Programm): Programm schließen, temporäre Kopien löschen, Lauf
    ''' beenden, Bedienung wieder freigeben und den Abbruch in der Statuszeile zeigen.
    ''' </summary>
    Public Sub Programmabbruch()
        Try
            CloseRoutine()
            FrmHaupt.DeletePartProgramAndFiles()

            MessauftragLaeuft = False
            APPSetting.WirdGemessen = False
            Fortschritt = 0

            FrmHaupt.BereicheNachMessungFreigeben()
            FrmHaupt.StatusText.Text = MessauftragWurdeUnterbrochen
            FrmHaupt.StatusText.BackColor = Color.LightCoral
            FrmHaupt.tooStatus.BackColor = Color.LightCoral
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Setzt den Messauftrag zurück, wenn das Programm nicht geladen werden konnte: keine
    ''' Programmobjekte mehr, kein laufender Auftrag, kein erster Spannplatz.
    ''' </summary>
    Public Sub ResetJob()
        Try
            PCD.Part = Nothing
            PCD.Cmds = Nothing
            PCD.Cmd = Nothing
            PP_Geöffnet = False
            MessauftragLaeuft = False
            APPSetting.WirdGemessen = False
            APPSetting.FirstFicturePlace = False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
