' Mirrors the measuring program's dialogs on this form through PCDLRN events and lets the user
' answer them from four panel buttons. Event handlers store the open message box, the comment
' input dialog, or the remote panel window handle and button ids in shared form fields. They then
' set the panel buttons' visibility and images and start a timer that later copies the buffered
' text into a label. Continue, No, Cancel and Erase-hit answer the dialog through the stored
' PCDLRN object when one is held, otherwise by sending a click message to a stored button id. The
' dialog handlers act only while IsAfterOnStartEvent is set, which the barcode handler clears.
' Other handlers size grid rows and columns to fill the selected tab, remember the window size,
' and arm a startup timer when a barcode is entered.
Option Explicit On

Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices 'SendMessage

Partial Public Class frmHaupt
    Inherits Form

    ''' <summary>
    ''' Only the grid on the selected tab is resized; any other tab does nothing. Row height divides
    ''' the space below the header by the row count, and every column but the last gets an equal
    ''' share of the width. Example: height 400, header 40, 9 rows gives 360/9-1 = 39; width 500,
    ''' row header 40, 4 columns gives 460/4-1 = 114. CInt rounds to the nearest value, half to
    ''' even. RowTemplate only shapes rows created after this call.
    ''' </summary>
    Private Sub SizeMessauftragEinzellaufMessauftragListenPalettenlaufListen()
        Try
            ' The tab is recognised by its visible caption, compared with the localized names, so
            ' captions and the Languege table must stay in step.
            Dim register As String = RegisterKarten.TabPages.Item(RegisterKarten.SelectedIndex).Text

            If register = Languege.Registerkarten(1) Then '= "Messauftrag Einzellauf"

                With dgvMessauftragEinzell

                    ' Forcing RowCount to 1 adds an empty row to an empty grid, so the height is
                    ' then computed for a single row.
                    If .RowCount < 1 Then 'Damit die Zeilenberechnung nicht durch null teilen muß drum hier der check
                        .RowCount = 1
                    End If

                    Dim iHoehe As Int32 = CInt(((.Height - .ColumnHeadersHeight) / .RowCount) - 1)
                    .RowTemplate.Height = iHoehe

                    ' With zero columns this divides by zero, giving Infinity; CInt then throws
                    ' and the catch logs it.
                    Dim iBreite As Int32 = CInt(((.Width - .RowHeadersWidth) / .ColumnCount) - 1)
                    For i As Int32 = 0 To .ColumnCount - 1
                        Select Case i
                            ' The last column fills the remaining width and absorbs the rounding
                            ' loss of the equal shares; in Fill mode a set Width has no effect.
                            Case .ColumnCount - 1 'Messauftrag
                                .Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            Case Else
                                .Columns.Item(i).Width = iBreite
                        End Select
                    Next i
                    .Refresh()
                End With
            ElseIf register = Languege.Registerkarten(2) Then 'Messaufträge
                ' Same sizing rule as the first grid, for the order list tab.
                With dgvMessauftragListen

                    If .RowCount < 1 Then 'Damit die Zeilenberechnung nicht durch null teilen muß drum hier der check
                        .RowCount = 1
                    End If

                    Dim iHoehe As Int32 = CInt(((.Height - .ColumnHeadersHeight) / .RowCount) - 1)
                    .RowTemplate.Height = iHoehe

                    Dim iBreite As Int32 = CInt(((.Width - .RowHeadersWidth) / .ColumnCount) - 1)
                    For i As Int32 = 0 To .ColumnCount - 1
                        Select Case i
                            Case .ColumnCount - 1 'Messauftrag
                                .Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            Case Else
                                .Columns.Item(i).Width = iBreite
                        End Select
                    Next i
                    .Refresh()
                End With

            ElseIf register = Languege.Registerkarten(17) Then 'Palettenläufe


                ' Same sizing rule again, for the pallet run tab.
                With dgvMessauftragListenPalettenlauf

                    If .RowCount < 1 Then 'Damit die Zeilenberechnung nicht durch null teilen muß drum hier der check
                        .RowCount = 1
                    End If

                    Dim iHoehe As Int32 = CInt(((.Height - .ColumnHeadersHeight) / .RowCount) - 1)
                    .RowTemplate.Height = iHoehe

                    Dim iBreite As Int32 = CInt(((.Width - .RowHeadersWidth) / .ColumnCount) - 1)
                    For i As Int32 = 0 To .ColumnCount - 1
                        Select Case i
                            Case .ColumnCount - 1 'Messauftrag
                                .Columns.Item(i).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                            Case Else
                                .Columns.Item(i).Width = iBreite
                        End Select
                    Next i
                    .Refresh()
                End With
            End If

        Catch ex As Exception
            ' Only the stack trace is written, not the exception message.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub tbx_BarkodeStart_TextChanged(sender As Object, e As EventArgs) Handles tbxBarkodeStart.TextChanged
        ' Static keeps the previous text between calls, so the duplicate check below works across
        ' events.
        Static LetzterText As String
        Try
            ' Mono raises TextChanged twice when the text is set, first with the old text: that is no change.
            If tbxBarkodeStart.Text = LetzterText Then Exit Sub
            LetzterText = tbxBarkodeStart.Text
            ' Clearing this flag makes every PCDLRN dialog handler in this class ignore events
            ' until it is set again.
            IsAfterOnStartEvent = False
            ' The setting is in seconds and Interval is in milliseconds, so a setting of 3 gives
            ' 3000.
            TimerBCProgrammStart.Interval = APPSetting.VerzoegerungsZeitBeimBCStart * 1000
            APPSetting.ErsteVariablenEingabeUebernommen = False 'Damit nur beim hier Flag verändert wird wenn ein Barcode eingegeben wird
            frmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1
            frmAnzeigeKurzReport.Close()

            'Bei dem Start mit Barcode muß das LastRunfile gelöscht werden da sonst die letzte Variable verwendet wird und die neue Variablen Eingabe unterdrückt wird.
            If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") Then
                ' Kill removes the file; the existence check prevents an exception when it is
                ' absent.
                Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
            End If
            ' Clearing the box still runs the resets above, but does not start the timer.
            If tbxBarkodeStart.Text <> "" Then
                tbx_PPFilter.Text = ""
                TimerBCProgrammStart.Start()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The flag is True only while PalettenprogrammStart runs, so that call can tell it came from
    ''' the menu or key combination. The text "..." means no program is selected, so nothing starts.
    ''' The Ctrl multiselection state is reset afterwards either way.
    ''' </summary>
    Private Sub PalettenprogrammStartenMenu_Click(sender As Object, e As EventArgs) Handles PalettenprogrammStartenMenu.Click
        Try
            MitTasterkombinationGestartet = True
            If lbl_AusgewaehltesProgramm.Text <> "..." Then PalettenprogrammStart()

            PressMultiselection.CTRLPresed = False
            PressMultiselection.StartPos = -1
            PressMultiselection.EndPos = -1
            MitTasterkombinationGestartet = False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the window handle and the four button ids only for the watched program and the
    ''' execute-options dialog. ContinueRun clicks id 2, NoRun id 3, CancelRun id 1 and Erase-hit id
    ''' 4. Every dialog raised after start still gets focus moved to the measuring process.
    ''' </summary>
    Private Sub PCD_Events_OnOpenRemotePanelDialog(ByVal PartProg As PCDLRN.PartProgram, ByVal DialogId As Integer, ByVal hWnd As Integer, ByVal Message As String, ByVal BtnId1 As Integer, ByVal BtnId2 As Integer, ByVal BtnId3 As Integer, ByVal BtnId4 As Integer, ByVal DefaultBtn As Integer) Handles PCD_Events.OnOpenRemotePanelDialog
        Try
            If IsAfterOnStartEvent Then
                If ProgrammVerzeichnis = PartProg.FullName Then
                    If DialogId = IDD_EXECUTE_OPTIONS Then 'remotepanel
                        myhWnd = hWnd
                        myBtn1 = BtnId1
                        myBtn2 = BtnId2
                        myBtn3 = BtnId3
                        myBtn4 = BtnId4
                    End If
                End If

                'PCDMIS in Focus setzen wenn Meldung aufkommt
                AufPCDProcessFocusSetzen(hWnd)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The five-button variant stores nothing; it only moves focus, so the panel keeps any ids
    ''' stored earlier.
    ''' </summary>
    Private Sub PCD_Events_OnOpenRemotePanelDialog2(ByVal PartProg As PCDLRN.PartProgram, ByVal DialogId As Integer, ByVal hWnd As Integer, ByVal Message As String, ByVal BtnId1 As Integer, ByVal BtnId2 As Integer, ByVal BtnId3 As Integer, ByVal BtnId4 As Integer, ByVal BtnId5 As Integer, ByVal DefaultBtn As Integer) Handles PCD_Events.OnOpenRemotePanelDialog2
        Try
            If IsAfterOnStartEvent Then
                'PCDMIS in Focus setzen wenn bei Überfahrtbewegung Option Fahren ausstehend
                AufPCDProcessFocusSetzen(hWnd)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only the text and type are buffered here. The label is written later by
    ''' TimerMsgBoxUpdate_Tick, and the timer is started on the UI thread because this event can
    ''' arrive from another thread.
    ''' </summary>
    Private Sub Pcd_EventsMaschine_ErrorMsg(ByVal Msg As String, ByVal ErrorType As Integer) Handles Pcd_EventsMaschine.ErrorMsg
        Try
            MsgBoxType = "Error"
            PCDMISErrorMsgBoxText = Msg.ToString
            lblPCDMISMessageBox.ForeColor = Color.DarkRed
            If Me.InvokeRequired Then
                Me.Invoke(Sub()
                              ObjektTimerMsgBoxUpdate.Start()
                          End Sub)
            Else
                ObjektTimerMsgBoxUpdate.Start()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stopping the timer first makes each start yield a single update. The buffered text is chosen
    ''' by MsgBoxType, and line breaks become spaces so the label stays on one line, e.g. "Probe"
    ''' &amp; vbCrLf &amp; "hit" becomes "Probe hit". Without a program path nothing is shown, and
    ''' MsgBoxType stays set.
    ''' </summary>
    Private Sub TimerMsgBoxUpdate_Tick(sender As Object, e As EventArgs) Handles TimerMsgBoxUpdate.Tick
        Try
            If Me.InvokeRequired Then
                Me.Invoke(Sub()
                              ObjektTimerMsgBoxUpdate.Stop()
                          End Sub)
            Else
                ObjektTimerMsgBoxUpdate.Stop()
            End If
            If Not IsNothing(ProgrammVerzeichnis) Then
                Select Case MsgBoxType
                    Case "Error"
                        If Me.InvokeRequired Then
                            Me.Invoke(Sub()
                                          lblPCDMISMessageBox.Text = PCDMISErrorMsgBoxText.Replace(vbCrLf, " ")
                                      End Sub)
                        Else
                            lblPCDMISMessageBox.Text = PCDMISErrorMsgBoxText.Replace(vbCrLf, " ")
                        End If
                    Case "Update"
                        If Me.InvokeRequired Then
                            Me.Invoke(Sub()
                                          lblPCDMISMessageBox.Text = PCDMISMsgBoxText.Replace(vbCrLf, " ")
                                      End Sub)
                        Else
                            lblPCDMISMessageBox.Text = PCDMISMsgBoxText.Replace(vbCrLf, " ")
                        End If

                End Select
                ' Resetting the type makes a later tick with no new event leave the label
                ' unchanged.
                MsgBoxType = ""
                ' Setting TopMost to True and then back to the configured value raises the form
                ' once while keeping the user's always-on-top choice.
                Me.TopMost = True
                Me.TopMost = APPSetting.APPImmerVorne
            End If
        Catch ex As Exception
            ' The timer is also stopped on failure so that a faulty tick does not keep repeating.
            If Me.InvokeRequired Then
                Me.Invoke(Sub()
                              ObjektTimerMsgBoxUpdate.Stop()
                          End Sub)
            Else
                ObjektTimerMsgBoxUpdate.Stop()
            End If
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Priority order: an open PCDLRN message box first, then the comment input dialog, and
    ''' otherwise a click on stored button id 2 of the remote panel window.
    ''' </summary>
    Private Sub ContinueRun()
        Try
            If IsNothing(PCD_MessageBox) = True Then
                If IsNothing(Comment_InputDialog) = False Then
                    TimerEingabeFeldTimer.Enabled = False
                    tbxMeinKommentar.Visible = False
                    ' The user's typed text is copied into the dialog before OK is pressed. The
                    ' blink timer is stopped and the box hidden first, so the field stops flashing
                    ' even if the press fails.
                    Comment_InputDialog.SetInputText(tbxMeinKommentar.Text)
                    Comment_InputDialog.PressOKButton()
                    Comment_InputDialog = Nothing
                    tbxMeinKommentar.Text = Nothing
                Else
                    SendDlgItemMessage(myhWnd, myBtn2, BM_CLICK, 0, 0)
                End If
            Else
                ' OK is preferred over Yes. If the box has neither, nothing is pressed, but the
                ' reference is still dropped below.
                Select Case True
                    Case PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_OK) = True
                        PCD_MessageBox.PressButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_OK)
                    Case PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_YES) = True
                        PCD_MessageBox.PressButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_YES)
                End Select
                PCD_MessageBox = Nothing
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Without a message box this clicks stored button id 3, even while a comment dialog is open.
    ''' With a message box, only No is pressed, and the reference is kept.
    ''' </summary>
    Private Sub NoRun()
        Try
            If IsNothing(PCD_MessageBox) = True Then
                SendDlgItemMessage(myhWnd, myBtn3, BM_CLICK, 0, 0)
            Else
                If PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_NO) = True Then
                    PCD_MessageBox.PressButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_NO)
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub CancelRun()
        Try
            ' PartTerminationType is set before any dialog is touched, so it holds even if the
            ' click fails.
            PartTerminationType = 2
            ' With a message box open, the click goes to stored button id 1 of the remote panel
            ' window rather than through the PCDLRN object, and the reference is then dropped.
            If IsNothing(PCD_MessageBox) = False Then
                SendDlgItemMessage(myhWnd, myBtn1, BM_CLICK, 0, 0)
                PCD_MessageBox = Nothing
            Else
                If IsNothing(Comment_InputDialog) = False Then
                    TimerEingabeFeldTimer.Enabled = False
                    tbxMeinKommentar.Visible = False
                    Comment_InputDialog.PressCancelButton()
                    Comment_InputDialog = Nothing
                    tbxMeinKommentar.Text = Nothing
                Else
                    SendDlgItemMessage(myhWnd, myBtn1, BM_CLICK, 0, 0)
                End If
            End If
            ' The cancel is logged and flagged as manually ended on every path that gets this far,
            ' whichever dialog was answered.
            LogProrammSchreiben("Canceled")
            ProgrammAbgebrochenManuellGeschlossen = True

            TimerSetzen(TimerProgrammAngehalten, True)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Erase-hit clicks stored button id 4 when no message box is open. Otherwise it presses No
    ''' when available and always drops the message box reference.
    ''' </summary>
    Private Sub butEraseHit_Click(sender As Object, e As EventArgs) Handles butEraseHit.Click
        Try
            If IsNothing(PCD_MessageBox) = True Then
                SendDlgItemMessage(myhWnd, myBtn4, BM_CLICK, 0, 0)
            Else
                Select Case True
                    Case PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_NO) = True
                        PCD_MessageBox.PressButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_NO)
                End Select
                PCD_MessageBox = Nothing
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the Continue button to ContinueRun, the same path as Enter in the comment box.
    ''' </summary>
    Private Sub butContinue_Click(sender As Object, e As EventArgs) Handles butContinue.Click
        Try
            ContinueRun()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the Stop button to NoRun.
    ''' </summary>
    Private Sub butStop_Click(sender As Object, e As EventArgs) Handles butStop.Click
        Try
            NoRun()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Routes the Cancel button to CancelRun.
    ''' </summary>
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Try
            CancelRun()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The delegate matches MYObjektTextSetzen so the method can marshal itself onto the UI thread
    ''' through Invoke.
    ''' </summary>
    Public Delegate Sub MYObjektText(ByVal ObjektID As Object, ByVal sMyString As String)
    ''' <summary>
    ''' Joins multi-line text with spaces, then sets Text on any control passed in, through late
    ''' binding on Object. Example: "A" &amp; vbLf &amp; "B" becomes " A B" with a leading space. A
    ''' CR from CRLF stays in place, so "A" &amp; vbCrLf &amp; "B" becomes " A" &amp; vbCr &amp; "
    ''' B".
    ''' </summary>
    Public Sub MYObjektTextSetzen(ByVal ObjektID As Object, ByVal sMyString As String)
        Try
            Dim sText As String = ""
            'Zeilenumbruch reparieren
            Dim lenght As Int32 = Split(sMyString, vbLf).Length
            If lenght > 1 Then
                For i As Int32 = 0 To lenght - 1
                    sText &= " " & Split(sMyString, vbLf)(i)
                Next
                sMyString = sText
            End If

            If Me.InvokeRequired Then
                ' The re-invoked call gets the already joined text, which has no LF, so it is not
                ' joined a second time.
                Me.Invoke(New MYObjektText(AddressOf MYObjektTextSetzen), New Object() {ObjektID, sMyString})
            Else
                ObjektID.Text = sMyString
            End If
            ObjektID.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restores the idle panel: both dialog references are dropped, the comment box is cleared and
    ''' hidden, and all four buttons are shown with their default images. The two branches repeat
    ''' the same steps, so any change must be made in both.
    ''' </summary>
    Private Sub RemotePanelButtonsDefaultValues()
        Try
            If Me.InvokeRequired Then
                Me.Invoke(Sub()
                              PCD_MessageBox = Nothing
                              Comment_InputDialog = Nothing
                              tbxMeinKommentar.Text = Nothing
                              tbxMeinKommentar.Visible = False
                              butEraseHit.Visible = True
                              butContinue.Visible = True
                              butStop.Visible = True
                              butCancel.Visible = True
                              butEraseHit.BackgroundImage = My.Resources.StepBack
                              butContinue.BackgroundImage = My.Resources.Play1
                              butStop.BackgroundImage = My.Resources._Stop
                              butCancel.BackgroundImage = My.Resources.Cancel
                          End Sub)
            Else
                PCD_MessageBox = Nothing
                Comment_InputDialog = Nothing
                tbxMeinKommentar.Text = Nothing
                tbxMeinKommentar.Visible = False
                butEraseHit.Visible = True
                butContinue.Visible = True
                butStop.Visible = True
                butCancel.Visible = True
                butEraseHit.BackgroundImage = My.Resources.StepBack
                butContinue.BackgroundImage = My.Resources.Play1
                butStop.BackgroundImage = My.Resources._Stop
                butCancel.BackgroundImage = My.Resources.Cancel
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Invoke is used even on the UI thread, where it runs synchronously. All buttons are hidden
    ''' first, then only those matching the open dialog are shown. A message box takes priority over
    ''' a comment dialog; OK and Yes both map to Continue, and No maps to Stop. Erase-hit stays
    ''' hidden in every case, and all four stay hidden when neither object is set. True is returned
    ''' even after an exception.
    ''' </summary>
    Private Function Start_PCDMIS_MsgBox_RemotepanelButtons() As Boolean
        Try
            Me.Invoke(Sub()
                          butEraseHit.Visible = False
                          butContinue.Visible = False
                          butStop.Visible = False
                          butCancel.Visible = False
                          Select Case True
                              Case IsNothing(PCD_MessageBox) = False
                                  If PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_OK) = True Then
                                      butContinue.Visible = True
                                      butContinue.BackgroundImage = My.Resources.YES_SET 'Continue = OK
                                  End If
                                  If PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_YES) = True Then
                                      butContinue.Visible = True
                                      butContinue.BackgroundImage = My.Resources.YES_SET 'Continue = OK
                                  End If
                                  If PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_NO) = True Then
                                      butStop.Visible = True
                                      butStop.BackgroundImage = My.Resources.NOT_SET 'Stop = Nein
                                  End If
                                  If PCD_MessageBox.HasButton(PCDLRN.ENUM_BUTTON_TYPE.BUTTON_TYPE_CANCEL) = True Then
                                      butCancel.Visible = True
                                      butCancel.BackgroundImage = My.Resources.CANCEL_SET
                                  End If
                              Case IsNothing(Comment_InputDialog) = False
                                  butContinue.Visible = True
                                  butCancel.Visible = True
                                  butContinue.BackgroundImage = My.Resources.YES_SET 'Continue = OK
                                  butCancel.BackgroundImage = My.Resources.CANCEL_SET
                          End Select
                      End Sub)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' The reference is stored before Start_PCDMIS_MsgBox_RemotepanelButtons runs, because that
    ''' method reads it to decide which buttons to show. Caption and message are buffered with five
    ''' spaces between them.
    ''' </summary>
    Private Sub PCD_Events_OnPCDMessageBoxOpen(ByVal PCDMessageBox As PCDLRN.PCDMessageBox) Handles PCD_Events.OnPCDMessageBoxOpen
        Try
            If IsAfterOnStartEvent Then
                MsgBoxType = "Update"
                PCDMISMsgBoxText = PCDMessageBox.Caption.ToString & "     " & PCDMessageBox.Message.ToString
                PCD_MessageBox = PCDMessageBox
                lblPCDMISMessageBox.ForeColor = Color.DarkGreen
                Dim a As Boolean = Start_PCDMIS_MsgBox_RemotepanelButtons()
                If Me.InvokeRequired Then
                    Me.Invoke(Sub()
                                  ObjektTimerMsgBoxUpdate.Start()
                              End Sub)
                Else
                    ObjektTimerMsgBoxUpdate.Start()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Closing any PCDLRN message box returns the panel to its defaults, which also drops a comment
    ''' dialog reference.
    ''' </summary>
    Private Sub PCD_Events_OnPCDMessageBoxClose(ByVal PCDMessageBox As PCDLRN.PCDMessageBox, ByVal PushedBtnID As Integer) Handles PCD_Events.OnPCDMessageBoxClose
        Try
            If IsAfterOnStartEvent Then
                RemotePanelButtonsDefaultValues()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog is stored first, because ContinueRun, CancelRun and the button setup read it. A
    ''' message box reference still held takes priority in Start_PCDMIS_MsgBox_RemotepanelButtons,
    ''' so the comment buttons then do not appear.
    ''' </summary>
    Private Sub PCD_Events_OnCommentInputDialogOpen(ByVal CommentInputDialog As PCDLRN.CommentInputDialog) Handles PCD_Events.OnCommentInputDialogOpen
        Try
            If IsAfterOnStartEvent Then
                Comment_InputDialog = CommentInputDialog
                MsgBoxType = "Update"
                PCDMISMsgBoxText = Comment_InputDialog.Message
                lblPCDMISMessageBox.ForeColor = Color.Black
                If Me.InvokeRequired Then
                    Me.Invoke(Sub()
                                  tbxMeinKommentar.BackColor = StartFarbe
                                  TimerEingabeFeldTimer.Enabled = True
                                  tbxMeinKommentar.Visible = True
                                  ' The prefilled text comes from the Comment object of the
                                  ' program's current command, so the box starts with that
                                  ' command's input.
                                  PCD.Cmd = PCD.Part.Commands.CurrentCommand
                                  Dim PCDMis_Kommentar As PCDLRN.Comment = PCD.Cmd.CommentCommand
                                  tbxMeinKommentar.Text = PCDMis_Kommentar.Input
                                  ' The window is brought forward only when minimizing is off, so
                                  ' focus can land in the text box.
                                  If APPSetting.APP_Minimieren = False Then AktiviereFenster(Text)
                                  tbxMeinKommentar.Focus()
                                  Me.Refresh()
                              End Sub)
                Else
                    tbxMeinKommentar.BackColor = StartFarbe
                    TimerEingabeFeldTimer.Enabled = True
                    tbxMeinKommentar.Visible = True
                    PCD.Cmd = PCD.Part.Commands.CurrentCommand
                    Dim PCDMis_Kommentar As PCDLRN.Comment = PCD.Cmd.CommentCommand
                    tbxMeinKommentar.Text = PCDMis_Kommentar.Input
                    If APPSetting.APP_Minimieren = False Then AktiviereFenster(Text)
                    tbxMeinKommentar.Focus()
                    Me.Refresh()
                End If

                Dim a As Boolean = Start_PCDMIS_MsgBox_RemotepanelButtons()
                If Me.InvokeRequired Then
                    Me.Invoke(Sub()
                                  ObjektTimerMsgBoxUpdate.Start()
                              End Sub)
                Else
                    ObjektTimerMsgBoxUpdate.Start()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each tick switches the comment box between StartFarbe and Bisque, so it flashes while a
    ''' comment dialog waits. If StartFarbe is Bisque, no change is visible. The second Case True
    ''' acts as Case Else.
    ''' </summary>
    Private Sub TimerEingabeFeldTimer_Tick(sender As Object, e As EventArgs) Handles TimerEingabeFeldTimer.Tick
        Try
            Select Case True
                Case StartFarbe <> tbxMeinKommentar.BackColor
                    tbxMeinKommentar.BackColor = StartFarbe
                Case True
                    tbxMeinKommentar.BackColor = Color.Bisque
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' KeyData includes modifier keys, so only a plain Enter matches; Shift+Enter does not confirm
    ''' the dialog.
    ''' </summary>
    Private Sub tbxMeinKommentar_KeyDown(sender As Object, e As KeyEventArgs) Handles tbxMeinKommentar.KeyDown
        Try
            If tbxMeinKommentar.Focused = True Then
                Select Case e.KeyData
                    Case Keys.Enter 'Bei Enter den Dialog quittieren
                        ContinueRun()
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing happens until the application is open. The window state is not recorded while a
    ''' probe dialog exists, and the size is stored only in Normal state, so maximized dimensions
    ''' never overwrite the restore size. The grids and image are then refitted to the new size.
    ''' </summary>
    Private Sub frm_Haupt_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        Try
            'Die Datengrid-Darstellung anpassen
            If APPSetting.APP_Open Then
                If APPSetting.ProbeDialogExists = False Then APPSetting.APP_WindowState = CInt(WindowState)
                If APPSetting.APP_WindowState = FormWindowState.Normal Then
                    APPSetting.APP_Width = Width
                    APPSetting.APP_Height = Height
                End If
                GridBreiteSetzen()
                BildZoomen()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
