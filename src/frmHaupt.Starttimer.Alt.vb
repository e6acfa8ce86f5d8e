' The code finishes the main form's startup when a one-shot timer fires, and then handles keys,
' mouse moves and text input on that form. The tick handler closes the splash form and restores
' window state, size and position from APPSetting, clamped to the limits from MaxGroesse. It also
' turns off path options whose folders are missing, copies files, marks the application as open
' and sizes the picture for the grid on the active tab. The Ctrl key handlers and the grid mouse
' handlers share the PressMultiselection fields and the form title. Each handler catches its own
' exceptions and passes the stack trace to DebugdateiSchreibenUndSchliessen.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel.XlBorderWeight
Imports Microsoft.Office.Interop.Excel.XlLineStyle
Imports Microsoft.Office.Interop.Excel.XlColorIndex
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    Private Sub Starttimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStarttimer.Tick

        Try
            TimerStarttimer.Stop() 'stoppt den timer sonst wird das Ereighnis immer ausgelöst
            frmStartanzeige.Close()

            TopMost = APPSetting.APPImmerVorne
            Visible = True
            ' The form is maximized first, and the Select below then applies the stored state; a
            ' stored value outside the three cases leaves it maximized.
            WindowState = FormWindowState.Maximized

            Select Case APPSetting.APP_WindowState
                Case FormWindowState.Normal
                    WindowState = FormWindowState.Normal
                Case FormWindowState.Minimized
                    WindowState = FormWindowState.Minimized
                Case FormWindowState.Maximized
                    WindowState = FormWindowState.Maximized
            End Select

            ' A missing folder is reported, and the option is switched off in APPSetting, so later
            ' code does not use that path.
            If APPSetting.MessungMitLokalerProgrammKopie Then
                If Not System.IO.Directory.Exists(APPSetting.ProgrammDefaultPath) Then
                    InfoPathDoesntExist(APPSetting.ProgrammDefaultPath, Languege.Einstellungen(34))
                    APPSetting.MessungMitLokalerProgrammKopie = False
                End If
            End If

            If APPSetting.APPEinstellungenPfadWaehlbar Then
                If Not System.IO.Directory.Exists(APPSetting.FolderAlleEinstellungen) Then
                    InfoPathDoesntExist(APPSetting.FolderAlleEinstellungen, Languege.Einstellungen(32))
                    APPSetting.APPEinstellungenPfadWaehlbar = False
                End If
            End If

            Refresh()
            ' The text boxes are converted to numbers implicitly, so 4 * 5 - 3 + 1 gives 18 parts.
            ' Non-numeric text throws, and the Catch then skips all of the remaining startup
            ' steps.
            tbx_AnzahlDerTeile.Text = tbx_SpannplatzRichtungAnzahlDerVersaetze.Text * tbx_ReihenRichtungAnzahlDerVersaetze.Text - tbx_AktuellerLauf.Text + 1
            If APPSetting.StartMitBarCodeActiv Then
                tbx_BarkodeStart.Focus()
            End If
            UserUndRechnerLesen()
            Dim MaxWidth As Integer = MaxGroesse("Breite")
            Dim MaxHeigth As Integer = MaxGroesse("Hoehe")
            ' The width is the smaller of the stored width and the maximum width; the height below
            ' follows the same rule.
            Select Case MaxWidth < APPSetting.APP_Width
                Case True
                    Width = MaxWidth
                Case False
                    Width = APPSetting.APP_Width
            End Select

            Select Case MaxHeigth < APPSetting.APP_Height
                Case True
                    Height = MaxHeigth
                Case False
                    Height = APPSetting.APP_Height
            End Select

            ' A minimized window is placed at 0,0. Otherwise Left may go as low as 55 - Width, so
            ' with Width 800 any value from -745 up to MaxWidth is kept. Top must lie between 0
            ' and MaxHeigth, or it is reset to 0.
            Select Case APPSetting.APP_WindowState
                Case FormWindowState.Minimized
                    APPSetting.APP_Left = 0
                    APPSetting.APP_Top = 0
                Case Else
                    If APPSetting.APP_Left < (0 - Width + 55) Or APPSetting.APP_Left > MaxWidth Then
                        APPSetting.APP_Left = 0
                    End If
                    If APPSetting.APP_Top < 0 Or APPSetting.APP_Top > MaxHeigth Then
                        APPSetting.APP_Top = 0
                    End If
            End Select

            Left = APPSetting.APP_Left
            Top = APPSetting.APP_Top
            Show()
            ' The stored state is applied again here, after the size and position have been set
            ' and the form has been shown.
            WindowState = APPSetting.APP_WindowState

            CopyAllFiles()
            APPSetting.APP_Open = True

            ' The active tab is found by comparing its caption with the localized tab names, and
            ' tabs matching none of these three skip picture sizing.
            Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
                Case Languege.Registerkarten(1)
                    BildGroesseBerechnen(dgvMessauftragEinzell)
                Case Languege.Registerkarten(2)
                    BildGroesseBerechnen(dgvMessauftragListen)
                Case Languege.Registerkarten(17)
                    BildGroesseBerechnen(dgvMessauftragListenPalettenlauf)
            End Select
            GridBreiteHoeheSetzen()
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Toggles one measure place between released and blocked, but only when the user settings
    ''' folder allows FileWrite. The new status is written to ForTestReleasedList.ini under the
    ''' place number. The result is True only when a place is set free; every other path ends
    ''' without a Return and yields False.
    ''' </summary>
    Private Function MarkUnMarkCell(ByVal Row As Integer, ByVal Col As Integer) As Boolean
        Try
            Dim myUserAccessRights As New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)

            If myUserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileWrite") Then
                ' A False value for the place sets the free picture, and True sets the blocked
                ' picture; the flag itself is not changed in this method.
                Select Case myMeasurePlace(Row, Col)

                    Case False
                        SetPictureInFictureBox(Row, Col, "FreeForMeasure")

                        IniWrite("ReleaseStatus", CStr(myMeasurePlaceNumber(Row, Col)), CStr(True), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        Return True
                    Case True
                        SetPictureInFictureBox(Row, Col, "BlockedForMeasure")

                        IniWrite("ReleaseStatus", CStr(myMeasurePlaceNumber(Row, Col)), CStr(False), APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                End Select
            End If

        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try
    End Function

    Private Sub RegisterKarten_KeyDown(sender As Object, e As KeyEventArgs) Handles RegisterKarten.KeyDown
        Try
        ' KeyDown repeats while Ctrl is held, but the CTRLPresed = False check means only the
        ' first press resets StartPos and EndPos to -1. And does not short-circuit, so every
        ' condition is evaluated.
        If RegisterKarten.SelectedIndex = 2 And PressMultiselection.CTRLPresed = False _
            And dgvFictureAssignment.Visible = True And e.KeyCode = Keys.ControlKey Then

            PressMultiselection.CTRLPresed = True
            PressMultiselection.StartPos = -1
            PressMultiselection.EndPos = -1
        End If
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try
    End Sub
    Private Sub RegisterKarten_KeyUp(sender As Object, e As KeyEventArgs) Handles RegisterKarten.KeyUp
        Try
        ' Releasing Ctrl ends the multiselection and clears both positions, under the same tab and
        ' visibility conditions as the key press.
        If RegisterKarten.SelectedIndex = 2 And PressMultiselection.CTRLPresed = True _
            And dgvFictureAssignment.Visible = True And e.KeyCode = Keys.ControlKey Then

            PressMultiselection.CTRLPresed = False
            PressMultiselection.StartPos = -1
            PressMultiselection.EndPos = -1

        End If
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try
    End Sub

    Private Sub dgvFictureAssignment_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvFictureAssignment.CellMouseMove
        Try
            Dim hti As DataGridView.HitTestInfo = Nothing
            Dim dgv As DataGridViewCell = Nothing
            With dgvFictureAssignment
                ' e.Location is relative to the cell, so the cell's place in the grid is added.
                Dim Zelle As Rectangle = .GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                hti = .HitTest(Zelle.X + e.Location.X, Zelle.Y + e.Location.Y)

                ' Only hits on a real cell put the place number into the title; the number is
                ' looked up with the row first and the column second, as in MarkUnMarkCell.
                If hti.Type = DataGridViewHitTestType.Cell Then
                    Dim nmrPlatz = myMeasurePlaceNumber(e.RowIndex, e.ColumnIndex).ToString
                    Text = Application.ProductName & "  Version " & Application.ProductVersion & "                    **********     " & nmrPlatz & "     **********                    "
                End If
                .Refresh()
            End With
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try

    End Sub
    Private Sub dgvFictureAssignment_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFictureAssignment.CellMouseLeave
        Try
            With dgvFictureAssignment
                Dim Programmbild As Image
                ' Header cells have the index -1, so leaving a header keeps the title and
                ' ProgrammVerzeichnis unchanged.
                If e.RowIndex > -1 And e.ColumnIndex > -1 Then
                    ProgrammVerzeichnis = ""
                    Text = Application.ProductName & "  Version " & Application.ProductVersion
                End If
                .Refresh()
            End With
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' The control is late-bound and needs Text, SelectionStart and Focus members. Commas become
    ''' dots and minus signs are dropped, so "-1,5" becomes "1.5"; the caret then moves to the end.
    ''' Mid is 1-based, and empty text loops zero times.
    ''' </summary>
    Private Sub TextDurchsuchen(ByVal myObject)
        Try
            Dim Text As String = ""
            With myObject
                Dim Length As Integer = .Text.Length

                For i As Integer = 1 To Length
                    If Mid(.Text, i, 1) = "," Then
                        Text += "."
                    ElseIf Mid(.Text, i, 1) = "-" Then

                    Else
                        Text += Mid(.Text, i, 1)
                    End If
                Next
                .Text = Text
                .SelectionStart = Text.Length
                .Focus()
            End With
        Catch Ex As Exception
            DebugdateiSchreibenUndSchliessen(Ex.StackTrace)
        End Try
    End Sub




End Class
