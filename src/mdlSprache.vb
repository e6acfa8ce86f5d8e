''' <summary>
''' Loads the user's chosen language and applies it to the program's user interface. SpracheLaden
''' copies the language DLL for Languege.curSprache into the shared settings folder as Temp.dll. It
''' then has ReadLanguageFile parse that file into the Languege string arrays, one array per
''' bracketed section. The three Uebersetzung routines then copy array entries by fixed index onto
''' controls of FrmHaupt and frmStartanzeige, so the entry order inside each section of the file
''' must match those indices. The three SpracheLizenz functions turn license fields into translated
''' texts through the shared cUeber field.
''' </summary>
Module mdlSprache

    ''' <summary>
    ''' Scratch result shared by SpracheLizenzVariante, SpracheLizenzArt and SpracheLizenzDauer;
    ''' each of them overwrites it and then returns it.
    ''' </summary>
    Private cUeber As String

    ''' <summary>
    ''' Runs the whole language switch in this order: refresh Temp.dll, parse it, translate the
    ''' forms, fill the message texts, set the shortcut tooltip, adapt the filter label and redraw.
    ''' Later steps rely on the arrays filled by ReadLanguageFile.
    ''' </summary>
    Sub SpracheLaden()

        Try
            ' The rights object is built for the Sprachen subfolder, while each permission check
            ' below also passes the settings root and the concrete target.
            Dim zugriff = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen & "Sprachen\")
            ' Temp.dll is always a copy of the DLL for the current language, so an existing copy
            ' is replaced rather than reused.
            If System.IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "Sprachen\Temp.dll") Then
                'Wenn die Datei Temp.dll existiert, wird versuch diese zu löschen
                Dim zugriffDelP As Boolean = zugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "Sprachen\Temp.dll", "FileDelete")
                ' The old copy is deleted only after the delete permission is confirmed; the 100
                ' ms pause gives the file system time between the delete and the new copy.
                If zugriffDelP = True Then
                    'Löschen der Languege file
                    Kill(APPSetting.FolderAlleUserEinstellungen & "Sprachen\Temp.dll")
                    'Pause
                    Threading.Thread.Sleep(100)
                    'Neu Kopieren
                    FileCopy(APPAdresse & "Sprachen\" & Languege.curSprache & ".dll", APPSetting.FolderAlleUserEinstellungen & "Sprachen\Temp.dll")
                Else
                    ' Without delete permission, shutdown of the application is requested instead
                    ' of replacing the file.
                    Application.Exit()
                End If
            Else
                ' Same flow for a first run with no Temp.dll yet, but checked against the copy
                ' permission on the folder.
                Dim zugriffCpyP As Boolean = False
                'Wenn die Datei Temp.dll nicht exestiert, wird versuch diese Datei zu kopieren
                zugriffCpyP = zugriff.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "Sprachen\", "FileCopy")
                If zugriffCpyP = True Then
                    'Sprachdatei kopieren
                    FileCopy(APPAdresse & "Sprachen\" & Languege.curSprache & ".dll", APPSetting.FolderAlleUserEinstellungen & "Sprachen\Temp.dll")
                Else
                    Application.Exit()
                End If
            End If

            ' Second pause so the freshly copied file is in place before it is tested and read.
            Threading.Thread.Sleep(100)

            ' Builds the same Temp.dll path that both branches above wrote to.
            Dim fileName As String = System.IO.Path.Combine(APPSetting.FolderAlleUserEinstellungen, "Sprachen", "Temp.dll")

            ' If no copy exists, nothing is parsed or translated, and the Languege arrays keep
            ' whatever an earlier load left in them.
            If System.IO.File.Exists(fileName) Then
                'Einlesen der Sprachdatei
                ReadLanguageFile(fileName)
                'Die Texte der Oberfläche werden übersetzt
                UebersetzungHauptmaskeLaden()
                ' Order matters: these routines read Languege arrays by index, so they must run
                ' after ReadLanguageFile has filled them.
                UebersetzungRegistriekartenLaden()
                UebersetzungStartanzeigeLaden()
                'Aufruf des Submodules zum füllen der Fehlermeldungen
                TextInformationen()
            End If

            'Kommentar des Statusleiste anpassen
            'Eintrag Warten auf Messaufträge schreiben
            FrmHaupt.StatusText.Text = WartenAufMessauftrag

            '------------------------------------------------------------------------------------------------------------------------------
            'Laden länderspezifischen Tastenkombinationen und Tabulatoren für das schließen eines Message für OK oder Yes
            'Der Tastenkombinationsname kann unter German auch Button ohne Zusatzeintrag sein

            Select Case Languege.curSprache.ToUpper ' groß geschrieben wegen anpassung an X.ToUpper
                ' The comparison is on the upper-cased name, so "Deutsch" and "deutsch" both
                ' become "DEUTSCH" and get the German key label STRG+Q. Every other language gets
                ' CTRL+Q.
                Case "DEUTSCH"
                    ' Registerkarten(16) is the same start text used as tooltip of
                    ' but_MessungStarten; too short a Registerkarten section throws here and skips
                    ' the rest of the method.
                    FrmHaupt.butStartPalletRun.ToolTipText = Languege.Registerkarten(16) & "   STRG+Q"
                Case Else
                    FrmHaupt.butStartPalletRun.ToolTipText = Languege.Registerkarten(16) & "   CTRL+Q"

            End Select

            '-----------------------------------------------------------------------------------------------------------------------------

            'aufruf Filternamen in der Tab PPAuswahl anpassen
            SingleFilter(FrmHaupt.lbl_PPFilterRegister)

            'Aufruf Neuschreiben der Oberfläche
            FrmHaupt.Refresh()

            ' Frame 0 of a new StackTrace is the current method, so the log line names
            ' SpracheLaden together with tag {44}.
            If DebugMode = True Then WriteLogFile("{44} " & (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name & ": SpracheLaden = done")

        Catch ex As Exception
            ' Any failure in the steps above ends up here, so later steps such as the filter
            ' update and the refresh are skipped.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Parses an INI-like text file: a line holding both brackets starts a section, and every other
    ''' line is appended to the array of the current section. Entry n of a section therefore lands
    ''' at index n, starting at 1.
    ''' </summary>
    Private Sub ReadLanguageFile(LangFile As String)
        Try
            ' Holds the current line being examined.
            Dim tempString As String = ""
            ' Holds the active section header; it starts empty, so lines before the first header
            ' match no case and are dropped.
            Dim tempGroup As String = ""

            'Arrays zurücksetzen
            With Languege
                ' Each array is reset to a single slot at index 0 that is never filled. This makes
                ' the first entry of a section land at index 1, which the callers rely on
                ' (Menu(1), Registerkarten(1), ...).
                ReDim .Menu(0)
                ReDim .ListeDerProzesseEinrichten(0)
                ReDim .Registerkarten(0)
                ReDim .BarCode(0)
                ReDim .PPAbbruch(0)
                ReDim .Bildanzeige(0)
                ReDim .Einstellungen(0)
                ReDim .InfoUeber(0)
                ReDim .Lizenz(0)
                ReDim .LicenseRequest(0)
                ReDim .Passwort(0)
                ReDim .SpeichernMarkiert(0)
                ReDim .Startanzeige(0)
                ReDim .KommentareFuerMSGBOX(0)
                ReDim .SpeichernLadenMenu(0)
                ReDim .PalettenlaufKonfigurieren(0)
                ReDim .PalettenlaufWerteDerVariablen(0)
                ReDim .Spaltenauswahl(0)
                ReDim .AnzeigeWarten(0)
            End With

            'Sprachdatei lesen
            Dim ObjFiles As New Engine.Files
            ' The whole file is read as UTF-8 in one string; both the settings folder and the full
            ' file path are passed.
            Dim allLines As String = ObjFiles.ReadUTF8File(APPSetting.FolderAlleUserEinstellungen, LangFile)
            Dim line() As String = New String(Split(allLines, vbCrLf).Length - 1) {} 'Zeilen mit CRLF als Trennung zuweisen

            'text zeilenweise aufsplitten
            line = Split(allLines, vbCrLf)
            ' Lines are split on CRLF only. Every element, including empty ones such as a blank
            ' line or the empty piece after a final CRLF, is processed.
            For i = 0 To line.Count - 1 Step +1
                tempString = line(i) 'Zeile einlesen
                tempString.Replace(vbCrLf, "") 'Zeilenumbruch entfernen

                'Nun prüfen ob eine Gruppenüberschrift erkannt wurde
                If (tempString.Contains("[") AndAlso tempString.Contains("]")) = True Then
                    ' Only leading and trailing colons are stripped, so "[Menu]:" becomes
                    ' "[Menu]". Spaces are kept, and "[Menu] " would match no case, which drops
                    ' that whole section. Any text line containing both "[" and "]" is taken as a
                    ' header too.
                    tempGroup = tempString.Trim(":"c) 'Überschriften namen am ':' einlesen und übergehen

                Else
                    'Array belegug über Select Case
                    Select Case tempGroup
                        ' Headers must match exactly, including case; an unknown header makes all
                        ' its lines fall through and be ignored until the next known header.
                        Case "[Menu]"
                            ' Each line grows its array by one and stores the text in the new last
                            ' slot. Blank lines count as entries and shift all later indices.
                            ' Example: "[Menu]", "Datei", "", "Liste" gives Menu(1)="Datei",
                            ' Menu(2)="", Menu(3)="Liste". A repeated header keeps appending to
                            ' the same array.
                            ReDim Preserve Languege.Menu(UBound(Languege.Menu) + 1)
                            Languege.Menu(UBound(Languege.Menu)) = tempString
                        Case "[ListeDerProzesseEinrichten]"
                            ReDim Preserve Languege.ListeDerProzesseEinrichten(UBound(Languege.ListeDerProzesseEinrichten) + 1)
                            Languege.ListeDerProzesseEinrichten(UBound(Languege.ListeDerProzesseEinrichten)) = tempString
                        Case "[Registerkarten]"
                            ReDim Preserve Languege.Registerkarten(UBound(Languege.Registerkarten) + 1)
                            Languege.Registerkarten(UBound(Languege.Registerkarten)) = tempString
                        Case "[BarCode]"
                            ReDim Preserve Languege.BarCode(UBound(Languege.BarCode) + 1)
                            Languege.BarCode(UBound(Languege.BarCode)) = tempString
                        Case "[PPAbbruch]"
                            ReDim Preserve Languege.PPAbbruch(UBound(Languege.PPAbbruch) + 1)
                            Languege.PPAbbruch(UBound(Languege.PPAbbruch)) = tempString
                        Case "[Bildanzeige]"
                            ReDim Preserve Languege.Bildanzeige(UBound(Languege.Bildanzeige) + 1)
                            Languege.Bildanzeige(UBound(Languege.Bildanzeige)) = tempString
                        Case "[Einstellungen]"
                            ReDim Preserve Languege.Einstellungen(UBound(Languege.Einstellungen) + 1)
                            Languege.Einstellungen(UBound(Languege.Einstellungen)) = tempString
                        Case "[InfoUeber]"
                            ReDim Preserve Languege.InfoUeber(UBound(Languege.InfoUeber) + 1)
                            Languege.InfoUeber(UBound(Languege.InfoUeber)) = tempString
                        Case "[Lizenz]"
                            ReDim Preserve Languege.Lizenz(UBound(Languege.Lizenz) + 1)
                            Languege.Lizenz(UBound(Languege.Lizenz)) = tempString
                        Case "[LicenseRequest]"
                            ReDim Preserve Languege.LicenseRequest(UBound(Languege.LicenseRequest) + 1)
                            Languege.LicenseRequest(UBound(Languege.LicenseRequest)) = tempString
                        Case "[Passwort]"
                            ReDim Preserve Languege.Passwort(UBound(Languege.Passwort) + 1)
                            Languege.Passwort(UBound(Languege.Passwort)) = tempString
                        Case "[SpeichernMarkiert]"
                            ReDim Preserve Languege.SpeichernMarkiert(UBound(Languege.SpeichernMarkiert) + 1)
                            Languege.SpeichernMarkiert(UBound(Languege.SpeichernMarkiert)) = tempString
                        Case "[Startanzeige]"
                            ReDim Preserve Languege.Startanzeige(UBound(Languege.Startanzeige) + 1)
                            Languege.Startanzeige(UBound(Languege.Startanzeige)) = tempString
                        Case "[KommentareFuerMSGBOX]"
                            ReDim Preserve Languege.KommentareFuerMSGBOX(UBound(Languege.KommentareFuerMSGBOX) + 1)
                            Languege.KommentareFuerMSGBOX(UBound(Languege.KommentareFuerMSGBOX)) = tempString
                        Case "[SpeichernLadenMenu]"
                            ReDim Preserve Languege.SpeichernLadenMenu(UBound(Languege.SpeichernLadenMenu) + 1)
                            Languege.SpeichernLadenMenu(UBound(Languege.SpeichernLadenMenu)) = tempString
                        Case "[PalettenlaufKonfigurieren]"
                            ReDim Preserve Languege.PalettenlaufKonfigurieren(UBound(Languege.PalettenlaufKonfigurieren) + 1)
                            Languege.PalettenlaufKonfigurieren(UBound(Languege.PalettenlaufKonfigurieren)) = tempString
                        Case "[PalettenlaufWerteDerVariablen]"
                            ReDim Preserve Languege.PalettenlaufWerteDerVariablen(UBound(Languege.PalettenlaufWerteDerVariablen) + 1)
                            Languege.PalettenlaufWerteDerVariablen(UBound(Languege.PalettenlaufWerteDerVariablen)) = tempString
                        Case "[Spaltenauswahl]"
                            ReDim Preserve Languege.Spaltenauswahl(UBound(Languege.Spaltenauswahl) + 1)
                            Languege.Spaltenauswahl(UBound(Languege.Spaltenauswahl)) = tempString
                        Case "[AnzeigeWarten]"
                            ReDim Preserve Languege.AnzeigeWarten(UBound(Languege.AnzeigeWarten) + 1)
                            Languege.AnzeigeWarten(UBound(Languege.AnzeigeWarten)) = tempString
                    End Select
                End If
            Next i

        Catch ex As Exception
            ' A read or parse failure leaves the arrays partly filled; the translation routines
            ' may then fail on missing indices.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the Menu texts onto the main form's menus and group boxes, then marks the active
    ''' language in the language menu.
    ''' </summary>
    Private Sub UebersetzungHauptmaskeLaden()
        Try
            'aufruf der Controle umbenennung

            With FrmHaupt

                ' Indices are positions within the [Menu] section, not in menu order; the highest
                ' used here is 47, so a shorter section throws and the remaining captions,
                ' including the language checkmarks, stay untranslated.
                .DateiMenu.Text = Languege.Menu(1) 'Datei
                .ListeMenu.Text = Languege.Menu(3)
                .MessauftragMenu.Text = Languege.Menu(14)
                .InfoMenu.Text = Languege.Menu(18)
                .ExtrasMenu.Text = Languege.Menu(15)
                .ProgrammStartenMenu.Text = Languege.Menu(2)
                .BeendenMenu.Text = Languege.Menu(4)
                .NeuMenue.Text = Languege.Menu(5)
                .StartargumentlisteEinrichtenMenu.Text = Languege.Menu(28)
                .ListeSpeichernMenu.Text = Languege.Menu(6)
                .ListeLadenMenu.Text = Languege.Menu(7)
                .ImportMenu.Text = Languege.Menu(8)
                .OeffnenMenu.Text = Languege.Menu(9)
                .SpeichernMenu.Text = Languege.Menu(10)
                .NeuMenu.Text = Languege.Menu(11)
                .ImportierenMenu.Text = Languege.Menu(12)
                .ProgrammeAusOrdnerMenu.Text = Languege.Menu(13)
                .EinstellungenMenu.Text = Languege.Menu(16)
                .SicherheitMenu.Text = Languege.Menu(17)
                .LizenzinfoMenu.Text = Languege.Menu(19)
                .InfoUeberMenu.Text = Languege.Menu(20)
                .ProgrammSchließenMenu.Text = Languege.Menu(21)
                ' The language menu caption comes from the [SpeichernLadenMenu] section, entry 4,
                ' not from [Menu].
                .SpracheMenu.Text = Languege.SpeichernLadenMenu(4)
                .ProgrammSperrenEndsperrenMenu.Text = Languege.Menu(22)
                .KonfigurierenMenu.Text = Languege.Menu(23)
                .grb_PalettenLaufParameter.Text = Languege.Menu(35)
                .grb_StartOffsets.Text = Languege.Menu(36)
                .lbl_ListeDerExtAusrichtungen.Text = Languege.Menu(37)
                .MnuManual.Text = Languege.Menu(47)

                '------------------------------------------------------
                'Menu Sprachen Leerungen (Check) Umbennungen
                .MenuEnglisch.Checked = False
                ' All six checkmarks are cleared first, so after the Select at most one language
                ' item is checked.
                .MenuDeutsch.Checked = False
                .MenuPolnisch.Checked = False
                .MenuNiederlaendisch.Checked = False
                .MenuFranzoesisch.Checked = False
                .MenuSpanisch.Checked = False
                'Aurusfen der sprachdatei aus SpracheArry(0) um die Umbenennung durchzu führen
                Select Case Languege.curSprache
                    Case "Englisch"
                        .MenuEnglisch.Checked = True
                        .MenuEnglisch.Text = "English"
                        .MenuDeutsch.Text = "German (Deutsch)"
                        .MenuPolnisch.Text = "Polish (Polski)"
                        .MenuNiederlaendisch.Text = "Dutch (Nederlands)"
                        .MenuFranzoesisch.Text = "French (Français)"
                        .MenuSpanisch.Text = "Spanish (Español)"
                    Case "Deutsch"
                        .MenuDeutsch.Checked = True
                        .MenuDeutsch.Text = "Deutsch"
                        .MenuEnglisch.Text = "Englisch (English)"
                        .MenuPolnisch.Text = "Polnisch (Polski)"
                        .MenuNiederlaendisch.Text = "Niederländisch (Nederlands)"
                        .MenuFranzoesisch.Text = "Französisch (Français)"
                        .MenuSpanisch.Text = "Spanisch (Español)"
                    Case "Polnisch"
                        .MenuPolnisch.Checked = True
                        .MenuPolnisch.Text = "Polski"
                        .MenuDeutsch.Text = "Niemiecki (Deutsch)"
                        .MenuEnglisch.Text = "Angielski (Englisch)"
                        .MenuNiederlaendisch.Text = "Holenderski (Nederlands)"
                        .MenuFranzoesisch.Text = "Francuski (Français)"
                        .MenuSpanisch.Text = "Hiszpański (Español)"
                    Case "Niederlaendisch"
                        .MenuNiederlaendisch.Checked = True
                        .MenuNiederlaendisch.Text = "Nederlands"
                        .MenuDeutsch.Text = "Duits (Deutsch)"
                        .MenuEnglisch.Text = "Engels (Englisch)"
                        .MenuPolnisch.Text = "Pools (Polski)"
                        .MenuFranzoesisch.Text = "Frans (Français)"
                        .MenuSpanisch.Text = "Spaans (Español)"
                    Case "Franzoesisch"
                        .MenuFranzoesisch.Checked = True
                        .MenuFranzoesisch.Text = "Français"
                        .MenuNiederlaendisch.Text = "Néerlandais (Nederlands)"
                        .MenuDeutsch.Text = "Allemand (Deutsch)"
                        .MenuEnglisch.Text = "Anglais (Englisch)"
                        .MenuPolnisch.Text = "Polonais (Polski)"
                        .MenuSpanisch.Text = "Espagnol (Español)"
                    Case "Spanisch"
                        .MenuSpanisch.Checked = True
                        .MenuSpanisch.Text = "Español"
                        .MenuFranzoesisch.Text = "Francés (Français)"
                        .MenuNiederlaendisch.Text = "Holandés (Nederlands)"
                        .MenuDeutsch.Text = "Alemán (Deutsch)"
                        .MenuEnglisch.Text = "Inglés (Englisch)"
                        .MenuPolnisch.Text = "Polaco (Polski)"
                End Select

                '------------------------------------------------------

            End With
            ' Logs completion with tag {42}; it is only reached when every assignment above
            ' succeeded.
            If DebugMode = True Then WriteLogFile("{42} " & (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name & ": FirstFormTranslated = done")

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Translates tab captions, grid column headers, labels and tooltips of the main form from the
    ''' [Registerkarten] section. A few captions come from [Menu].
    ''' </summary>
    Private Sub UebersetzungRegistriekartenLaden()
        Try
            With FrmHaupt

                ' Entries up to index 54 are read, so the [Registerkarten] section needs at least
                ' 54 lines after its header.
                .EinzelllaufRegister.Text = Languege.Registerkarten(1)
                .MehrfacheLaufRegister.Text = Languege.Registerkarten(2)
                .PalettenLaufRegister.Text = Languege.Registerkarten(17)
                .RemotePanelRegister.Text = Languege.Registerkarten(38)

                .lbl_PPFilterRegister.Text = Languege.Registerkarten(3)

                ' Columns are looked up by their design-time names, so renaming a grid column
                ' requires changing the name here too.
                .dgvMessauftragEinzell.Columns.Item("Nummer_Einzell").HeaderText = Languege.Registerkarten(4)
                .dgvMessauftragEinzell.Columns.Item("Grafik_Einzell").HeaderText = Languege.Registerkarten(5)
                .dgvMessauftragEinzell.Columns.Item("Programm_Einzell").HeaderText = Languege.Registerkarten(6)
                .dgvMessauftragEinzell.Columns.Item("Pfad_Einzell").HeaderText = Languege.Registerkarten(7)
                .dgvMessauftragEinzell.Columns.Item("Barcode_Einzell").HeaderText = Languege.Registerkarten(8)
                .dgvMessauftragEinzell.Columns.Item("BildPfad_Einzell").HeaderText = Languege.Registerkarten(9)

                .dgvMessauftragMehrfachlauf.Columns.Item("Nummer_Mehrfach").HeaderText = Languege.Registerkarten(11)
                .dgvMessauftragMehrfachlauf.Columns.Item("Programm_Mehrfach").HeaderText = Languege.Registerkarten(12)
                .dgvMessauftragMehrfachlauf.Columns.Item("Pfad_Mehrfach").HeaderText = Languege.Registerkarten(13)
                .dgvMessauftragMehrfachlauf.Columns.Item("Freigabe_Mehrfach").HeaderText = Languege.Registerkarten(14)
                .dgvMessauftragMehrfachlauf.Columns.Item("Kommentar_Mehrfach").HeaderText = Languege.Registerkarten(30)

                .dgvMessauftragListen.Columns.Item("Nummer_Liste").HeaderText = Languege.Registerkarten(31)
                .dgvMessauftragListen.Columns.Item("Grafik_Liste").HeaderText = Languege.Registerkarten(32)
                .dgvMessauftragListen.Columns.Item("Liste_Liste").HeaderText = Languege.Registerkarten(33)
                .dgvMessauftragListen.Columns.Item("Pfad_Liste").HeaderText = Languege.Registerkarten(34)

                ' The palette-run list grid reuses the headers of the list grid (31, 32, 34) and
                ' the program header (6) of the single-run grid.
                .dgvMessauftragListenPalettenlauf.Columns.Item("Nummer_Liste").HeaderText = Languege.Registerkarten(31)
                .dgvMessauftragListenPalettenlauf.Columns.Item("Grafik_Liste").HeaderText = Languege.Registerkarten(32)
                .dgvMessauftragListenPalettenlauf.Columns.Item("Programm_Liste").HeaderText = Languege.Registerkarten(6)
                .dgvMessauftragListenPalettenlauf.Columns.Item("Pfad_Liste").HeaderText = Languege.Registerkarten(34)

                .rbt_AnsichtListe.Text = Languege.Registerkarten(35)
                .rbt_AnsichtListen.Text = Languege.Registerkarten(36)
                .grp_Anzeigemodus.Text = Languege.Registerkarten(37)
                ' Entry 37 serves as caption for both display mode group boxes.
                .grpAnzeigemodusPalettenlauf.Text = Languege.Registerkarten(37)

                ' These two radio buttons take their text from [Menu] entries 40 and 41, not from
                ' [Registerkarten].
                .rbtAnsichtProgrammeinstellungen.Text = Languege.Menu(40)
                .rbtAuflistungPalettenlauf.Text = Languege.Menu(41)

                .Lbl_SpannplatzRichtungBeschriftung.Text = Languege.Registerkarten(18)
                .Lbl_ReihenRichtungBeschriftung.Text = Languege.Registerkarten(19)
                .Lbl_Anzahl.Text = Languege.Registerkarten(20)
                .Lbl_Offset.Text = Languege.Registerkarten(21)

                .lbl_PPBeschriftung.Text = Languege.Registerkarten(22)
                .Lbl_AktuellerLauf.Text = Languege.Registerkarten(23)
                .Lbl_AnzahlDerTeile.Text = Languege.Registerkarten(26)
                .cbx_ProgrammAmEndeSchliessen.Text = Languege.Registerkarten(27)
                .cbx_VariableCurRunImPPAktuallisieren.Text = Languege.Registerkarten(28)
                .cbx_KommentarVariableAktuallisieren.Text = Languege.Registerkarten(29)

                .LblTimeRemaining.Text = Languege.Registerkarten(52)
                .LblCurrentPlace.Text = Languege.Registerkarten(53)

                ' Entry 16, the start tooltip, is also used by SpracheLaden for the
                ' butStartPalletRun tooltip.
                .ToolTip.SetToolTip(.but_PPHinzu, Languege.Registerkarten(15))
                .ToolTip.SetToolTip(.but_MessungStarten, Languege.Registerkarten(16))
                .ToolTip.SetToolTip(.but_Palettenprogramm_Auswahl, Languege.Registerkarten(24))
                .ToolTip.SetToolTip(.but_Palettenprogramm_Start, Languege.Registerkarten(25))

                ' Entries 39 to 42 appear twice: once as label text here and again as tooltips of
                ' the matching buttons below.
                .LblEraseHit.Text = Languege.Registerkarten(42)
                .LblContinue.Text = Languege.Registerkarten(40)
                .LblStop.Text = Languege.Registerkarten(41)
                .LblCancel.Text = Languege.Registerkarten(39)
                .LblPause.Text = Languege.Registerkarten(54)

                .BtDeselectAllPlaces.Text = Languege.Registerkarten(48)
                .ToolTip.SetToolTip(.BtDeselectAllPlaces, Languege.Registerkarten(49))

                .BtSelectAllPlaces.Text = Languege.Registerkarten(50)
                .ToolTip.SetToolTip(.BtSelectAllPlaces, Languege.Registerkarten(51))

                .ToolTip.SetToolTip(.butEraseHit, Languege.Registerkarten(42))
                .ToolTip.SetToolTip(.butContinue, Languege.Registerkarten(40))
                .ToolTip.SetToolTip(.butStop, Languege.Registerkarten(41))
                .ToolTip.SetToolTip(.butCancel, Languege.Registerkarten(39))

                ' ChkAllPlaces shares tooltip 49 with BtDeselectAllPlaces.
                .ToolTip.SetToolTip(.ChkAllPlaces, Languege.Registerkarten(49))

            End With
            ' Logs completion with tag {43}.
            If DebugMode = True Then WriteLogFile("{43} " & (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name & ": TabsTranslated = done")

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Translates the start screen from [Startanzeige] entries 1 and 2 and [InfoUeber] entries 5 to
    ''' 12. Unlike the other routines, it writes no debug log entry.
    ''' </summary>
    Private Sub UebersetzungStartanzeigeLaden()
        Try
            With frmStartanzeige

                .grp_Lizenzinformationen.Text = Languege.Startanzeige(1)
                .grp_Allgemein.Text = Languege.Startanzeige(2)

                ' Label numbers do not follow the entry order (Label5 gets entry 6, Label2 gets
                ' entry 7), so the mapping must be kept as written.
                .Label1.Text = Languege.InfoUeber(5)
                .Label5.Text = Languege.InfoUeber(6)
                .Label2.Text = Languege.InfoUeber(7)
                .Label3.Text = Languege.InfoUeber(8)
                .Label4.Text = Languege.InfoUeber(9)
                .Label7.Text = Languege.InfoUeber(10)
                .Label8.Text = Languege.InfoUeber(11)
                .Label10.Text = Languege.InfoUeber(12)

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the translated license variant for LicenseValid.Volume.
    ''' </summary>
    Function SpracheLizenzVariante() As String
        Try
            ' Volume 1, 2 or 3 maps to InfoUeber 13, 14 or 15. For any other value nothing is
            ' assigned, and cUeber still holds what the last of the three license functions
            ' stored, or Nothing before any call.
            Select Case LicenseValid.Volume
                Case 1
                    cUeber = Languege.InfoUeber(13)
                Case 2
                    cUeber = Languege.InfoUeber(14)
                Case 3
                    cUeber = Languege.InfoUeber(15)
            End Select

            ' Too short an [InfoUeber] section throws here, and the function returns an empty
            ' string from the Catch.
            Return cUeber

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the translated license type for LicenseValid.Type and logs it with tag {56} in debug
    ''' mode.
    ''' </summary>
    Function SpracheLizenzArt() As String
        Try
            Select Case LicenseValid.Type
                Case 1
                    cUeber = Languege.InfoUeber(16)
                Case 2
                    cUeber = Languege.InfoUeber(17)
                Case 3
                    ' The mapping is not contiguous: type 3 uses entry 26, while types 1 and 2 use
                    ' 16 and 17.
                    cUeber = Languege.InfoUeber(26)
            End Select

            ' Logs the chosen text, which after an unmatched type is the value left by an earlier
            ' call.
            If mdlGlobaleVariablen.DebugMode = True Then WriteLogFile("{56} " & (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name & ": LicType = " & cUeber)

            Return cUeber

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns the license duration text, logging it with tag {55} in debug mode.
    ''' </summary>
    Function SpracheLizenzDauer() As String
        Try
            ' The check ignores case, so "Unbegrenzt" or "UNBEGRENZT" is replaced by the
            ' translated InfoUeber(18).
            If LicenseValid.ExpiryDate.ToLower = "unbegrenzt" Then
                cUeber = Languege.InfoUeber(18)
            Else
                ' Any other expiry value is passed through untranslated, exactly as stored in the
                ' license.
                cUeber = LicenseValid.ExpiryDate
            End If

            If mdlGlobaleVariablen.DebugMode = True Then WriteLogFile("{55} " & (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name & ": LicDuration = " & cUeber)

            Return cUeber

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
            ' Also reached when ExpiryDate is Nothing, because the ToLower call then throws.
            Return ""
        End Try
    End Function

End Module
