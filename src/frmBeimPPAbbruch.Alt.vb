' A dialog for what to do after a run is aborted. On load it clears frmHaupt's PCD_Events and
' Pcd_EventsMaschine, sets the localised texts, and disables the "next" option when no further run
' remains. It then moves to frmHaupt's top-left corner and hides frmHaupt. OK closes the dialog
' and, depending on the checked option, prepares the measurement again, advances to the next run
' and prepares it, or calls Programmabbruch. FormClosing shows frmHaupt again. ProcessSchliessen
' repeatedly closes or kills every process with a given name.
Imports System.Windows.Forms

Public Class frmBeimPPAbbruch
#Region "BUTTON CLICK"
#Region "OK BUTTON"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' Close triggers FormClosing, whose handler shows frmHaupt again, before the chosen
            ' action runs.
            Me.Close()

            ' Select Case True runs only the first option whose Checked is True; with none
            ' checked, nothing happens after Close.
            Select Case True
                Case but_NeuStarten.Checked = True
                    frmHaupt.MessungVorbereiten()
                Case but_NaechstesPPAusfuehren.Checked = True
                    Select Case Lauftyp
                        Case "Mehrfachlauf"
                            'Markierung rechts löschen und nächstes Bauteil starten
                            AktuellerLauf += 1
                            Call LaufStatusFarbeEinschalten()
                        Case "Palettenlauf"
                            ' The slot's row and column are looked up before the counter is
                            ' incremented, so the blocked picture and the ini entry both refer to
                            ' the aborted slot.
                            Dim lst_BP_rc As RowCol = myMeasurePlaceRowCol(APPSetting.AktuellerLaufPalette)
                            With frmHaupt
                                .SetPictureInFictureBox(lst_BP_rc.Row, lst_BP_rc.Col, "BlockedForMeasure")
                            End With
                            'IniWrite
                            Call IniWrite("ReleaseStatus",
                                          APPSetting.AktuellerLaufPalette,
                                          False,
                                          APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                            'Increment teil 
                            APPSetting.AktuellerLaufPalette += 1
                            'Aktualisierung Fensterbeschriftung
                            frmHaupt.tbx_AktuellerLauf.Text = APPSetting.AktuellerLaufPalette
                    End Select
                    ' This also runs for any other Lauftyp value, without advancing any counter.
                    frmHaupt.MessungVorbereiten()
                Case but_MessungAbbrechen.Checked = True
                    Call Programmabbruch()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region
#End Region
#Region "FORM EVENTS"
#Region "FORM CLOSING"
    Private Sub frm_BeimPPAbbruch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            With frmHaupt
                .Show()
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region
#Region "FORM LOAD"
    Private Sub frm_BeimPPAbbruch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Invoke runs the lambda synchronously on this form's UI thread, detaching both event
            ' fields before the dialog is used.
            Me.Invoke(Sub()
                          With frmHaupt
                              .PCD_Events = Nothing
                              .Pcd_EventsMaschine = Nothing
                          End With
                      End Sub)

            Me.Text = Languege.PPAbbruch(1)
            Me.grp_Abbruchkriterium.Text = Languege.PPAbbruch(2)
            Me.but_NeuStarten.Text = Languege.PPAbbruch(3)
            Me.but_NaechstesPPAusfuehren.Text = Languege.PPAbbruch(4)
            Me.but_MessungAbbrechen.Text = Languege.PPAbbruch(5)
            Me.OK_Button.Text = Languege.PPAbbruch(6)
            With frmHaupt.dgvMessauftragMehrfachlauf
                Select Case Lauftyp
                    Case "Mehrfachlauf"
                        ' The option is disabled only when RowCount − 2 equals AktuellerLauf, e.g.
                        ' RowCount 5 and AktuellerLauf 3. Any other value leaves it enabled.
                        Select Case (.RowCount - 2 = AktuellerLauf)
                            Case True
                                but_NaechstesPPAusfuehren.Enabled = False
                            Case Else
                                but_NaechstesPPAusfuehren.Enabled = True
                        End Select
                    Case "Palettenlauf"
                        ' CDbl throws on non-numeric text; the Catch only logs it, so the
                        ' positioning and the hiding of frmHaupt below are skipped.
                        Select Case (CDbl(frmHaupt.tbx_AnzahlDerTeile.Text) = 1)
                            Case True
                                but_NaechstesPPAusfuehren.Enabled = False
                            Case Else
                                but_NaechstesPPAusfuehren.Enabled = True
                        End Select
                End Select
            End With

            With frmHaupt
                ' Negative coordinates are clamped to 0, e.g. a Left of −8 gives 0, so the dialog
                ' starts on screen.
                If .Left < 0 Then
                    Me.Left = 0
                Else
                    Me.Left = .Left
                End If
                If .Top < 0 Then
                    Me.Top = 0
                Else
                    Me.Top = .Top
                End If

                ' frmHaupt stays hidden until FormClosing shows it again.
                .Hide()
            End With

            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region
#End Region
#Region "OTHER EVENTS"
    ''' <summary>
    ''' Makes three passes. Each pass asks every process with this name to close its main window,
    ''' kills it when CloseMainWindow returns False, and then waits through Sleep(1000).
    ''' </summary>
    Sub ProcessSchliessen(curProcess As String)
        Try
            For n = 1 To 3
                Dim aproc As Process
                Dim procs() As Process = Process.GetProcessesByName(curProcess) 'liefert alle Prozesse mit dem angegebenen Namen
                Try
                    For Each aproc In procs
                        If aproc.CloseMainWindow Then

                        Else
                            aproc.Kill()
                        End If
                    Next
                Finally
                    ' The Finally disposes every handle even if Kill throws; that exception then
                    ' reaches the outer Catch, ending any remaining passes.
                    For Each p As Process In procs
                        p.Dispose()
                    Next
                End Try

                'warten bis wirklich geschlossen ist und zum Schluss trotzdem schliessen oder vor dem starten eines laufenden Programs, Programs killen, damit Neustart nur 1 form ist
                If frmHaupt.InvokeRequired Then
                    With frmHaupt
                        .Invoke(Sub()
                                    Sleep(1000)
                                End Sub)
                    End With
                Else
                    Sleep(1000)
                End If
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region
End Class
