' Part of the main form that fills the pallet-run tables for declared areas and variables and
' handles clicks on those grids, the axis labels, the option checkboxes and the multi-run grid. It
' also copies the selected part program and its companion files into the default program folder.
' Checkbox and label handlers write their state straight into APPSetting; the two axis-label
' handlers also persist it through RichtungenPalettenlaufSpeichern and SaveCurrentPaletValues.
' ProgrammKopieBereitstellen reads ProgrammVerzeichnis, copies the files, then points
' ProgrammVerzeichnis at the copy and keeps the old path in ProgrammUhrsprung. Every method
' catches its exceptions and hands the stack trace to DebugdateiSchreibenUndSchliessen instead of
' passing them on.
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

#Region "Aktionen UI"

    ''' <summary>
    ''' Rebuilds both pallet-run grids from PalettenDeklarierteBereiche and
    ''' PalettenDeklarierteVariablen, then loads the part picture and redraws the register. A grid
    ''' is refilled and resized only when its array has entries; with zero entries only its group
    ''' box is hidden, and the grid keeps whatever rows it had before.
    ''' </summary>
    Public Sub EintraegeDarstellen()
        Try
            'Bereiche bauen
            Dim AnzahlBereiche As Integer = PalettenDeklarierteBereiche.Length
            With grb_BereicheTabelle
                ' The area group box is visible only when at least one area is declared; the
                ' variable box placement further down reads this Visible value, so this step must
                ' run first.
                .Visible = AnzahlBereiche > 0
            End With

            With dgvMessauftragPalettenlaufBereiche
                If (AnzahlBereiche <> 0) Then
                    ' Setting RowCount adds or trims rows so that every index in the loop exists;
                    ' every area starts out selected because BereicheWahl is set to True.
                    .RowCount = AnzahlBereiche
                    For i As Integer = 0 To AnzahlBereiche - 1
                        .Rows(i).Cells("Bereiche").Value = PalettenDeklarierteBereiche(i).Name
                        .Rows(i).Cells("BereicheWahl").Value = True
                    Next
                    If PalettenDeklarierteBereiche.Length <> 0 Then
                        ' The grid is sized to its group box minus a 30-pixel margin, so resizing
                        ' the box in the designer also resizes the grid here.
                        .Height = grb_BereicheTabelle.Height - 30
                    End If
                End If
            End With

            'Variablen bauen
            Dim AnzahlVariablen As Integer = PalettenDeklarierteVariablen.Length
            With grb_VariablenTabelle
                .Visible = AnzahlVariablen > 0
                ' With areas shown, the variable box moves to the fx start position; without them,
                ' it moves to the variables start position.
                If grb_BereicheTabelle.Visible Then
                    .Left = AnzeigeStartPosition.fx.Left
                Else
                    .Left = AnzeigeStartPosition.Variablen.Left
                End If
            End With

            If (AnzahlVariablen <> 0) Then
                With dgvMessauftragPalettenlaufVariablenShow
                    .RowCount = AnzahlVariablen
                    For i As Integer = 0 To AnzahlVariablen - 1
                        .Rows(i).Cells("Variablen").Value = PalettenDeklarierteVariablen(i).Name
                        ' The value cell of each variable is cleared on every rebuild, so values
                        ' from an earlier program do not remain in the grid.
                        .Rows(i).Cells("VariablenWerte").Value = ""
                    Next
                    If PalettenDeklarierteVariablen.Length <> 0 Then
                        .Height = grb_VariablenTabelle.Height - 30
                    End If
                End With
            End If

            ' When the picture file is missing, the picture box is cleared so that the image of a
            ' previous part is not left showing; Image.FromFile keeps the file open while the
            ' image is in use.
            If System.IO.File.Exists(PP_Bild) Then
                pic_Teil.Image = Image.FromFile(PP_Bild)
            Else
                pic_Teil.Image = Nothing
            End If
            PalettenLaufRegister.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only column index 1 becomes editable; a click in any other column switches the whole grid
    ''' back to read-only.
    ''' </summary>
    Private Sub Grt_MessauftragPalettenlaufBereiche_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvMessauftragPalettenlaufBereiche.CellClick
        Try
            With dgvMessauftragPalettenlaufBereiche
                If e.ColumnIndex = 1 Then
                    .ReadOnly = False
                Else
                    .ReadOnly = True
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Grt_MessauftragPalettenlaufVariablenShow_DoubleClick(sender As Object, ByVal e As System.EventArgs) Handles dgvMessauftragPalettenlaufVariablenShow.DoubleClick
        Try
            ' The program count is the product of the two offset counts, e.g. 3 clamping-place
            ' offsets and 4 row offsets give 12. Non-numeric text makes CInt throw before Hide, so
            ' the main form stays visible and the dialog does not open.
            AnzahlProgramme = CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
            Me.Hide()
            ' ShowDialog blocks until the variable dialog closes; this handler does not show the
            ' main form again afterwards.
            FrmVariablePalettenlaufEinrichten.ShowDialog()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Lbl_SpannplatzRichtung_Click(sender As Object, e As EventArgs) Handles Lbl_SpannplatzRichtung.Click
        Try
            ' Each click moves the clamping-place axis on by one (X to Y to Z to X) and sets the
            ' row axis to the axis that follows it, giving the pairs X/Y, Y/Z and Z/X, so the two
            ' labels never show the same axis. Any other label text leaves both labels unchanged,
            ' but they are still saved.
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
            ' The new axes go into the settings first, because the two save calls that follow run
            ' after this assignment.
            APPSetting.SpannplatzRichtung = Lbl_SpannplatzRichtung.Text
            APPSetting.ReihenRichtung = Lbl_ReihenRichtung.Text
            RichtungenPalettenlaufSpeichern()
            SaveCurrentPaletValues()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Lbl_ReihenRichtung_Click(sender As Object, e As EventArgs) Handles Lbl_ReihenRichtung.Click
        Try
            ' The row axis toggles between the two axes not used by the clamping-place axis, e.g.
            ' clamping place Y with row X becomes row Z, and a second click returns it to X. If
            ' the row label shows the same axis as the clamping place, no case matches and nothing
            ' changes.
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
            APPSetting.SpannplatzRichtung = Lbl_SpannplatzRichtung.Text
            APPSetting.ReihenRichtung = Lbl_ReihenRichtung.Text
            RichtungenPalettenlaufSpeichern()
            SaveCurrentPaletValues()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Cbx_ProgrammAmEndeSchliessen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_ProgrammAmEndeSchliessen.CheckedChanged
        Try
            ' The checkbox state is mirrored into APPSetting on every change; this handler does
            ' not save it.
            APPSetting.ProgrammAmEndeSchliessen = cbx_ProgrammAmEndeSchliessen.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Cbx_VariableCurRunImPPAktuallisieren_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_VariableCurRunImPPAktuallisieren.CheckedChanged
        Try
            APPSetting.VariableCurRunImPPAktuallisieren = cbx_VariableCurRunImPPAktuallisieren.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Cbx_KommentarVariableAktuallisieren_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbx_KommentarVariableAktuallisieren.CheckedChanged
        Try
            APPSetting.KommentarVariableAktuallisieren = cbx_KommentarVariableAktuallisieren.Checked
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub StartargumentlisteEinrichtenMenu_Click(sender As Object, e As EventArgs) Handles StartargumentlisteEinrichtenMenu.Click
        Try
            Me.Hide()
            ' Show is modeless, so this handler returns at once while the main form stays hidden.
            frmStartargumentEinrichten.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Grt_Messauftrag_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvMessauftragMehrfachlauf.RowsAdded
        Try
            With dgvMessauftragMehrfachlauf
                ' Renumbering runs only while APP_Open is set. Rows with a program get their
                ' 1-based grid position as number, so rows with an empty program cell leave gaps:
                ' programs in rows 0 and 2 get the numbers 1 and 3.
                If APPSetting.APP_Open Then
                    For i As Integer = 0 To .RowCount - 1
                        If .Rows(i).Cells("Programm_Mehrfach") IsNot Nothing Then
                            If Not .Rows(i).Cells("Programm_Mehrfach").Value = "" Then
                                .Rows(i).Cells("Nummer_Mehrfach").Value = i + 1
                            End If
                        End If
                    Next
                End If

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Grt_Messauftrag_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragMehrfachlauf.RowsRemoved
        Try
            With dgvMessauftragMehrfachlauf
                If APPSetting.APP_Open Then
                    For i As Integer = 0 To .RowCount - 1
                        If .Rows(i).Cells("Programm_Mehrfach") IsNot Nothing Then
                            If Not .Rows(i).Cells("Programm_Mehrfach").Value = "" Then
                                .Rows(i).Cells("Nummer_Mehrfach").Value = i + 1
                            End If
                        End If
                    Next
                End If
            End With
            ' The start button's visibility is recomputed through ShowPlayButton after rows are
            ' removed; adding rows does not update it.
            butStartPalletRun.Visible = ShowPlayButton()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

#Region "Programme & Variablen"

    ''' <summary>
    ''' Copies a part-program file into the default folder under the given extension and the run
    ''' type's rules. It returns True when the source already equals the target path (compared
    ''' case-insensitively), when a copy ran, or when the run type or its flag asks for no copy. It
    ''' returns False when the permission check fails or an exception occurs.
    ''' </summary>
    Private Function CopyFile(ByVal PartProgramName As String, ByVal PartProgramDefaultPath As String, ByVal Extention As String, ByVal Lauftyp As String) As Boolean
        Try
            ' The default path is joined to the file name without a separator, so it must already
            ' end with one, e.g. "D:\PP\" with PART.PRG and extension "cfg" gives
            ' "D:\PP\PART.cfg".
            Dim DefaultPPPath As String = PartProgramDefaultPath & IO.Path.GetFileNameWithoutExtension(PartProgramName) & "." & Extention

            If Not PartProgramName.ToUpper = DefaultPPPath.ToUpper Then
                Dim zugriff As Engine.UserAccessRights = New Engine.UserAccessRights(DefaultPPPath)
                ' UserAccessRights is asked for the "FileCopy" permission on the target; without
                ' it nothing is copied and the function returns False.
                Dim permissionExist As Boolean = zugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, DefaultPPPath, "FileCopy")
                If permissionExist Then
                    Select Case Lauftyp
                        Case "Einfachlauf"
                            ' The single run copies only when UebergebenImEinzelllauf is set,
                            ' while the multiple run below always copies. In both cases the part
                            ' program file itself is copied under the new extension, and any
                            ' existing target is deleted first.
                            If APPSetting.UebergebenImEinzelllauf Then
                                If IO.File.Exists(DefaultPPPath) Then Kill(DefaultPPPath)
                                FileCopy(PartProgramName, DefaultPPPath)
                            End If
                        Case "Mehrfachlauf"
                            If IO.File.Exists(DefaultPPPath) Then Kill(DefaultPPPath)
                            FileCopy(PartProgramName, DefaultPPPath)
                        Case "Palettenlauf"
                            If APPSetting.UebergebenImPalettenlauf Then
                                Dim VariableFileName As String = ""
                                ' The pallet-run target gets an underscore before the extension,
                                ' e.g. "D:\PP\" with PART and "val" gives "D:\PP\PART_.val".
                                VariableFileName = PartProgramDefaultPath & IO.Path.GetFileNameWithoutExtension(DefaultPPPath) & "_." & Extention '"260BAS_.val"

                                ' In the pallet run the source is not the part program itself but
                                ' the sibling file with the same base name and the requested
                                ' extension in the part program's own folder, e.g. "C:\A\PART.PRG"
                                ' gives "C:\A\PART.val".
                                Dim PartProgramFileNameOriginal As String = IO.Path.GetDirectoryName(PartProgramName)
                                ' GetDirectoryName returns the folder without a trailing separator
                                ' except at a drive root, so the backslash is added only when it
                                ' is missing.
                                If Not Microsoft.VisualBasic.Right(PartProgramFileNameOriginal, 1) = "\" Then
                                    PartProgramFileNameOriginal &= "\"
                                End If
                                PartProgramFileNameOriginal &= IO.Path.GetFileNameWithoutExtension(PartProgramName) & "." & Extention

                                If IO.File.Exists(VariableFileName) Then Kill(VariableFileName)
                                ' The old target is deleted even when the source sibling does not
                                ' exist, so afterwards the default folder holds either a fresh
                                ' copy or no file at all.
                                If IO.File.Exists(PartProgramFileNameOriginal) Then FileCopy(PartProgramFileNameOriginal, VariableFileName)
                            End If
                    End Select
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        ' Reached only after an exception has been logged.
        Return False
    End Function

    ''' <summary>
    ''' Makes the currently selected program live in APPSetting.ProgrammDefaultPath. It copies the
    ''' .PRG file, its MiniRoutines xml and its CAD file, then the cfg, val and ce_cfg files
    ''' depending on the run type, and finally redirects ProgrammVerzeichnis to the copy. Without
    ''' copy permission the application is told to exit.
    ''' </summary>
    Public Sub ProgrammKopieBereitstellen()
        Try
            Dim exist As Boolean = False
            ' The source folder is recorded before ProgrammVerzeichnis is overwritten at the end
            ' of this method.
            RoutineSourcePath = IO.Path.GetDirectoryName(ProgrammVerzeichnis)
            ' ProgrammUhrsprung is cleared first and set only on success, so after an exception or
            ' the exit path it stays empty.
            ProgrammUhrsprung = ""
            Dim DefaultPPPath As String = ""
            DefaultPPPath = APPSetting.ProgrammDefaultPath

            'Kopiere das part Programm vom OrtA in den DefaultOrt --> Regel: Das aktuell gewählte Programm soll immer im DefaultOrt liegen
            Dim DefaultPPPath_PRG As String = DefaultPPPath & IO.Path.GetFileNameWithoutExtension(ProgrammVerzeichnis) & ".PRG"
            Dim DefaultPPPath_MiniRountines As String
            ' When the program already lies at its default path (compared case-insensitively), the
            ' permission check, the .PRG copy and the MiniRoutines copy are all skipped.
            If Not ProgrammVerzeichnis.ToUpper = DefaultPPPath_PRG.ToUpper Then

                Dim zugriffRGF As Engine.UserAccessRights = New Engine.UserAccessRights(DefaultPPPath_PRG)
                Dim permissionExist_RGF As Boolean = zugriffRGF.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, DefaultPPPath_PRG, "FileCopy")

                If permissionExist_RGF Then
                    FileCopy(ProgrammVerzeichnis, DefaultPPPath_PRG)

                    Dim file_MiniRountines As String = IO.Path.Combine(IO.Path.GetDirectoryName(ProgrammVerzeichnis), IO.Path.GetFileNameWithoutExtension(ProgrammVerzeichnis)) & ".MiniRoutines" & ".xml"
                    ' GetDirectoryName on a default path ending in a separator returns that folder
                    ' itself, e.g. "D:\PP\" gives "D:\PP", so the xml ends up as
                    ' "D:\PP\PART.MiniRoutines.xml" next to the copied program.
                    DefaultPPPath_MiniRountines = IO.Path.Combine(IO.Path.GetDirectoryName(DefaultPPPath), IO.Path.GetFileNameWithoutExtension(ProgrammVerzeichnis)) & ".MiniRoutines" & ".xml"

                    ' IO.File.Copy is called with overwrite set, so an older xml in the default
                    ' folder is replaced.
                    If IO.File.Exists(file_MiniRountines) Then IO.File.Copy(file_MiniRountines, DefaultPPPath_MiniRountines, True)
                Else
                    ' Application.Exit asks all forms to close; Exit Sub leaves
                    ' ProgrammVerzeichnis pointing at the original file.
                    Application.Exit()
                    Exit Sub
                End If
            End If

            'Kopiere den Ordner, falls alle Messmaschinen auf das selbe Netzlaufwerk zugreifen können
            If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "CAD")) Then
                ' Paths are upper-cased for the comparison and also for the copy, so the target
                ' CAD file is created with an upper-case name.
                If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "CAD") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "CAD") Then
                    FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "CAD"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "CAD"))
                End If
            End If

            ' Single and pallet runs copy cfg, val and ce_cfg only when their own transfer flag is
            ' set; the multiple run always copies only ce_cfg; any other run type copies none of
            ' these. Each file is copied only if it exists and differs from its target.
            Select Case APPSetting.Lauftyp
                Case "Einfachlauf"
                    If APPSetting.UebergebenImEinzelllauf Then
                        If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg")) Then
                            If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "cfg") Then
                                FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "cfg"))
                            End If
                        End If
                        If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val")) Then
                            If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "val") Then
                                FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "val"))
                            End If
                        End If

                        If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg")) Then
                            If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "ce_cfg") Then
                                FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "ce_cfg"))
                            End If
                        End If

                    End If
                Case "Mehrfachlauf"
                    If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg")) Then
                        If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "ce_cfg") Then
                            FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "ce_cfg"))
                        End If
                    End If

                Case "Palettenlauf"
                    If APPSetting.UebergebenImPalettenlauf Then
                        If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg")) Then
                            If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "cfg") Then
                                FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "cfg"), IO.Path.ChangeExtension(DefaultPPPath_PRG, "cfg"))
                            End If
                        End If
                        If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val")) Then
                            If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "val") Then
                                FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "val"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "val"))
                            End If
                        End If
                        If IO.File.Exists(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg")) Then
                            If Not IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg") = IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "ce_cfg") Then
                                FileCopy(IO.Path.ChangeExtension(ProgrammVerzeichnis.ToUpper, "ce_cfg"), IO.Path.ChangeExtension(DefaultPPPath_PRG.ToUpper, "ce_cfg"))
                            End If
                        End If
                    End If
            End Select

            ' The original path must be saved before ProgrammVerzeichnis is overwritten. Code that
            ' later reads ProgrammVerzeichnis works on the default-folder copy; when the program
            ' was already there, both variables hold the same path.
            ProgrammUhrsprung = ProgrammVerzeichnis
            ProgrammVerzeichnis = DefaultPPPath_PRG

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

#End Region

End Class
