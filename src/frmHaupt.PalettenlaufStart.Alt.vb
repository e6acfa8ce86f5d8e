' Starts a pallet run from the values on this form, fills the grids that list the program's
' declared areas and variables, and lets the user pick the axis directions for clamping positions
' and rows. The start button calls PalettenprogrammStart, which stores the text box values and
' clears both grids. It then calls PalettenlaufStart, which closes open parts, locks areas,
' computes the program count, saves the last inputs and starts the programs. EintraegeDarstellen
' looks up cells by the column names that the two Formatieren methods assign. Each method catches
' its own exceptions and writes the stack trace with DebugdateiSchreibenUndSchliessen.
Option Strict Off
Option Explicit On

Imports PCDLRN
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Threading
Imports SW = System.Windows.Forms

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form


    Private Sub PalettenprogrammStart()
        Try
            With GesetzteParameterAmMessauftragStartPalettenlauf
                ' With Option Strict Off, the text is converted to the property types implicitly,
                ' and text that is not numeric throws into the Catch below.
                .StartPlatz = tbx_AktuellerLauf.Text
                .AnzahlDerTeile = tbx_AnzahlDerTeile.Text
                ' Both grids are emptied before the run starts, so no rows are left over from the
                ' previous program.
                dgvMessauftragPalettenlaufVariablenShow.Rows.Clear()
                dgvMessauftragPalettenlaufBereiche.Rows.Clear()
                PalettenlaufStart()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_Palettenprogramm_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles but_Palettenprogramm_Start.Click
        Try
            PalettenprogrammStart()
            myToolTip.Show(Nothing, butConfigPallet)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub PalettenlaufStart()
        ' Fehlertext is always True, so the Case Fehlertext branch below is taken exactly when
        ' PalettenprogrammStarten returns True.
        Dim Fehlertext As Boolean = True
        Try
            frmAnzeigeKurzReport.Close()
            ' The pallet configuration display is adjusted only when the run was not started by
            ' the key combination.
            If Not MitTasterkombinationGestartet Then
                ConfigPalletVisibleOrNotVisible()
            End If

            ' Deletes any LastRunFile.dat left in the result converter folder, so the new run
            ' starts without it.
            If IO.File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") Then Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
            frmWarten.Show()
            frmWarten.Refresh()

            ' Closing open parts temporarily makes the application visible and then restores its
            ' previous visibility. The short sleep and the configured Zeit_ProgrammEnde wait give
            ' the close time to finish before the run continues.
            If PCD_Parts.Count > 0 Then 'Active Parts zählen  PCD_App.Visible
                Dim Visib = PCD_App.Visible
                If Not Visib Then PCD_App.Visible = True
                PCD_Parts.CloseAll()
                Thread.Sleep(200)
                PCD_App.Visible = Visib
                Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
            End If

            BereicheVorMessungSperren()
            AnzahlDerTeile = tbx_AnzahlDerTeile.Text
            StartSpannplatz = tbx_AktuellerLauf.Text
            ' For example, with numeric fields, starting at position 3 with 5 parts gives 3 + 5 -
            ' 1 = 7, which is the last position the run reaches.
            AnzahlProgramme = StartSpannplatz + AnzahlDerTeile - 1 ' Anzahl der Programme aufsummieren
            DefinierteAnzahlDerProgramme = AnzahlProgramme
            ProgrammQuelle = lbl_AusgewaehltesProgramm.Text
            ' The checkbox selection list is reset to an empty array for this run.
            AuflistungDerAuswahlDerChckBoxen = New Object() {}
            AktuelleWerteUebernahme()
            ' Left removes the last four characters of the program name and appends ".val", so
            ' "Part.abc" becomes "Part.val". A name shorter than four characters makes Left throw,
            ' and the Catch handles it.
            LetzteEingabenPalettenlaufEinstellungenSpeichern(Microsoft.VisualBasic.Left(lbl_AusgewaehltesProgramm.Text, lbl_AusgewaehltesProgramm.Text.Length - 4) & ".val")

            APPSetting.FirstFicturePlace = True
            Dim Fehler As Boolean = PalettenprogrammStarten()
            ' A False result finishes the run at once through
            ' NachDemLetztenProgrammlaufPalettenlauf. A True result hands control to
            ' TimerMessAblaufStart, which drives the measurement.
            Select Case Fehler
                Case False
                    MessauftragLaeuft = True
                    WirdGemessen = True
                    PalettenLaufErstesProgramm = True
                    NachDemLetztenProgrammlaufPalettenlauf()

                Case Fehlertext
                    MessauftragLaeuft = True
                    WirdGemessen = True
                    PalettenLaufErstesProgramm = True
                    TimerMessAblaufStart.Start()
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Sub GridPalettenlaufChkBereichFormatieren()
        Try
            With dgvMessauftragPalettenlaufBereiche
                .Columns(0).Name = "Bereiche" : .Columns(1).Name = "BereicheWahl"
                .Columns("Bereiche").HeaderText = Languege.Menu(24)
                .Columns("BereicheWahl").HeaderText = Languege.Menu(25)
                ' The grid is reduced to a single placeholder row with an empty area name and an
                ' unticked selection.
                .RowCount = 1
                .Rows(0).Cells("Bereiche").Value = ""
                .Rows(0).Cells("BereicheWahl").Value = False
                .Width = grb_BereicheTabelle.Width - 20
                ' The width is split 70/30 with 2 pixels taken from each column. For example, a
                ' 320 wide group box gives a 300 wide grid, with columns of 208 and 88.
                .Columns("Bereiche").Width = .Width * 0.7 - 2
                .Columns("BereicheWahl").Width = .Width * 0.3 - 2
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Sub GridPalettenlaufChkVariablenFormatieren()
        Try
            With dgvMessauftragPalettenlaufVariablenShow
                .Columns(0).Name = "Variablen" : .Columns(1).Name = "VariablenWerte"
                .Columns("Variablen").HeaderText = Languege.Menu(26)
                .Columns("VariablenWerte").HeaderText = Languege.Menu(27)
                .RowCount = 1
                .Rows(0).Cells("Variablen").Value = ""
                .Rows(0).Cells("VariablenWerte").Value = ""
                .Width = grb_VariablenTabelle.Width - 20
                ' Both columns get half of the grid width minus 2. For example, a 300 wide grid
                ' gives two columns of 148.
                .Columns("Variablen").Width = .Width * 0.5 - 2
                .Columns("VariablenWerte").Width = .Width * 0.5 - 2
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows each group box only when its array has entries. Every declared area is preselected,
    ''' and every variable value starts blank.
    ''' </summary>
    Public Sub EintraegeDarstellen()
        Try
            Dim Count As Integer = PalettenDeklarierteBereiche.Length
            With grb_BereicheTabelle
                .Visible = Count > 0
            End With

            With dgvMessauftragPalettenlaufBereiche
                ' With no areas the grid is not changed, so it keeps the placeholder row or the
                ' cleared state.
                If Count = 0 Then
                Else
                    .RowCount = Count
                    For i = 0 To Count - 1
                        .Rows(i).Cells("Bereiche").Value = PalettenDeklarierteBereiche(i)
                        .Rows(i).Cells("BereicheWahl").Value = True
                    Next
                    ' Under Option Strict Off, a nonzero Length converts to True, so the grid is
                    ' fitted to the group box height.
                    If PalettenDeklarierteBereiche.Length Then .Height = grb_BereicheTabelle.Height - 30
                End If
            End With

            Count = PalettenDeklarierteVariablen.Length
            With grb_VariablenTabelle
                .Visible = Count > 0
                ' The variable group box moves to a different left position depending on whether
                ' the area group box is shown.
                If grb_BereicheTabelle.Visible Then .Left = AnzeigeStartPosition.fx.Left Else .Left = AnzeigeStartPosition.Variablen.Left
            End With
            If Count <> 0 Then
                With dgvMessauftragPalettenlaufVariablenShow
                    .RowCount = Count
                    For i = 0 To Count - 1
                        .Rows(i).Cells("Variablen").Value = PalettenDeklarierteVariablen(i)
                        .Rows(i).Cells("VariablenWerte").Value = ""
                    Next
                    If PalettenDeklarierteVariablen.Length Then .Height = grb_VariablenTabelle.Height - 30
                End With
            End If
            ' When the image file is missing, the old picture is cleared, so it is never left
            ' showing.
            If IO.File.Exists(PP_Bild) Then pic_Teil.Image = System.Drawing.Image.FromFile(PP_Bild) Else pic_Teil.Image = Nothing
            PalettenLaufRegister.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub grt_MessauftragPalettenlaufBereiche_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMessauftragPalettenlaufBereiche.CellClick
        Try
            With dgvMessauftragPalettenlaufBereiche
                ' Only column 1, the selection checkbox, can be edited. A click on any other
                ' column makes the whole grid read only again.
                If e.ColumnIndex = 1 Then
                    .ReadOnly = False
                Else
                    .ReadOnly = True
                End If
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub grt_MessauftragPalettenlaufVariablenShow_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMessauftragPalettenlaufVariablenShow.DoubleClick
        Try
            ' The program count is the product of the two offset counts, for example 4 × 3 = 12.
            ' Non-numeric text makes CInt throw before the form is hidden.
            AnzahlProgramme = CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            Me.Hide()
            frmVariablePalettenlaufEinrichten.ShowDialog()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Cycles the clamping direction X→Y→Z→X and sets the row direction to the next axis in the
    ''' same cycle (X/Y, Y/Z, Z/X), so the two never match. Both are then stored in APPSetting and
    ''' saved.
    ''' </summary>
    Private Sub Lbl_SpannplatzRichtung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lbl_SpannplatzRichtung.Click
        Try
            Select Case Lbl_SpannplatzRichtung.Text
                Case "X"

                    Lbl_SpannplatzRichtung.Text = "Y"
                    Lbl_ReihenRichtung.Text = "Z"
                Case "Y"

                    Lbl_SpannplatzRichtung.Text = "Z"
                    Lbl_ReihenRichtung.Text = "X"
                Case "Z"

                    Lbl_SpannplatzRichtung.Text = "X"
                    Lbl_ReihenRichtung.Text = "Y"
            End Select
            APPSetting.SpannplatzRichtung = Lbl_SpannplatzRichtung.Text
            APPSetting.ReihenRichtung = Lbl_ReihenRichtung.Text
            RichtungenPalettenlaufSpeichern()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub Lbl_ReihenRichtung_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Lbl_ReihenRichtung.Click
        Try
            ' The row direction switches between the two axes that the clamping direction does not
            ' use. For example, with clamping X, a row direction of Y becomes Z. If the row
            ' direction equals the clamping direction, it stays unchanged.
            Select Case Lbl_SpannplatzRichtung.Text
                Case "X"
                    Select Case Lbl_ReihenRichtung.Text
                        Case "Y"
                            Lbl_ReihenRichtung.Text = "Z"
                        Case "Z"
                            Lbl_ReihenRichtung.Text = "Y"
                    End Select
                Case "Y"
                    Select Case Lbl_ReihenRichtung.Text
                        Case "X"
                            Lbl_ReihenRichtung.Text = "Z"
                        Case "Z"
                            Lbl_ReihenRichtung.Text = "X"
                    End Select
                Case "Z"
                    Select Case Lbl_ReihenRichtung.Text
                        Case "X"
                            Lbl_ReihenRichtung.Text = "Y"
                        Case "Y"
                            Lbl_ReihenRichtung.Text = "X"
                    End Select
            End Select
            ' The settings are written and saved even when neither label changed.
            APPSetting.SpannplatzRichtung = Lbl_SpannplatzRichtung.Text
            APPSetting.ReihenRichtung = Lbl_ReihenRichtung.Text
            RichtungenPalettenlaufSpeichern()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
