' Event handlers for a settings form. They enable, show or recolour dependent controls to follow
' their checkboxes, let only certain keys into numeric text boxes, and set hover tooltips on the
' shared SettingsToolTip from entries of Languege.Einstellungen. In each of the two abort-option
' groups, they keep at least one checkbox checked. All behaviour comes from WinForms events wired
' through Handles clauses. Most handlers catch exceptions and pass only the stack trace to
' DebugdateiSchreibenUndSchliessen.
Imports Engine

Partial Public Class FrmEinstellungen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The chosen file path is only written to lblAplicationFullName; APPSetting is read here but
    ''' not changed.
    ''' </summary>
    Private Sub ButApplikationPfadSetzen_Click(sender As Object, e As EventArgs) Handles butApplikationPfadSetzen.Click

        Try

            'Dateiauswahl

            Using fildial As New OpenFileDialog
            With fildial

                ' When a path is already stored, the dialog opens in its folder; when it is
                ' Nothing, the dialog keeps its default start folder.
                If Not IsNothing(APPSetting.RunExternalApplication.AplicationFullName) Then
                    .InitialDirectory = IO.Path.GetDirectoryName(APPSetting.RunExternalApplication.AplicationFullName)
                End If

                Dim dia As DialogResult = .ShowDialog
                ' Cancelling the dialog leaves the label's current text unchanged.
                If dia = DialogResult.OK Then
                    Me.lblAplicationFullName.Text = .FileName
                End If
            End With
            End Using

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Click is raised by the user, not by setting Checked from code, so a checkbox changed in code
    ''' leaves the button and label in their previous enabled state.
    ''' </summary>
    Private Sub ChkAplicationRun_Click(sender As Object, e As EventArgs) Handles chkAplicationRun.Click
        Try
            Me.butApplikationPfadSetzen.Enabled = Me.chkAplicationRun.Checked
            Me.lblAplicationFullName.Enabled = Me.chkAplicationRun.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for changes from both the user and code, so the four dependent controls
    ''' always follow the checkbox.
    ''' </summary>
    Private Sub ChkReadBarcodeFromFile_CheckedChanged(sender As Object, e As EventArgs) Handles chkReadBarcodeFromFile.CheckedChanged
        Try
            Me.butSetFile.Enabled = chkReadBarcodeFromFile.Checked
            Me.lblBarcodeStartFile.Enabled = chkReadBarcodeFromFile.Checked
            Me.chkStartBarcodeReadingByHand.Enabled = chkReadBarcodeFromFile.Checked
            Me.chkActivateLastStatus.Enabled = chkReadBarcodeFromFile.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Accepts digits 0-9 (codes 48-57), backspace (8) and the period (46); every other key is
    ''' swallowed by setting Handled. Example: typing "a" gives code 97, which is suppressed, while
    ''' "3" gives 51 and passes. A comma is rejected, so decimals can only be typed with a period.
    ''' </summary>
    Private Sub TbxWarningLimit_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxWarningLimit.KeyPress
        Dim acii As Integer = Asc(e.KeyChar)
        'Get the ASCII code
        If (acii >= 48 And acii <= 57) Or acii = 8 Then
            'checking for numbers
        ElseIf acii = 46 Then
            'checking for decimal point
        Else
            e.Handled = True
            'else condition
        End If
    End Sub

    ''' <summary>
    ''' Same filter as the warning limit, but without the period, so only whole numbers and
    ''' backspace get through.
    ''' </summary>
    Private Sub TbxShutDownCounter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxShutDownCounter.KeyPress
        Dim acii As Integer = Asc(e.KeyChar)
        'Get the ASCII code
        If (acii >= 48 And acii <= 57) Or acii = 8 Then
            'checking for numbers
        Else
            e.Handled = True
            'else condition
        End If
    End Sub

    ''' <summary>
    ''' Accepts only digits and backspace, so the wait time can only be typed as a whole number.
    ''' </summary>
    Private Sub TbxWaitTimeOnStartPCDMIS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbxWaitTimeOnStartPCDMIS.KeyPress
        Dim acii As Integer = Asc(e.KeyChar)
        'Get the ASCII code
        If (acii >= 48 And acii <= 57) Or acii = 8 Then
            'checking for numbers
        Else
            e.Handled = True
            'else condition
        End If
    End Sub

    ''' <summary>
    ''' Farb- und Formatänderung der Registerkarten
    ''' </summary>
    Private Sub RegisterKarten_DrawItem(sender As Object, e As DrawItemEventArgs) Handles tabsEinstellungen.DrawItem

        Try
            ' The tab painting itself is done in TabControllFormat, which receives this event's
            ' sender and arguments.
            Dim tabfarbe As Boolean = TabControllFormat(sender, e)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Allgemeine ToolTips für Labels
    ''' </summary>
    Private Sub Label_MouseHover(sender As Object, e As EventArgs) Handles lbl_Pfad.MouseHover,
        lbl_Listenpfad.MouseHover, lblStartProgrammNamePalettenlauf.MouseHover, lblStartProgrammNameEinfachlauf.MouseHover, lblBarcodeStartFile.MouseHover

        ' The tooltip repeats the label's own text, so a long path that is cut off in the label
        ' can be read in full on hover.
        Dim lblSender As Label = DirectCast(sender, Label)
        SettingsToolTip.SetToolTip(lblSender, lblSender.Text)

    End Sub

    ''' <summary>
    ''' ToolTip für Button SetMeasRoutine
    ''' </summary>
    Private Sub BtSetMeasRoutine_MouseHover(sender As Object, e As EventArgs) Handles butProgrammSetzenEinfachlauf.MouseHover,
        butProgrammSetzenPalettenlauf.MouseHover

        Dim BtSender As Button = DirectCast(sender, Button)
        ' Both program-setting buttons show the same text, entry 81 of the language table.
        SettingsToolTip.SetToolTip(BtSender, Languege.Einstellungen(81))

    End Sub

    ''' <summary>
    ''' ToolTip für Checkbox
    ''' </summary>
    Private Sub ChkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen_MouseHover(sender As Object, e As EventArgs) Handles chkZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen.MouseHover

        Dim ChkSender As CheckBox = DirectCast(sender, CheckBox)
        ' Shows entry 118 of the language table.
        SettingsToolTip.SetToolTip(ChkSender, Languege.Einstellungen(118))

    End Sub

    ''' <summary>
    ''' Erweiterung der Combobox-Breite zur Vollanzeige beim Überfahren mit der Maus
    ''' </summary>
    Private Sub Cbx_MouseHover(sender As Object, e As EventArgs) Handles cbx_Name_1.MouseHover,
        cbx_Name_2.MouseHover, cbx_Name_3.MouseHover, cbx_Name_4.MouseHover

        Try

            Dim maxWidth As Single = 0
            ' Only the current text is measured, not the list items, so the drop-down becomes as
            ' wide as the text now shown in the box.
            Dim cbx As ComboBox = DirectCast(sender, ComboBox)
            Using g As Graphics = cbx.CreateGraphics

            ' maxWidth starts at 0, so Math.Max simply yields the measured width. Example: a width
            ' of 153.6 becomes 154 after CInt.
            maxWidth = Math.Max(maxWidth, g.MeasureString(cbx.Text, cbx.Font).Width)
            cbx.DropDownWidth = CInt(maxWidth)
            End Using

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Konstrukt zur Auswahl der Abbruchoption (mind. 1 muss gewählt sein!)
    ''' </summary>
    Private Sub AbortOptionsM_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRestartMulti.CheckedChanged, ChkNextMrMulti.CheckedChanged, ChkAbortMulti.CheckedChanged

        Try

            Dim chkM As CheckBox = DirectCast(sender, CheckBox)

            ' Checking a box never breaks the rule, so only an uncheck is examined.
            If chkM.CheckState = CheckState.Checked Then
                'Nothing to do
            Else
                ' The sender is identified by its upper-cased Name, so these literals must match
                ' the control names.
                If chkM.Name.ToUpper = "CHKRESTARTMULTI" Then
                    ' If the other two options are also off, the sender is checked again. That
                    ' raises CheckedChanged once more with the Checked state, which the first
                    ' branch ignores, so it does not loop. Example: with Next and Abort off,
                    ' unchecking Restart turns it straight back on.
                    If ChkNextMrMulti.Checked = False And ChkAbortMulti.Checked = False Then ChkRestartMulti.Checked = True
                ElseIf chkM.Name.ToUpper = "CHKNEXTMRMULTI" Then
                    If ChkRestartMulti.Checked = False And ChkAbortMulti.Checked = False Then ChkNextMrMulti.Checked = True
                ElseIf chkM.Name.ToUpper = "CHKABORTMULTI" Then
                    If ChkRestartMulti.Checked = False And ChkNextMrMulti.Checked = False Then ChkAbortMulti.Checked = True
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same at-least-one rule as the multi group, to the three pallet abort options.
    ''' </summary>
    Private Sub AbortOptionsP_CheckedChanged(sender As Object, e As EventArgs) Handles ChkRestartPallet.CheckedChanged, ChkNextMrPallet.CheckedChanged, ChkAbortPallet.CheckedChanged

        Try

            Dim chkP As CheckBox = DirectCast(sender, CheckBox)

            If chkP.CheckState = CheckState.Checked Then
                'Nothing to do
            Else
                ' These string comparisons depend on the pallet checkbox names staying as written.
                If chkP.Name.ToUpper = "CHKRESTARTPALLET" Then
                    If ChkNextMrPallet.Checked = False And ChkAbortPallet.Checked = False Then ChkRestartPallet.Checked = True
                ElseIf chkP.Name.ToUpper = "CHKNEXTMRPALLET" Then
                    If ChkRestartPallet.Checked = False And ChkAbortPallet.Checked = False Then ChkNextMrPallet.Checked = True
                ElseIf chkP.Name.ToUpper = "CHKABORTPALLET" Then
                    If ChkRestartPallet.Checked = False And ChkNextMrPallet.Checked = False Then ChkAbortPallet.Checked = True
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Farbänderung zur Verdeutlichung, ob die Bildanzeige bei Barcode aktiv ist
    ''' </summary>
    Private Sub ShowPicture_CheckedChanged(sender As Object, e As EventArgs) Handles chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.CheckedChanged,
        chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.CheckedChanged

        Dim show As Boolean = True

        Dim ChkSender As CheckBox = DirectCast(sender, CheckBox)
        ' The colour is set only when the sender becomes checked. Unchecking keeps whatever colour
        ' it had.
        If ChkSender.CheckState = CheckState.Checked Then
            ' With show fixed at True, the case is white when chk_BildBeiBCAnzeigen is checked and
            ' grey otherwise. This signals whether showing a picture on barcode start takes
            ' effect.
            Select Case chk_BildBeiBCAnzeigen.Checked
                Case show
                    ChkSender.ForeColor = Color.White
                Case Else
                    ChkSender.ForeColor = Color.Gray
            End Select
        Else
            'nothing to do
        End If

    End Sub

    ''' <summary>
    ''' ToolTip für BildBeiBC-Anzeige
    ''' </summary>
    Private Sub ShowPicture_MouseHover(sender As Object, e As EventArgs) Handles chkBestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf.MouseHover,
        chk_BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf.MouseHover

        Dim ChkSender As CheckBox = DirectCast(sender, CheckBox)
        ' Puts entry 18 in angle brackets in place of "{0}" in entry 113. If entry 113 has no
        ' "{0}", its text is shown unchanged.
        Dim BildBCtxt As String = Languege.Einstellungen(113).Replace("{0}", "<" & Languege.Einstellungen(18) & ">")
        SettingsToolTip.SetToolTip(ChkSender, BildBCtxt)

    End Sub

    ''' <summary>
    ''' Only the pallet checkbox is wired to this tooltip; the multi variant has none here.
    ''' </summary>
    Private Sub ChkMsgMoveWrist_MouseHover(sender As Object, e As EventArgs) Handles ChkMsgMoveWristPallet.MouseHover

        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        SettingsToolTip.SetToolTip(chk, Languege.Einstellungen(114))

    End Sub

    Private Sub ChkMsgMoveWristMulti_CheckedChanged(sender As Object, e As EventArgs) Handles ChkMsgMoveWristMulti.CheckedChanged
        ' The attention label is visible exactly while its checkbox is checked.
        Me.LblAttentionMoveWristMulti.Visible = ChkMsgMoveWristMulti.Checked
    End Sub

    Private Sub ChkMsgMoveWristPallet_CheckedChanged(sender As Object, e As EventArgs) Handles ChkMsgMoveWristPallet.CheckedChanged
        Me.LblAttentionMoveWristPallet.Visible = ChkMsgMoveWristPallet.Checked
    End Sub

    Private Sub ChkPalettenlauf_CheckedChanged(sender As Object, e As EventArgs) Handles chkPalettenlauf.CheckedChanged

        Dim show As Boolean = True
        Try
            Dim ChkPallet As CheckBox = DirectCast(sender, CheckBox)
            ' Only the text colour of ChkLoadDefaultValPallet follows the pallet-run checkbox:
            ' white when checked, grey when not. Its Enabled state is not touched.
            Select Case ChkPallet.Checked
                Case show
                    Me.ChkLoadDefaultValPallet.ForeColor = Color.White
                Case Else
                    Me.ChkLoadDefaultValPallet.ForeColor = Color.Gray
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

End Class
