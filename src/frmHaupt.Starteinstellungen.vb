' Prepares the main form at startup while keeping it hidden. It picks a folder for converter info
' and clears leftover run files, lays out and colours the grids, then attaches to a running
' PCDLRN.Application COM object, closing the form if it cannot. The language is read from a
' Language.dat whose folder depends on that object's major version, strings are loaded, and the
' license is checked, ending the process when invalid. It then restores checkbox, tab and timing
' settings, applies command-line list selections through CmdsList.set, moves list files from the
' program folder into the all-users folder and checks an expiry date in info.txt.
Imports System.IO
Imports System.Globalization
Imports System.ComponentModel
Imports System.Reflection

Partial Public Class frmHaupt
    Inherits Form

#Region "Start"

    ''' <summary>
    ''' The order of steps matters. PCD.App must exist before its version and registry values are
    ''' read. curSprache must be set before SpracheLaden. SpracheLaden must run before the Languege
    ''' texts are copied into the license dialog. The three .copy backups must be taken before
    ''' command-line handling overwrites the .ini files.
    ''' </summary>
    Public Sub StarteinstellungenHauptForm()
        Try
            ' Minimizing, hiding and the off-screen position below keep the form out of sight
            ' while the rest of the startup runs.
            Me.WindowState = FormWindowState.Minimized
            PP_Bild = ""
            APP_WirdGeschlossen = False
            WKSFuerPalettenVersatz = ""
            WKSFileFuerPalettenVersatz = ""
            ' When no "Version" value is stored, the default Nothing comes back.
            Dim Versionsspeicher As String = GetSetting("PCDMIS_Ergebnis_Konverter", "\Startup\", "Version", Nothing)

            ' In Visual Basic a String compared with Nothing is also True for "". So a stored
            ' empty version selects the program folder, just like a missing one.
            If Versionsspeicher = Nothing Then
                APPSetting.FolderForErgebnisKonverterInfos = APPAdresse & "files\"
            Else
                APPSetting.FolderForErgebnisKonverterInfos = APPSetting.FolderAlleUserEinstellungen & "files\"
            End If


            ' A missing folder is created. An existing one only loses LastRunFile.dat, so every
            ' start begins without that file.
            If Directory.Exists(APPSetting.FolderForErgebnisKonverterInfos) = False Then
                MkDir(APPSetting.FolderForErgebnisKonverterInfos)
            Else
                If Directory.Exists(APPSetting.FolderForErgebnisKonverterInfos) = True Then
                    If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat") Then
                        Kill(APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat")
                    End If
                End If
            End If

            ' ForTestReleasedList.ini is removed on every start if present.
            If File.Exists(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini") Then
                Kill(APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
            End If

            Me.Hide()
            ' 5000/5000 places the hidden form far outside the usual screen area until it is shown
            ' later.
            Me.Left = 5000
            Me.Top = 5000

            Me.Width = APPSetting.APP_Width
            Me.Height = APPSetting.APP_Height


            ' The Bereiche grid height is captured before any of the layout changes below.
            HoeheGridPalettenLauf = dgvMessauftragPalettenlaufBereiche.Height

            dgvMessauftragMehrfachlauf.DefaultCellStyle.ForeColor = APPSetting.FarbeMessen


            ' The grids are formatted before their positions and widths are changed further down.
            GridMessauftragEinzellFormatierung()


            GridMessauftragFormatierung()
            GridMessauftragListeFormatierung()
            PalettenlaufProgrammeListeFormatierung()

            ' Left1 and Top1 are written back unchanged. Only the width is derived. Example:
            ' Mehrfachlauf at Left 300 with Width 400, and Listen at Left 20, gives Width1 = 300 +
            ' 400 - 20 = 680. Both grids then cover 20 to 700 at the same Left.
            Dim Left1, Top1, Width1 As Integer

            Left1 = dgvMessauftragListen.Left
            Top1 = dgvMessauftragListen.Top

            dgvMessauftragListen.Left = Left1
            dgvMessauftragListen.Top = Top1

            Width1 = dgvMessauftragMehrfachlauf.Left + dgvMessauftragMehrfachlauf.Width - Left1

            dgvMessauftragListen.Width = Width1
            dgvMessauftragMehrfachlauf.Width = Width1
            dgvMessauftragMehrfachlauf.Left = dgvMessauftragListen.Left

            ' The pallet start and selection buttons are stacked exactly on the positions of the
            ' normal start and add buttons.
            but_Palettenprogramm_Start.Left = but_MessungStarten.Left
            but_Palettenprogramm_Start.Top = but_MessungStarten.Top

            but_Palettenprogramm_Auswahl.Left = but_PPHinzu.Left
            but_Palettenprogramm_Auswahl.Top = but_PPHinzu.Top

            ' Negative coordinates move the two barcode textboxes and the pallet list grid outside
            ' the visible client area, while they remain on the form as controls.
            tbxBarkodeProgrammListePalettenlauf.Left = -100
            tbxBarkodeProgrammListePalettenlauf.Top = -100
            tbxBarkodeListenListe.Left = -100
            tbxBarkodeListenListe.Top = -100
            dgvMessauftragListenPalettenlauf.Left = -100
            dgvMessauftragListenPalettenlauf.Top = -100

            ' All grids and tab pages take the form's background colour so their empty areas blend
            ' in.
            dgvMessauftragEinzell.BackgroundColor = Me.BackColor
            dgvMessauftragMehrfachlauf.BackgroundColor = Me.BackColor
            dgvMessauftragListen.BackgroundColor = Me.BackColor
            dgvMessauftragListenPalettenlauf.BackgroundColor = Me.BackColor
            dgvMessauftragPalettenlaufVariablenShow.BackgroundColor = Me.BackColor
            dgvMessauftragPalettenlaufBereiche.BackgroundColor = Me.BackColor


            EinzelllaufRegister.BackColor = Me.BackColor
            MehrfacheLaufRegister.BackColor = Me.BackColor
            PalettenLaufRegister.BackColor = Me.BackColor

            dgvMessauftragListenPalettenlauf.BackColor = Me.BackColor



            ' Command returns the text after the executable name. Any non-empty text switches the
            ' splash time to the argument variant and marks a command-line start. That flag later
            ' hides the splash form, and the same text is split into list commands below.
            If Command.ToString <> "" Then
                StartanzeigeZeit = StartanzeigeZeitMitArgument
                GestartetMitCommandZeile = True
            Else
                GestartetMitCommandZeile = False
            End If

            'Ohne PCDMIS geht es nicht
            '==================================================================
            If PCDMISOffenPrueffen() Then
                Try
                    PCD.App = GetObject("", "PCDLRN.Application")
                Catch ex As Exception
                    MsgBox("The application must be started as administrator, set please the property, ""Run as administrator""!", vbSystemModal + vbInformation, "PC-DMIS is not started")
                    Me.Close()
                    Exit Sub
                End Try

                ' The part-program collection is cached in PCD.Parts for use by other code.
                PCD.Parts = PCD.App.PartPrograms
            Else

                MsgBox("PC-DMIS has to be started!", vbSystemModal + vbInformation, "PC-DMIS is not started")
                Me.Close()
                Exit Sub
            End If

            ' The version string is only refreshed when the dongle flag is set. Otherwise
            ' PCDMISVersion keeps its earlier value, which the 7.x and 8 branches below append to
            ' the path.
            If PCDMISDongleExistiert Then
                PCDMISVersion = PCD.App.VersionString.ToString
            End If
            Dim PCDMISMajorVersion, PCDMISMinorVersion As Integer

            ' The version values pass through ToString and are converted back to Integer by the
            ' assignment.
            PCDMISMajorVersion = PCD.App.MajorVersion.ToString
            PCDMISMinorVersion = PCD.App.MinorVersion.ToString


            'FolderPCDMISSpracheEinstellungen - Pfad mit dem gewünschten Layout nach PC-DMIS Version
            'Anzupassen bei neuer Version
            Select Case PCDMISMajorVersion
                ' Example: major 8 with version string V gives FolderPCDMISSpracheEinstellungen &
                ' V & "\". Major 9, 10 and anything higher use the CommonApplicationData path plus
                ' "\WAI\". Below 7, and 7.0, the folder stays as it was.
                Case Is < 7
                    FolderPCDMISSpracheEinstellungen = FolderPCDMISSpracheEinstellungen
                Case Is = 7
                    If PCDMISMinorVersion = 0 Then
                        FolderPCDMISSpracheEinstellungen = FolderPCDMISSpracheEinstellungen
                    Else
                        FolderPCDMISSpracheEinstellungen = FolderPCDMISSpracheEinstellungen & PCDMISVersion & "\"
                    End If

                Case Is = 8
                    FolderPCDMISSpracheEinstellungen = FolderPCDMISSpracheEinstellungen & PCDMISVersion & "\"
                Case Is = 9
                    FolderPCDMISSpracheEinstellungen = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\WAI\"
                Case Is = 10
                    FolderPCDMISSpracheEinstellungen = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\WAI\"
                Case Else
                    'Alle oberen Versionen
                    FolderPCDMISSpracheEinstellungen = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\WAI\"
            End Select

            Dim PCDMISSprache As String = ""

            ' Only the first line is read, and its first two characters, lowercased, choose the
            ' language. For example "DE-ch" gives "de" and then "Deutsch". An unknown prefix or an
            ' empty file keeps the current curSprache, but SpracheAusPCDMIS is still set to True.
            ' File number 1 must not already be open at this point.
            If File.Exists(FolderPCDMISSpracheEinstellungen & "Language.dat") Then
                FileOpen(1, FolderPCDMISSpracheEinstellungen & "Language.dat", OpenMode.Input)
                If Not EOF(1) Then PCDMISSprache = LineInput(1)
                FileClose(1)
                SpracheAusPCDMIS = True
                'Schreibweise für deutsch vereinheitlichen
                Select Case Strings.Left(PCDMISSprache.ToLower, 2)
                    Case "en"
                        Languege.curSprache = "Englisch"
                    Case "fr"
                        Languege.curSprache = "Franzoesisch"
                    Case "de"
                        Languege.curSprache = "Deutsch"
                    Case "pl"
                        Languege.curSprache = "Polnisch"
                    Case "ne"
                        'niederlande
                        Languege.curSprache = "Niederlaendisch"
                    Case Else
                        Languege.curSprache = Languege.curSprache
                End Select
            Else
                SpracheAusPCDMIS = False
            End If

            ' Runs only after curSprache is final, because the license texts below are taken from
            ' the loaded Languege arrays.
            SpracheLaden()

            ' Lizenz prüfen
            ' ===============================
            Dim LicenseManage As New Engine_PCDLRN.License
            ' This options object carries the license file name, key, paths and every message text
            ' into ReadLicenseOrLicenseRequestFile in a single call.
            Dim MSGBoxComments As New Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations
            MSGBoxComments.LicenseOrLicenseRequestFile = "PCDOI_license.dat"
            MSGBoxComments.CodeKeyForReadLicenseOrLicenseRequest = 100 'PCDOI
            MSGBoxComments.ApplicationPath = System.Windows.Forms.Application.StartupPath
            ' A trailing backslash is enforced so that file names can be appended directly to the
            ' path.
            If Strings.Right(MSGBoxComments.ApplicationPath, 1) <> "\" Then MSGBoxComments.ApplicationPath &= "\"
            MSGBoxComments.FolderAlleUserSettings = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\" & My.Application.Info.AssemblyName & "\"
            If Strings.Right(MSGBoxComments.FolderAlleUserSettings, 1) <> "\" Then MSGBoxComments.FolderAlleUserSettings &= "\"
            MSGBoxComments.SoftwareCodeKey = License.gintProductCode
            ' The message texts below indicate that this major version is compared with the one
            ' held in the license.
            MSGBoxComments.ApplicationMajorVersion = My.Application.Info.Version.Major
            MSGBoxComments.CommentApplicationMajorVersionIsHigherThanInLicense = "The license you are using is not matching to the product"
            MSGBoxComments.CommentExpiryDateExceeded = "Expiry Date Exceeded"
            MSGBoxComments.CommentExpiryDateWillBeExceeded1 = "The license will expire in "
            MSGBoxComments.CommentExpiryDateIsExceeded = "The license is expire since "
            MSGBoxComments.CommentExpiryDateWillBeExceeded2 = " day(s)."
            MSGBoxComments.CommentFalsePortlockID = "Portlock ID doesn't match to the license"
            MSGBoxComments.CommentFalseSoftwareCodeKey = "Wrong Software Code Key"
            MSGBoxComments.CommentTitle = My.Application.Info.AssemblyName
            MSGBoxComments.CommentItIsNotALicenseFile = "It is not a license file"
            MSGBoxComments.MSGBOXInfoPCDMISHasToBeStarted = "PC-DMIS has to be started!"
            ' The license dialog window is anchored at the top-left corner.
            MSGBoxComments.Window.Top = 0
            MSGBoxComments.Window.Left = 0


            ' Lizenz and LicenseRequest map index to index. The InfoUeber texts are shifted by
            ' one: InfoUeber4 receives InfoUeber(5), and so on up to InfoUeber17, which receives
            ' InfoUeber(18).
            MSGBoxComments.LanguageStrings.Lizenz1 = Languege.Lizenz(1)
            MSGBoxComments.LanguageStrings.Lizenz2 = Languege.Lizenz(2)
            MSGBoxComments.LanguageStrings.Lizenz3 = Languege.Lizenz(3)
            MSGBoxComments.LanguageStrings.LicenseRequest1 = Languege.LicenseRequest(1)
            MSGBoxComments.LanguageStrings.LicenseRequest2 = Languege.LicenseRequest(2)
            MSGBoxComments.LanguageStrings.LicenseRequest3 = Languege.LicenseRequest(3)
            MSGBoxComments.LanguageStrings.LicenseRequest4 = Languege.LicenseRequest(4)
            MSGBoxComments.LanguageStrings.LicenseRequest5 = Languege.LicenseRequest(5)
            MSGBoxComments.LanguageStrings.LicenseRequest6 = Languege.LicenseRequest(6)
            MSGBoxComments.LanguageStrings.LicenseRequest7 = Languege.LicenseRequest(7)
            MSGBoxComments.LanguageStrings.LicenseRequest8 = Languege.LicenseRequest(8)
            MSGBoxComments.LanguageStrings.LicenseRequest9 = Languege.LicenseRequest(9)
            MSGBoxComments.LanguageStrings.LicenseRequest10 = Languege.LicenseRequest(10)
            MSGBoxComments.LanguageStrings.LicenseRequest11 = Languege.LicenseRequest(11)
            MSGBoxComments.LanguageStrings.LicenseRequest12 = Languege.LicenseRequest(12)
            ' An empty list is passed, so the dialog receives no additional options.
            MSGBoxComments.LanguageStrings.AdditionalOptions = New List(Of String)
            MSGBoxComments.LanguageStrings.InfoUeber4 = Languege.InfoUeber(5)
            MSGBoxComments.LanguageStrings.InfoUeber5 = Languege.InfoUeber(6)
            MSGBoxComments.LanguageStrings.InfoUeber6 = Languege.InfoUeber(7)
            MSGBoxComments.LanguageStrings.InfoUeber7 = Languege.InfoUeber(8)
            MSGBoxComments.LanguageStrings.InfoUeber8 = Languege.InfoUeber(9)
            MSGBoxComments.LanguageStrings.InfoUeber9 = Languege.InfoUeber(10)
            MSGBoxComments.LanguageStrings.InfoUeber10 = Languege.InfoUeber(11)
            MSGBoxComments.LanguageStrings.InfoUeber11 = Languege.InfoUeber(12)
            MSGBoxComments.LanguageStrings.InfoUeber12 = Languege.InfoUeber(13)
            MSGBoxComments.LanguageStrings.InfoUeber13 = Languege.InfoUeber(14)
            MSGBoxComments.LanguageStrings.InfoUeber14 = Languege.InfoUeber(15)
            MSGBoxComments.LanguageStrings.InfoUeber15 = Languege.InfoUeber(16)
            MSGBoxComments.LanguageStrings.InfoUeber16 = Languege.InfoUeber(17)
            MSGBoxComments.LanguageStrings.InfoUeber17 = Languege.InfoUeber(18)
            ' This fresh instance is replaced right away by the value the next line returns.
            LicenseValid = New Engine_PCDLRN.License.LicenseInfos
            LicenseValid = LicenseManage.ReadLicenseOrLicenseRequestFile(MSGBoxComments)


            ' End terminates the whole process at once, without closing the form, running Finally
            ' blocks or writing the Ready setting.
            If LicenseValid.Valid = False Then
                End
            End If

            ' The program path parts are determined only after a valid license.
            ProgrammPfadBestandsteileErmitteln()

            If PCDMISDongleExistiert Then
                PCD.App.Visible = Not APPSetting.PCDMIS_Unsichtbar
            End If
            ' The remote panel is switched off on every start, whatever was stored before.
            APPSetting.RemotePanelEnabled = False
            ' An empty settings password means unlocked: Freigabe becomes True and rows can be
            ' deleted in three grids. With a password set, Freigabe keeps its earlier value.
            If APPSetting.EinstellungenPasswort = "" Then
                Freigabe = True
                dgvMessauftragEinzell.AllowUserToDeleteRows = True
                dgvMessauftragListen.AllowUserToDeleteRows = True
                dgvMessauftragListenPalettenlauf.AllowUserToDeleteRows = True
            End If

            ' Applied again regardless of the dongle flag. The Select below reads Visible back
            ' from the automation object.
            PCD.App.Visible = Not APPSetting.PCDMIS_Unsichtbar

            'ProgrammAmEndeSchliessen
            Select Case PCD.App.Visible
                ' When the application is hidden and SaveCloseProgramOptionEverytime converts to
                ' True, the checkbox is forced on. In every other combination it mirrors
                ' ProgrammAmEndeSchliessen.
                Case False
                    Select Case CBool(APPSetting.SaveCloseProgramOptionEverytime)
                        Case False
                            cbx_ProgrammAmEndeSchliessen.Checked = APPSetting.ProgrammAmEndeSchliessen
                        Case True
                            cbx_ProgrammAmEndeSchliessen.Checked = True
                    End Select
                Case True
                    cbx_ProgrammAmEndeSchliessen.Checked = APPSetting.ProgrammAmEndeSchliessen
            End Select
            ' Only an unlocked form lets the user change the close-at-end option.
            cbx_ProgrammAmEndeSchliessen.Enabled = Freigabe

            ' Both checkboxes are restored straight from the stored settings.
            cbx_VariableCurRunImPPAktuallisieren.Checked = APPSetting.VariableCurRunImPPAktuallisieren
            cbx_KommentarVariableAktuallisieren.Checked = APPSetting.KommentarVariableAktuallisieren
            ' Lauftyp picks tab 0, 1 or 2 and runs the matching Register routine. Any unknown or
            ' empty value falls back to tab 0.
            Select Case APPSetting.Lauftyp
                Case "Einfachlauf"
                    RegisterKarten.SelectedIndex = 0
                    Register_0()
                Case "Mehrfachlauf"
                    RegisterKarten.SelectedIndex = 1
                    Register_1()
                Case "Palettenlauf"
                    RegisterKarten.SelectedIndex = 2
                    Register_2()
                Case Else
                    RegisterKarten.SelectedIndex = 0
                    Register_0()
            End Select

            Dim Pausezeit As Boolean = False

            ' Pausezeiten.dat uses its second and third lines, each as "label;seconds". The first
            ' line is skipped. Example: "Start;2.5" gives 2.5 * 1000 = 2500 ms for
            ' Zeit_ProgrammStart. IsNumeric and CDbl use the current culture.
            GepruefterPfad = APPAdresse & "Pausezeiten.dat"
            If File.Exists(GepruefterPfad) Then
                FileOpen(1, GepruefterPfad, OpenMode.Input)
                Try
                Dim readString, readString2 As String

                readString = LineInput(1)

                readString2 = LineInput(1)

                Dim Fehleranzeige As Boolean

                ' A line without ";" or a missing line throws here or at LineInput. The Finally
                ' block still closes file number 1, and the outer handler then ends the remaining
                ' startup steps.
                Fehleranzeige = IsNumeric(Trim(Split(readString2, ";", -1, CompareMethod.Binary)(1)))

                ' A non-numeric start value falls back to 3000 ms.
                If Not Fehleranzeige = True Then
                    APPSetting.Zeit_ProgrammStart = 3000
                ElseIf Fehleranzeige = True Then
                    APPSetting.Zeit_ProgrammStart = CDbl(Trim(Split(readString2, ";", -1, CompareMethod.Binary)(1))) * 1000
                End If

                readString2 = LineInput(1)

                Dim Fehleranzeige2 As Boolean

                Fehleranzeige2 = IsNumeric(Trim(Split(readString2, ";", -1, CompareMethod.Binary)(1)))

                ' A non-numeric end value falls back to 500 ms.
                If Fehleranzeige2 = False Then
                    APPSetting.Zeit_ProgrammEnde = 500
                ElseIf Fehleranzeige2 = True Then
                    APPSetting.Zeit_ProgrammEnde = CDbl(Trim(Split(readString2, ";", -1, CompareMethod.Binary)(1))) * 1000
                End If

                Finally
                    FileClose(1)
                End Try

                ' The status bar text and colours are only set when the pause file exists.
                StatusText.Text = WartenAufMessauftrag
                StatusText.BackColor = Me.BackColor
                tooStatus.BackColor = Me.BackColor
            End If
            ' A zero, whether read from the file or left because there is no file, is replaced by
            ' the defaults. For example "Start;0" ends as 3000 ms.
            If APPSetting.Zeit_ProgrammStart = 0 Then
                APPSetting.Zeit_ProgrammStart = 3000
            End If

            If APPSetting.Zeit_ProgrammEnde = 0 Then
                APPSetting.Zeit_ProgrammEnde = 500
            End If

            ' The menu colour reflects the stored barcode state before BarcodeAktivieren runs.
            If APPSetting.StartMitBarCodeActiv = True Then
                MenueBarcodeFileReadingActivate.BackColor = Color.GreenYellow
            Else
                MenueBarcodeFileReadingActivate.BackColor = Color.Red
            End If

            BarcodeAktivieren()

            ' The selection lock disables the add button, the pallet selection button and the
            ' program start menu together.
            but_PPHinzu.Enabled = Not APPSetting.ProgrammAuswahlSperren
            but_Palettenprogramm_Auswahl.Enabled = Not APPSetting.ProgrammAuswahlSperren
            ProgrammStartenMenu.Enabled = Not APPSetting.ProgrammAuswahlSperren

            ' Backups of the three list files are taken before command-line entries below may
            ' overwrite the .ini files.
            If File.Exists(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini") Then
                FileCopy(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini", APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.copy")
            End If

            If File.Exists(APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini") Then
                FileCopy(APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini", APPSetting.FolderAlleUserEinstellungen & "ListenListe.copy")
            End If

            If File.Exists(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini") Then
                FileCopy(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini", APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.copy")
            End If

            ' ReDim gives three entries, indices 0 to 2, with default values, one for each
            ' possible command part.
            ReDim Listen(2)

            ' The command text is split at "|". For "A|B", Listen(0) gets "A" and Listen(1) gets
            ' "B". With four or more parts neither length check matches, so only Listen(0) is set.
            If Command.ToString <> "" Then
                Listen(0).Startkommando = Split(Command.ToString, "|", -1, CompareMethod.Binary)(0)
                If Split(Command.ToString, "|", -1, CompareMethod.Binary).Length = 2 Then
                    Listen(1).Startkommando = Split(Command.ToString, "|", -1, CompareMethod.Binary)(1)

                End If
                If Split(Command.ToString, "|", -1, CompareMethod.Binary).Length = 3 Then
                    Listen(1).Startkommando = Split(Command.ToString, "|", -1, CompareMethod.Binary)(1)
                    Listen(2).Startkommando = Split(Command.ToString, "|", -1, CompareMethod.Binary)(2)

                End If

                For ID As Integer = 0 To Listen.Length - 1
                    If Not IsNothing(Listen(ID).Startkommando) Then
                        ' "ALLLISTS" loads all three lists only when it is the first part. In
                        ' position 1 or 2 it does nothing. Any other word is looked up in
                        ' CmdsList.set.
                        Select Case Listen(ID).Startkommando.ToUpper
                            Case "ALLLISTS"
                                If ID = 0 Then
                                    SchaltflaecheEinzelllaufLaden()
                                    SchaltflaecheListenListeLaden()
                                    SchaltflaechePalettenprogrammListeLaden()
                                End If
                            Case Else
                                'Startfile. dazugehörendeListe kopieren, falls existent
                                If File.Exists(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set") Then
                                    Dim LineString As String = ""
                                    FileOpen(1, APPSetting.FolderAlleUserEinstellungen & "CmdsList.set", OpenMode.Input)
                                    Try
                                    Do While Not EOF(1)
                                        LineString = LineInput(1)
                                        If Listen(ID).Startkommando.ToUpper = Split(LineString, ";", -1, CompareMethod.Binary)(0).ToUpper Then
                                            If Split(LineString, ";", -1, CompareMethod.Binary).Length > 1 AndAlso File.Exists(Split(LineString, ";", -1, CompareMethod.Binary)(1)) Then
                                                If Split(LineString, ";", -1, CompareMethod.Binary).Length > 1 Then
                                                    ' The type is the text after the first dot of the
                                                    ' last field. Example: "job1;C:\lists\job.SIM" gives
                                                    ' "SIM". The Select cases compare case-sensitively,
                                                    ' so ".sim" matches nothing. A dot in a folder name
                                                    ' yields another text, and a path with no dot
                                                    ' throws.
                                                    Listen(ID).Type = Split(Split(LineString, ";", -1, CompareMethod.Binary)(Split(LineString, ";", -1, CompareMethod.Binary).Length - 1), ".", -1, CompareMethod.Binary)(1)
                                                    ' Only the first command may change Lauftyp and the
                                                    ' selected tab. Later parts only copy their files.
                                                    If ID = 0 Then
                                                        Select Case Listen(ID).Type
                                                            Case "SIN"
                                                                APPSetting.Lauftyp = "Einfachlauf"
                                                                RegisterKarten.SelectedIndex = 0
                                                                Register_0()
                                                            Case "SIM"
                                                                APPSetting.Lauftyp = "Mehrfachlauf"
                                                                RegisterKarten.SelectedIndex = 1
                                                                Register_1()
                                                            Case "SIP"
                                                                APPSetting.Lauftyp = "Palettenlauf"
                                                                RegisterKarten.SelectedIndex = 2
                                                                Register_2()
                                                        End Select
                                                    End If
                                                    ' The referenced file, taken from field 1,
                                                    ' overwrites the matching .ini in the all-users
                                                    ' folder. The .copy backups were taken earlier.
                                                    Select Case Listen(ID).Type
                                                        Case "SIN"

                                                            '"EinzellaufEinrichtung"

                                                            FileCopy(Split(LineString, ";", -1, CompareMethod.Binary)(1), APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini")

                                                        Case "SIM"

                                                            '"ListenListe"

                                                            FileCopy(Split(LineString, ";", -1, CompareMethod.Binary)(1), APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini")

                                                        Case "SIP"

                                                            '"PalettenprogrammeListe"

                                                            FileCopy(Split(LineString, ";", -1, CompareMethod.Binary)(1), APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini")

                                                    End Select
                                                End If
                                            End If
                                            Exit Do
                                        End If
                                    Loop
                                    Finally
                                        FileClose(1)
                                    End Try
                                End If
                        End Select

                    End If
                Next
                ' The timer is enabled only for command-line starts, after all parts have been
                ' processed.
                TimerOIMitArgumentGestartet.Enabled = True
            End If


            ' Loading happens after any command-line copies, so the lists shown come from the
            ' replaced .ini files. With "ALLLISTS" they are loaded a second time here.
            SchaltflaecheEinzelllaufLaden()
            SchaltflaecheListenListeLaden()
            SchaltflaechePalettenprogrammListeLaden()


            MenuLeisteCollor()


            ' The lock menu is usable when unlocked or when no password is set.
            ProgrammSperrenEndsperrenMenu.Enabled = If(Freigabe Or APPSetting.EinstellungenPasswort = "", True, False)


            ' A command-line start suppresses the splash form. A normal start shows it.
            If GestartetMitCommandZeile = True Then
                frmStartanzeige.Hide()
            Else
                frmStartanzeige.Show()
            End If

            ' The lock state and settings source are captured as the start values.
            AlteFreigabe = Freigabe
            EinstellungenAktuelleQuelle = APPSetting.APPEinstellungenPfadWaehlbar

            'Konvert Process
            '======================================================================
            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl") Then
                ' When neither folder has ProcessList.prl, a two-line default is written into the
                ' program folder. The next block then moves it to the all-users folder.
                If Not File.Exists(APPAdresse & "ProcessList.prl") Then
                    FileOpen(1, APPAdresse & "ProcessList.prl", OpenMode.Output)
                    PrintLine(1, "PCDMIS_Ergebnis_Konverter")
                    PrintLine(1, "PCDQDAS")
                    FileClose(1)
                End If
            End If
            ' Moving is done as a copy followed by deleting the source, and only when the target
            ' does not exist yet.
            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl") Then
                If File.Exists(APPAdresse & "ProcessList.prl") Then
                    FileCopy(APPAdresse & "ProcessList.prl", APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl")
                    Kill(APPAdresse & "ProcessList.prl")
                End If
            End If

            '======================================================================================================================================================
            'Konvert Listen im Ini Format!
            'PalettenprogrammeListe
            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini") Then
                ' The same move pattern is used for the list files: an existing all-users file is
                ' never overwritten, and the program-folder copy is deleted after copying.
                If File.Exists(APPAdresse & "PalettenprogrammeListe.ini") Then
                    FileCopy(APPAdresse & "PalettenprogrammeListe.ini", APPSetting.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini")
                    Kill(APPAdresse & "PalettenprogrammeListe.ini")
                End If
            End If

            'ListenListe
            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini") Then
                If File.Exists(APPAdresse & "ListenListe.ini") Then
                    FileCopy(APPAdresse & "ListenListe.ini", APPSetting.FolderAlleUserEinstellungen & "ListenListe.ini")
                    Kill(APPAdresse & "ListenListe.ini")
                End If
            End If


            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini") Then
                If File.Exists(APPAdresse & "EinzellaufEinrichtung.ini") Then
                    FileCopy(APPAdresse & "EinzellaufEinrichtung.ini", APPSetting.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini")
                    Kill(APPAdresse & "EinzellaufEinrichtung.ini")
                End If
            End If
            ' CmdsList.set is moved the same way, so later command-line starts find it in the
            ' all-users folder.
            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set") Then
                If File.Exists(APPAdresse & "CmdsList.set") Then
                    FileCopy(APPAdresse & "CmdsList.set", APPSetting.FolderAlleUserEinstellungen & "CmdsList.set")
                    Kill(APPAdresse & "CmdsList.set")
                End If
            End If


            ' With the text colour equal to the background, typed barcode text is not readable in
            ' this textbox.
            With tbxBarkodeListenListe
                .BackColor = MehrfacheLaufRegister.BackColor
                .ForeColor = MehrfacheLaufRegister.BackColor
            End With

            'Für Log Position Bericht
            If PCD.App.RegistryValueExists("Option", "RecallAlignUserSearchDirectory") Then
                ' The alignment search directory comes from the automation object's registry and
                ' gets a trailing backslash. The fallback App.Path is used as returned, without
                ' adding one.
                PfadExterneWKS = PCD.App.GetRegistryString("Option", "RecallAlignUserSearchDirectory", "")
                If Strings.Right(PfadExterneWKS, 1) <> "\" Then PfadExterneWKS = PfadExterneWKS & "\"
            Else
                PfadExterneWKS = PCD.App.Path
            End If

            ' The WKS list is refreshed only after PfadExterneWKS is set.
            WKSlisteAktualisieren()


            ' The interval is StartanzeigeZeit, which was switched to the argument variant for
            ' command-line starts.
            TimerStarttimer.Interval = StartanzeigeZeit
            TimerStarttimer.Enabled = True


            'Prüfung Ergebnis Konverter
            Dim EKLiszenzTest As String = ""
            ' The converter license starts as valid. A missing info.txt turns it off together with
            ' the short report.
            License.EKLizenzGueltig = True
            If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "info.txt") = False Then
                APPSetting.KurzberichtAnzeigen = False
                License.EKLizenzGueltig = False
            Else
                If File.Exists(APPSetting.FolderForErgebnisKonverterInfos & "info.txt") Then
                    FileOpen(1, APPSetting.FolderForErgebnisKonverterInfos & "info.txt", OpenMode.Input)
                    ' Only the trimmed first line is used. "unbegrenzt gültig", in any letter
                    ' case, skips the date check.
                    EKLiszenzTest = Trim(LineInput(1))

                    FileClose(1)
                End If
                If EKLiszenzTest.ToLower <> "unbegrenzt gültig" Then
                    Try


                        Dim EK_Gueltigkeitsdatum As Date
                        Dim jetztZeit As Date
                        ' The text is read as a de-DE date converted to the current culture. A
                        ' date before today, or a conversion error, disables the short report and
                        ' the converter license. When the converted date equals today, the
                        ' comparison does not exceed it and the license stays valid.
                        EK_Gueltigkeitsdatum = ConvertDateTimeToCulture(EKLiszenzTest, "de-DE", CultureInfo.CurrentCulture.Name)
                        jetztZeit = Today
                        If jetztZeit.ToOADate > EK_Gueltigkeitsdatum.ToOADate Then
                            APPSetting.KurzberichtAnzeigen = False
                            License.EKLizenzGueltig = False
                        End If

                    Catch ex As Exception
                        APPSetting.KurzberichtAnzeigen = False
                        License.EKLizenzGueltig = False
                    End Try
                End If

            End If

            'Initialisierung die Trennlinie Farbe speichern
            '===============================================================
            RegisterKarten.TabPages(3).Enabled = False
            ' The comment box's initial background colour is kept so it can be restored later.
            StartFarbe = tbxMeinKommentar.BackColor

            ' The start positions of the range and variable group boxes are stored for later
            ' repositioning.
            With AnzeigeStartPosition.Variablen
                .Left = grb_BereicheTabelle.Left
                .Top = grb_BereicheTabelle.Top

            End With

            With AnzeigeStartPosition.fx
                .Left = grb_VariablenTabelle.Left
                .Top = grb_VariablenTabelle.Top
            End With


        Catch ex As Exception
            ' Any exception writes its stack trace to the debug file, and every step after the
            ' failing one is skipped.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        ' Writes "True" as the Ready status. This runs after a normal finish or a caught
        ' exception, but not after Exit Sub or End.
        SaveSetting("PCDMIS-OI", "Status", "Ready", CStr(True))


    End Sub

#End Region

End Class
