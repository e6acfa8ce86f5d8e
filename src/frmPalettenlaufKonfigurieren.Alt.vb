' Lets the user edit a pallet-run configuration for the active part program. The configuration
' holds variable names, range names and an image path, and is stored beside the program as a .cfg
' file with [Variablen], [Bereiche] and [Bild] sections. On load, CfgDateiLesen reads an existing
' file into the shared arrays and PP_Bild, and EintraegeDarstellen copies them into the grid.
' Creating writes the grid back and re-reads it, while deleting removes the file and clears the
' shared state and the main form's tables. Another button inserts missing assignments for the grid
' entries into the part program.
Imports PCDLRN


Public Class frmPalettenlaufKonfigurieren

    ''' <summary>
    ''' Every way of closing this form, including the Close calls after creating the file and from
    ''' the close button, brings the main form back.
    ''' </summary>
    Private Sub frm_PalettenlaufKonfigurieren_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        frmHaupt.Show()
    End Sub
    Private Sub frm_PalettenlaufKonfigurieren_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' Columns are renamed before anything else, because EintraegeDarstellen and the save
            ' loops address cells by the names "Variablen" and "Bereiche".
            GridPalettenlaufKonfigurierenFormatieren()
            Dim strPalettenKonfigDateiname As String

            ' Drops the last four characters, which assumes a three-letter extension with its dot;
            ' for example "C:\Teile\teil.prg" gives "C:\Teile\teil.cfg".
            strPalettenKonfigDateiname = Strings.Left(PCD_Part.FullName, PCD_Part.FullName.Length - 4) & ".cfg"

            ' Without a configuration file the grid stays empty and no picture is loaded.
            If System.IO.File.Exists(strPalettenKonfigDateiname) Then
                CfgDateiLesen(strPalettenKonfigDateiname)   'Einstellungen aus dem File lesen
                EintraegeDarstellen()
                If IO.File.Exists(PP_Bild) Then       'Wenn Bilddatei existiert dann aufmahlen
                    pic_Teil.Image = Bitmap.FromFile(PP_Bild) 'Bild aufdrücken
                Else
                    pic_Teil.Image = Nothing         'Bild freigeben um Dateizugriff zu ermöglichen
                End If

            End If
            ' Places this form at the main form's position, but clamps a negative coordinate to 0
            ' so the form never starts off the left or top edge of the screen.
            If frmHaupt.Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = frmHaupt.Left
            End If
            If frmHaupt.Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = frmHaupt.Top
            End If
            Me.Text = Languege.PalettenlaufKonfigurieren(1) & "      " & frmHaupt.lbl_AusgewaehltesProgramm.Text

            but_DateiErstellen.Text = Languege.PalettenlaufKonfigurieren(4)
            but_DateiImportieren.Text = Languege.PalettenlaufKonfigurieren(5)
            but_DateiLoeschen.Text = Languege.PalettenlaufKonfigurieren(6)
            but_Schliessen.Text = Languege.PalettenlaufKonfigurieren(7)
            but_BildZuweisen.Text = Languege.PalettenlaufKonfigurieren(8)
            butVariablenInsProgramm.Text = Languege.PalettenlaufKonfigurieren(9)
            lblAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = Languege.PalettenlaufKonfigurieren(10)
            ' Shows the stored search range used by VariableExists; the LostFocus handler below
            ' validates and writes it back.
            tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren

            Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Splits the grid width evenly between the two columns, 20 pixels less each; a 400-pixel grid
    ''' gives two 180-pixel columns.
    ''' </summary>
    Sub GridPalettenlaufKonfigurierenFormatieren()
        Try
            With grt_ProgrammVariable
                .Columns(0).Name = "Variablen"
                .Columns(1).Name = "Bereiche"

                .Columns("Variablen").Width = 0.5 * grt_ProgrammVariable.Width - 20   'Spaltenbreite festlegen
                .Columns("Bereiche").Width = 0.5 * grt_ProgrammVariable.Width - 20   'Spaltenbreite festlegen

                .Columns("Variablen").HeaderText = Languege.PalettenlaufKonfigurieren(2)   'Tabellenkopf ändern
                .Columns("Bereiche").HeaderText = Languege.PalettenlaufKonfigurieren(3)   'Tabellenkopf ändern

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub but_DateiErstellen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_DateiErstellen.Click
        Try
            Me.UseWaitCursor = True
            ' Clears the shared run state first so nothing from an earlier configuration survives
            ' the file being rewritten.
            LaufvariablenPalettenlauf = New String(-1, -1) {}
            DefinierteAnzahlDerProgramme = 0
            Dim strPalettenKonfigDateiname, strVerzeichnis As String

            PCD_Part = PCD_App.ActivePartProgram                                      'Laufzeitvariable erstellen

            ' Without an active part program there is no file name to derive, so nothing is
            ' written.
            If IsNothing(PCD_Part) Then

            Else
                ' Takes everything before the extension text; for "C:\Teile\teil.prg" the split
                ' yields "C:\Teile\teil", which then gets ".cfg".
                strVerzeichnis = Split(PCD_Part.FullName, System.IO.Path.GetExtension(PCD_Part.FullName))(0)
                strPalettenKonfigDateiname = strVerzeichnis & ".cfg"
                Dim UAR As New Engine.UserAccessRights(strPalettenKonfigDateiname)
                ' The file is written only when the access-rights check for writing passes;
                ' otherwise the form stays open and nothing changes.
                If UAR.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, strPalettenKonfigDateiname, "FileWrite") Then
                    With grt_ProgrammVariable

                        FileOpen(1, strPalettenKonfigDateiname, OpenMode.Output)
                        PrintLine(1, "[Variablen]")
                        ' Stops one row before the end, leaving out the trailing empty row that
                        ' EintraegeDarstellen also allows for. Empty or unset cells are skipped
                        ' and names are saved in upper case.
                        For n = 0 To .RowCount - 2              'Spalten speichern
                            If Not .Rows(n).Cells("Variablen").Value = "" Then
                                PrintLine(1, .Rows(n).Cells("Variablen").Value.ToString.ToUpper)
                            End If
                        Next

                        PrintLine(1, "[Bereiche]")
                        For n = 0 To .RowCount - 2
                            If Not .Rows(n).Cells("Bereiche").Value = "" Then
                                PrintLine(1, .Rows(n).Cells("Bereiche").Value.ToString.ToUpper)
                            End If
                        Next

                        PrintLine(1, "[Bild]")
                        ' The picture path is written as chosen in but_BildZuweisen_Click; an
                        ' empty PP_Bild gives an empty line under [Bild].
                        PrintLine(1, PP_Bild)

                        FileClose(1)
                    End With
                    ' Reading the file just written makes the shared arrays match exactly what was
                    ' saved before the form closes.
                    CfgDateiLesen(strPalettenKonfigDateiname)   'Einstellungen aus dem File lesen
                    InfoDateiWurdeErzeugt()
                    Close()
                End If
            End If

            Me.UseWaitCursor = False
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub but_DateiImportieren_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_DateiImportieren.Click
        Try
            Dim strDateiName As String
            ' Reuses the main form's file dialog; an empty FileName after the dialog means it was
            ' cancelled.
            With frmHaupt.MessauftragEinrichten
                .InitialDirectory = PfadPalettenlaufStarten
                .Filter = Languege.SpeichernLadenMenu(2) & " (*.cfg)|*.cfg*|All files|*.*"
                .FileName = ""
                .Multiselect = False
            End With
            frmHaupt.MessauftragEinrichten.ShowDialog()
            strDateiName = frmHaupt.MessauftragEinrichten.FileName

            If Not strDateiName = "" Then
                ' Shrinks the grid to one blank row before loading, so no rows from the previous
                ' configuration remain when the imported one is shorter. Importing does not create
                ' the program's own .cfg file; that happens only through but_DateiErstellen.
                grt_ProgrammVariable.RowCount = 1
                grt_ProgrammVariable.Rows(0).Cells("Variablen").Value = ""    'Ganze Spalte lehren
                grt_ProgrammVariable.Rows(0).Cells("Bereiche").Value = ""    'Ganze Spalte lehren
                pic_Teil.Image = Nothing                                                      'Bild freigeben um Dateizugriff zu ermöglichen
                CfgDateiLesen(strDateiName)   'Einstellungen aus dem File lesen
                EintraegeDarstellen()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the shared arrays into the grid. Rows are sized to the longer array plus one spare
    ''' row, so with 3 variables and 5 ranges RowCount becomes 6 and rows 3 and 4 hold only a range.
    ''' </summary>
    Private Sub EintraegeDarstellen()
        Try
            Dim AnzahlVon As Integer

            If PalettenDeklarierteVariablen.Length > PalettenDeklarierteBereiche.Length Then
                AnzahlVon = PalettenDeklarierteVariablen.Length
            Else
                AnzahlVon = PalettenDeklarierteBereiche.Length
            End If

            ' With both arrays empty, the grid is left as it is.
            If Not AnzahlVon = 0 Then
                With grt_ProgrammVariable
                    .RowCount = AnzahlVon + 1
                    For n = 0 To AnzahlVon - 1
                        If n < PalettenDeklarierteVariablen.Length Then
                            .Rows(n).Cells("Variablen").Value = PalettenDeklarierteVariablen(n)
                        End If

                        If n < PalettenDeklarierteBereiche.Length Then
                            .Rows(n).Cells("Bereiche").Value = PalettenDeklarierteBereiche(n)
                        End If
                    Next
                End With
            End If

            ' If a path is set but the file is missing, the picture currently shown is kept rather
            ' than cleared.
            If Not PP_Bild = "" Then
                If IO.File.Exists(PP_Bild) Then
                    pic_Teil.Image = Bitmap.FromFile(PP_Bild)     'lese Bild
                End If
            Else
                pic_Teil.Image = Nothing                                                      'Bild freigeben um Dateizugriff zu ermöglichen
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub but_Schliessen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_Schliessen.Click
        Close()
    End Sub
    Private Sub but_DateiLoeschen_Click(sender As Object, e As EventArgs) Handles but_DateiLoeschen.Click
        Try
            Dim PalettenKonfigFile As String
            ' Derives the file name from the lower-cased full path cut at ".prg"; for example
            ' "C:\Teile\Teil.PRG" becomes "c:\teile\teil.cfg".
            PalettenKonfigFile = Split(PCD_Part.FullName.ToLower, ".prg")(0) & ".cfg"
            If IO.File.Exists(Split(PCD_Part.FullName.ToLower, ".prg")(0) & ".cfg") Then
                With frmHaupt
                    .grb_BereicheTabelle.Visible = False  'Bereiche unsichtbar machen da ungültig nach löschen der Konfigurationsdatei
                    .grb_VariablenTabelle.Visible = False 'Variablen unsichtbar machen da ungültig nach löschen der Konfigurationsdatei
                End With
                ' The main form's pallet tables are emptied and hidden because they were built
                ' from the configuration that is about to be removed.
                With frmHaupt.dgvMessauftragPalettenlaufBereiche 'Tabelle Bereiche alle Komponenten entfernen da nach Löschen des Programms verlassen
                    .RowCount = 0
                End With
                With frmHaupt.dgvMessauftragPalettenlaufVariablenShow 'Tabelle Variablen alle Komponenten entfernen da nach Löschen des Programms verlassen
                    .RowCount = 0
                End With
                With grt_ProgrammVariable
                    .RowCount = 1
                    .Rows(0).Cells("Variablen").Value = ""    'Ganze Spalte lehren
                    .Rows(0).Cells("Bereiche").Value = ""    'Ganze Spalte lehren
                End With
                pic_Teil.Image = Nothing                                                      'Bild freigeben um Dateizugriff zu ermöglichen
                frmHaupt.pic_Teil.Image = Nothing                                             'Bild freigeben um Dateizugriff zu ermöglichen
                ' Resets the shared arrays to zero length, the same empty state that
                ' EintraegeDarstellen treats as "nothing to show".
                ReDim PalettenDeklarierteBereiche(-1)
                ReDim PalettenDeklarierteVariablen(-1)
                LaufvariablenPalettenlauf = New String(-1, -1) {}
                Kill(PalettenKonfigFile)
            End If

            ' The deletion notice is shown even when no configuration file existed.
            InfoDateiWurdeGeloescht(Nothing)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    Private Sub but_BildZuweisen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles but_BildZuweisen.Click
        Try
            Dim strDateiname As String
            Dim dlgOpenFileDialog As New OpenFileDialog
            With frmHaupt.MessauftragEinrichten
                .InitialDirectory = PfadBildEinzelllauf
                .RestoreDirectory = True
                .Filter = "Picture files (*.jpg)|*.JPG|All files|*.*"
                .FileName = ""
                .Multiselect = False
            End With
            frmHaupt.MessauftragEinrichten.ShowDialog()
            strDateiname = frmHaupt.MessauftragEinrichten.FileName          'Datei öffnen

            ' A cancelled dialog also clears the picture path, so a file created afterwards stores
            ' an empty [Bild] entry.
            If Not strDateiname = "" Then
                PP_Bild = strDateiname
                pic_Teil.Image = Bitmap.FromFile(PP_Bild)
            Else
                PP_Bild = ""
                pic_Teil.Image = Nothing
                Exit Sub
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Rechecks the active part program on every mouse move over the form, refreshing the shared
    ''' PCD_Part. Creating and deleting are only possible while a program is open.
    ''' </summary>
    Private Sub frmPalettenlaufKonfigurieren_MouseMove(ByVal sender As Object,
    ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Try
            PCD_Part = PCD_App.ActivePartProgram
            Select Case (Not IsNothing(PCD_Part))
                Case True       'Wenn True hier Code ausführen
                    but_DateiErstellen.Enabled = True
                    but_DateiLoeschen.Enabled = True

                Case False       'Andernfalls Code abarbeiten
                    but_DateiErstellen.Enabled = False
                    but_DateiLoeschen.Enabled = False
            End Select
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Scans commands StartKommando through the search limit, inclusive. It returns True at the
    ''' first flow-control command whose left-hand side equals VarID exactly. Any exception is
    ''' logged and gives False, so the caller then inserts the assignment.
    ''' </summary>
    Private Function VariableExists(ByVal StartKommando As Integer, ByVal VarID As String) As Boolean
        Try
            Dim MyPart As PartProgram
            Dim MyCmds As Commands
            MyPart = PCD_App.ActivePartProgram
            MyCmds = MyPart.Commands

            ' A program shorter than the search range is searched to its last command; the
            ' stored range stays as it is for the next program.
            Dim Suchgrenze As Integer = APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren
            If MyCmds.Count < Suchgrenze Then
                Suchgrenze = MyCmds.Count
            End If

            Dim MyCmd As Command

            For nZ = StartKommando To Suchgrenze
                MyCmd = MyCmds.Item(nZ)
                If MyCmd.IsFlowControl = True Then
                    If VarID = MyCmd.FlowControlCommand.GetLeftSideOfExpression Then
                        MyCmd = Nothing
                        MyCmds = Nothing
                        MyPart = Nothing
                        Return True
                    End If
                End If
            Next

            MyCmd = Nothing
            MyCmds = Nothing
            MyPart = Nothing
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try

        Return False

    End Function
    ''' <summary>
    ''' Assignments are inserted after command 2, and each new command becomes the next insertion
    ''' point, so they appear in grid order. All variables come first, then all ranges, then CURRUN
    ''' and CURCOMMENT. For example, variables V1 and V2 and range B1 give V1 = "", V2 = "", B1 = 0,
    ''' CURRUN = "", CURCOMMENT = "".
    ''' </summary>
    Private Sub butVariablenInsProgramm_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butVariablenInsProgramm.Click
        Try
            Dim strCommand As String
            PCD_Part = PCD_App.ActivePartProgram
            If Not IsNothing(PCD_Part) Then
                PCD_Cmds = PCD_Part.Commands
                PCD_Cmd = PCD_Cmds.Item(2)
                PCD_Cmds.InsertionPointAfter(PCD_Cmd)

                strCommand = ""

                With grt_ProgrammVariable
                    For n = 0 To 1
                        For nR = 0 To .RowCount - 2
                            ' Empty cells and the trailing spare row are skipped, the latter by
                            ' the RowCount - 2 bound.
                            If Not .Rows(nR).Cells(n).Value = "" Then
                                ' The search begins at command 2, the same command the insertion
                                ' point starts after, so assignments added earlier in this loop
                                ' are found again and not duplicated.
                                If VariableExists(2, .Rows(nR).Cells(n).Value) = False Then
                                    PCD_Cmd = PCD_Cmds.Add(OBTYPE.ASSIGNMENT, True)
                                    strCommand = PCD_Cmd.PutText(.Rows(nR).Cells(n).Value, ENUM_FIELD_TYPES.DEST_EXPR, 0)
                                    Select Case n
                                        Case 0
                                            ' Variables start as an empty string, written as the
                                            ' literal "" in the program.
                                            strCommand = PCD_Cmd.PutText("""""", ENUM_FIELD_TYPES.SRC_EXPR, 0)
                                        Case 1
                                            ' Ranges start as the number 0.
                                            strCommand = PCD_Cmd.PutText(0, ENUM_FIELD_TYPES.SRC_EXPR, 0)
                                    End Select
                                    PCD_Cmds.InsertionPointAfter(PCD_Cmd)
                                End If
                            End If
                        Next
                    Next

                    If VariableExists(2, "CURRUN") = False Then
                        PCD_Cmd = PCD_Cmds.Add(OBTYPE.ASSIGNMENT, True)
                        strCommand = PCD_Cmd.PutText("CURRUN", ENUM_FIELD_TYPES.DEST_EXPR, 0)
                        strCommand = PCD_Cmd.PutText("""""", ENUM_FIELD_TYPES.SRC_EXPR, 0)
                        PCD_Cmds.InsertionPointAfter(PCD_Cmd)
                    End If

                    If VariableExists(2, "CURCOMMENT") = False Then
                        PCD_Cmd = PCD_Cmds.Add(OBTYPE.ASSIGNMENT, True)
                        strCommand = PCD_Cmd.PutText("CURCOMMENT", ENUM_FIELD_TYPES.DEST_EXPR, 0)
                        strCommand = PCD_Cmd.PutText("""""", ENUM_FIELD_TYPES.SRC_EXPR, 0)
                        PCD_Cmds.InsertionPointAfter(PCD_Cmd)
                    End If

                End With
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Keeps the search range at 10 or above. Non-numeric text such as "abc" and values below 10
    ''' such as "4" are replaced by 10 in both the box and the setting. Larger values are rounded by
    ''' CInt, so "25.6" becomes 26.
    ''' </summary>
    Private Sub tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden_LostFocus(sender As Object, e As EventArgs) Handles tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.LostFocus
        Dim B_Ok As Boolean = True
        Try
            Dim b_IsNumeric As Boolean
            b_IsNumeric = IsNumeric(tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text)
            If b_IsNumeric = False Then    'Wenn nicht numerisch
                tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = 10
                APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = 10
            ElseIf b_IsNumeric = B_Ok Then  'Prüfung ob numerisch
                Select Case CDbl(tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text) < 10
                    Case True   'Wenn True 
                        tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text = 10
                        APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = 10

                    Case False  'Sonst
                        APPSetting.AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren = CInt(tbxAnzahlDerZeilenDieNachVariablenDurchsuchtWerden.Text)
                End Select
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
