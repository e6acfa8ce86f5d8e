''' <summary>
''' Shows a dialog offering three choices after an interruption (restart, run the next item, or
''' abort the measurement) and carries out the checked one when OK is clicked. On load it takes its
''' texts from Languege.PPAbbruch and enables each choice from the abort options of the current
''' Lauftyp. It also moves to FrmHaupt's position, hides FrmHaupt and pre-checks a default. Clicking
''' OK closes the form, and FormClosing shows FrmHaupt again before the chosen action runs against
''' it. nStartPos and nDragPos carry the drag state from MouseDown to MouseMove, so the window can
''' be dragged by each control ListControls returns.
''' </summary>
Public Class FrmBeimPPAbbruch
    Dim nStartPos As System.Drawing.Point
    Dim nDragPos As System.Drawing.Point

    Private Sub Frm_BeimPPAbbruch_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            Me.Text = Languege.PPAbbruch(1)

            grp_Abbruchkriterium.Text = Languege.PPAbbruch(2)
            but_NeuStarten.Text = Languege.PPAbbruch(3)
            but_NaechstesPPAusfuehren.Text = Languege.PPAbbruch(4)
            but_MessungAbbrechen.Text = Languege.PPAbbruch(5)
            OK_Button.Text = Languege.PPAbbruch(6)
            LblProbeToSecurePosition.Text = Languege.PPAbbruch(7)

            With FrmHaupt.dgvMessauftragMehrfachlauf
                Select Case APPSetting.Lauftyp
                    Case "Mehrfachlauf"
                        ' In a Mehrfachlauf the next-run choice is turned off when AktuellerLauf
                        ' equals RowCount minus 2. For example, a grid with 5 rows disables it at
                        ' run 3; otherwise AbortOptionsMulti.NextMR decides.
                        If .RowCount - 2 = AktuellerLauf Then
                            but_NaechstesPPAusfuehren.Enabled = False
                        Else
                            but_NaechstesPPAusfuehren.Enabled = APPSetting.AbortOptionsMulti.NextMR
                        End If

                        but_NeuStarten.Enabled = APPSetting.AbortOptionsMulti.Restart
                        but_MessungAbbrechen.Enabled = APPSetting.AbortOptionsMulti.Abort

                    Case "Palettenlauf"
                        ' Places marked -1 are left out, and next-run needs more than one
                        ' remaining place. For example, {4, 7, -1} leaves two, so NextMR decides.
                        ' If PalletPlaces is Nothing, the whole chain yields Nothing, the
                        ' comparison is not True and the Else branch runs.
                        Dim PalletPlacesExists = PalletPlaces?.Where(Function(x) Not x.Equals(-1)).ToList()
                        If PalletPlacesExists?.Count > 1 Then
                            but_NaechstesPPAusfuehren.Enabled = APPSetting.AbortOptionsPallet.NextMR
                        Else
                            but_NaechstesPPAusfuehren.Enabled = False
                        End If
                        but_NeuStarten.Enabled = APPSetting.AbortOptionsPallet.Restart
                        but_MessungAbbrechen.Enabled = APPSetting.AbortOptionsPallet.Abort

                End Select
            End With

            Dim Hauptfn = FrmHaupt
            ' Clamps negative coordinates to 0, so a main window at Left -8 puts this form at Left
            ' 0.
            Me.Left = IIf(Hauptfn.Left < 0, 0, Hauptfn.Left)
            Me.Top = IIf(Hauptfn.Top < 0, 0, Hauptfn.Top)
            ' FrmHaupt stays hidden until FormClosing shows it again.
            Hauptfn.Hide()

            ' The default choice goes to abort first, then next run, then restart. If none is
            ' enabled, the disabled abort button is still checked, so one choice is always
            ' selected.
            With but_MessungAbbrechen
                If .Enabled Then
                    .Checked = True
                Else
                    If but_NaechstesPPAusfuehren.Enabled Then
                        but_NaechstesPPAusfuehren.Checked = True
                    Else
                        If but_NeuStarten.Enabled Then
                            but_NeuStarten.Checked = True
                        Else
                            .Checked = True
                        End If
                    End If
                End If
            End With

            ' The width follows the measured label width plus a fixed 240-pixel margin.
            Me.Width = LblProbeToSecurePosition.Size.Width + 240

            'Window moving
            For Each ControlEn In ListControls(Me)
                ' With the handlers on the child controls, pressing on any of them starts a drag,
                ' not only pressing on the form's bare surface.
                AddHandler ControlEn.MouseDown, AddressOf Frm_MouseDown
                AddHandler ControlEn.MouseMove, AddressOf Frm_MouseMove
            Next

            ' Brings each radio button's colour in line with the default selection made above.
            RbColor()
            Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub FrmBeimPPAbbruch_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus on OK lets Enter or Space confirm the preselected choice at once.
        OK_Button.Focus()
    End Sub


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Try
            ' The form closes first, so FormClosing restores FrmHaupt before MessungVorbereiten or
            ' Programmabbruch act on it.
            Me.Close()
            ' Only one radio button in the group can be checked, so at most one case runs.
            Select Case True
                Case True = but_NeuStarten.Checked
                    FrmHaupt.MessungVorbereiten()
                Case True = but_NaechstesPPAusfuehren.Checked
                    Select Case APPSetting.Lauftyp
                        Case "Mehrfachlauf"
                            ' Advances to the next row's run and refreshes the run status colours
                            ' before preparing the measurement.
                            AktuellerLauf = AktuellerLauf + 1
                            Call LaufStatusFarbeEinschalten()
                        Case "Palettenlauf"
                            ' The current pallet place is marked BlockedForMeasure in FrmHaupt's
                            ' picture grid and written as not released in ForTestReleasedList.ini.
                            Dim tmpRowCol = FrmHaupt.MyMeasurePlaceRowCol(APPSetting.AktuellerLaufPalette)
                            FrmHaupt.SetPictureInFictureBox(tmpRowCol.Row, tmpRowCol.Col, "BlockedForMeasure")
                            IniWrite("ReleaseStatus", APPSetting.AktuellerLaufPalette, False, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                            If PalletPlaces?.Count > 0 Then
                                ' The head entry is removed only when it is a real place; a
                                ' leading -1 stays in the list.
                                If PalletPlaces.Item(0) > -1 Then
                                    PalletPlaces.RemoveAt(0)
                                End If
                            End If
                    End Select
                    FrmHaupt.MessungVorbereiten()
                Case True = but_MessungAbbrechen.Checked
                    ' PalletPlaces is cleared only for a Palettenlauf, so a later load finds no
                    ' places and disables next-run.
                    If APPSetting.Lauftyp = "Palettenlauf" Then PalletPlaces = Nothing
                    Programmabbruch()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Frm_BeimPPAbbruch_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            Select Case True
                ' Calls from another thread are marshalled onto FrmHaupt's UI thread before
                ' touching it.
                Case FrmHaupt.InvokeRequired
                    FrmHaupt.Invoke(CType(Sub()
                                              FrmHaupt.Show()
                                              FrmHaupt.BringToFront()
                                              FrmHaupt.Refresh()
                                          End Sub,
                                          MethodInvoker))
                Case Else
                    FrmHaupt.Show()
                    FrmHaupt.BringToFront()
                    FrmHaupt.Refresh()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Sub ProcessSchliessen(ByVal curProcess As String)

        'Process schließen
        Try
            Dim CurrentProcess As Process
            Dim Processe() As Process
            ' Makes three passes. Each pass asks every process with that name to close its main
            ' window, kills any where that request returns False, and then pauses one second.
            For i = 1 To 3
                Processe = System.Diagnostics.Process.GetProcessesByName(curProcess)
                For Each CurrentProcess In Processe
                    If Not CurrentProcess.CloseMainWindow Then
                        CurrentProcess.Kill()
                    End If
                    CurrentProcess.Dispose()
                Next
                Select Case True
                    Case FrmHaupt.InvokeRequired
                        ' When marshalled, the one-second pause blocks FrmHaupt's UI thread rather
                        ' than the calling thread.
                        FrmHaupt.Invoke(CType(Sub()
                                                  Sleep(1000)
                                              End Sub,
                                              MethodInvoker))
                    Case Else
                        Sleep(1000)
                End Select
            Next
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private Sub Frm_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            ' Stores the form's location and the pointer's screen position at the moment of the
            ' press.
            nStartPos = Me.Location
            nDragPos = Me.PointToScreen(New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub Frm_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        If e.Button = MouseButtons.Left Then
            Dim tmpPos = Me.PointToScreen(New Point(e.X, e.Y))
            ' Moves the form by the pointer's travel. For example, start (100,50), press (300,200)
            ' and pointer now (320,190) give (120,40).
            Me.Location = New Point(nStartPos.X + tmpPos.X - nDragPos.X, nStartPos.Y + tmpPos.Y - nDragPos.Y)
        End If
    End Sub

    Private Sub Rb_CheckedChanged(sender As Object, e As EventArgs) Handles but_NeuStarten.CheckedChanged, but_NaechstesPPAusfuehren.CheckedChanged, but_MessungAbbrechen.CheckedChanged
        Try
            Dim sndr = CType(sender, RadioButton)
            Select Case True
                ' The checked choice is drawn bold white and the others regular light grey, with a
                ' new Font built from the current one each time.
                Case sndr.Checked
                    sndr.ForeColor = Color.White
                    sndr.Font = New Font(sndr.Font, FontStyle.Bold)
                Case Else
                    sndr.ForeColor = Color.LightGray
                    sndr.Font = New Font(sndr.Font, FontStyle.Regular)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RbColor()
        Try

            ' Selects only the RadioButtons in the group. Only their colour is set here; the font
            ' is left to Rb_CheckedChanged.
            Dim ControlRb = From RBs In grp_Abbruchkriterium.Controls
                            Where TypeOf RBs Is RadioButton
                            Select RBs

            For Each RBs As RadioButton In ControlRb
                Select Case True
                    Case RBs.Checked
                        RBs.ForeColor = Color.White
                    Case Else
                        RBs.ForeColor = Color.LightGray
                End Select
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
