Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

''' <summary>
''' Module members exist once per process and have no locking. Code that reaches them from
''' background threads has to synchronise itself.
''' </summary>
Module mdlGlobaleVariablen

    Public Const KodiernummerFuerSchluessel = 100 'Achtung in function TeilerSchluessel DecodeString
    Public Const StringsLaenge = 50 'gleich
    Public Const KodiernummerFuerAnfrageSchluessel = 10

    Public PfadExterneWKS As String

    'Programm Fensterstaus
    Public FensterStatus As String 'variable für den aktuellen Fensterstatus
    Public AnzahlProgramme As Integer

    Public RoutineSourcePath As String

    Public ProgrammVerzeichnis As String

    Public MessauftragLaeuft As Boolean

    Public SpracheAusPCDMIS As Boolean

    Public ListeDerNichtGeschlossenenProzesse As String

    Public FolderPCDMISSpracheEinstellungen As String

    Public GestartetMitCommandZeile As Boolean

    Public APPAdresse As String

    Public GepruefterPfad As String

    Public ProgrammAbgebrochenManuellGeschlossen As Boolean

    Public MainKey As String

    Public PP_Geöffnet As Boolean

    'FÜr usCaptionShiftLED
    Public BarcodeZeile As Integer
    Public Fortschritt As Integer
    Public intX As Integer

    Public Freigabe As Boolean ' Flag, gibt an, ob Zyklus aktiv oder nicht
    Public AlteFreigabe As Boolean
    Public FilterGestartet As Boolean
    Public ListeLadenGestartet As Boolean

    Public FilterKrit As String

    ''' <summary>
    ''' In a new AppStart, Run is False and AplicationFullName is Nothing.
    ''' </summary>
    Public Structure AppStart
        Public Run As Boolean
        Public AplicationFullName As String
    End Structure

    Public GeladeneListeGeaendert As Boolean
    Public GeladeneListeListeGeaendert As Boolean
    Public GeladenePalettenlaufProgrammListeGeaendert As Boolean

    Public PfadPPStarten As String
    Public PfadPalettenlaufStarten As String
    Public PfadImportGUIEinzelllauf As String
    Public PfadImportGUIMehrlauf As String
    ''' <summary>
    ''' This is a module-level variable, not part of APPSetting. LesenEinstellungenLokal fills it,
    ''' defaulting to FolderAlleUserEinstellungen.
    ''' </summary>
    Public PfadBildEinzelllauf As String

    ''' <summary>
    ''' Breite and Hoehe start at 0 in a new value. BildGroesse keeps one such pair per run type.
    ''' </summary>
    Public Structure BildParameter
        Public Breite As Integer
        Public Hoehe As Integer
    End Structure

    Public Structure BildGroesse
        Public Einzellauf As BildParameter
        Public Mehrfachlauf As BildParameter
        Public Palettenlauf As BildParameter
    End Structure

    'Groesse beim Referenz nehmen für alle einsetzen
    Public PictureSize As BildGroesse

    Public LearnHitsManualyOnFirstPlace As Boolean

    'Indez der LABEL_CMD Variabeln für den Palettenlauf
    Public IndexLABELCMDForPalRun As Integer

    'Maus PositionX und Y
    Public curMausPosX As Integer
    Public curMausPosY As Integer

    'Kommentarvariable Inhalte vor IW
    Public ListStatus() As Integer 'Variablen Statis
    Public ListeBild() As String 'Variablen Bild
    Public ListeProgramm() As String 'Variablen Inhalt
    Public ListePfadProgramm() As String 'Variablen Pfad
    Public ListeBC() As String
    Public ListeListe() As Object 'Zuladene Liste wird gespeichert
    Public ListeBildListe() As Object 'Variablen Bild
    Public ListePfadListe() As Object 'Variablen Pfad

    Public GewaehlteZeile As Integer
    Public ListeAenderungStand As Boolean

    Public Ausfuehrungsfenster As Boolean
    Public ProgrammHauptAuswaehlen As Boolean
    Public ProgrammFensterBeiExeqAngezeigt As Boolean
    Public ProgrammFensterImTextmodusAnzeigen As Boolean
    Public KeineSchaltflaechen As Boolean


    'Abbruchstaus, gibt die art des Abbruches an
    Public APP_WirdGeschlossen As Boolean
    Public EinstellungenAktuelleQuelle As Boolean

    'Einstellungen
    Public ListeWirdGeladen As Boolean

    'gibt an ob die Werte bestätigt wurden
    Public WerteEingegebenUndBestaetigt As Boolean

    'zum spiechern benötigt
    Public GesetztVariablen(,) As String 'gespeicherte werte 1 = Variable 2 = wert learn hits,3 = Variablen name 4 Benter punkt für Spannplatz anzahl
    ''' <summary>
    ''' These lists are created when the module initialises, so they are never Nothing unless
    ''' reassigned. Their contents carry over between runs until cleared.
    ''' </summary>
    Public GesetztBereiche As New List(Of String)
    Public DateienSammlung As New List(Of String)


    'für das Mehrfachlauf Programm Laden
    Public AnzahlDerSpannplaetze As Integer
    Public AnzahlDerBereiche As Integer
    Public AnzahlDerVariablen As Integer

    'Für den Dateiname der MakroRoutine holt es sich den Name der Programm Datei
    Public ProgrammUhrsprung As String
    Public BildGruppe As String

    'für StepCounter
    Public StepCounter As Int32

    'für StatusStelle
    Public InfoUeberAPP As String
    Public WartenAufMessauftrag As String
    Public MessauftragErgfolgreich As String
    Public MessauftragWirdAusgefuehrt As String
    Public MessauftragWurdeUnterbrochen As String

    'für Fensterabfrage meines PCDMIS
    Public Programmfenster As Boolean
    Public ReportFenster As Boolean

    'Für Aufrufparameter aus Pcdmis
    Public PPIn As Integer

    'Für Genormtes Stylle
    Public ListeGeladen As Boolean
    Public Listenpfad As String
    Public StartArt As String
    Public RechnerName As String
    Public BenutzerName As String

    'für Fenster Position
    Public sh As Object
    Public FPosX As Integer
    Public FPosY As Integer

    'für die Anzahl der Auswertungen in der Ergebniss Datei
    Public AnzahlDerAuswertungenInEKDatei As Integer

    Public GestartetAus As String

    'für den Mehrfachlauf
    Public AktuellerLauf As Integer

    'OOT
    Public AnzahlDerOOTMerkmale As Integer

    'für Picturbox mit rechtsclick, beliebiegen merkmal kreis zufügen, ändern oder anklicken
    Public PicWithRMClick As Boolean

    'für Einstllungen
    Public APPSetting As Einstellung


    'für License
    Public License As LicenseData


    Public InputAfterFirstInputMenu As Boolean


    'Für Palettenlauf Versatz
    Public WKSFuerPalettenVersatz As String
    Public WKSFileFuerPalettenVersatz As String
    Public PlatzDerXYZVariablen As Integer

    Public Languege As Langueges


    Public Auswahl As String ' Typ der Variablenübergabe
    Public PPcopie As String ' für Programmkopieort

    'Speicherort des Messvorrichtungselementes
    Public dX As Double
    Public dY As Double
    Public dZ As Double

    Public ImPP_dX As Double
    Public ImPP_dY As Double
    Public ImPP_dZ As Double

    'Palettenlauf deklarierte Variablen
    Public PalettenDeklarierteVariablen() As Variablen_
    Public PalettenDeklarierteBereiche() As Variablen_

    Public MaximaleAnzahlImSGGrid As Integer

    Public HoeheGridPalettenLauf As Integer
    Public AuflistungDerAuswahlDerChckBoxen() As Object
    Public LaufvariablenPalettenlauf(,) As String

    Public DefinierteAnzahlDerProgramme As Integer

    'Für den Palettenlauf
    'Die Spalte die markiert bleibt
    Public AusgewaehlteSpalte As Integer
    Public LetzteSpalte As Integer
    Public LetzteZeile As Integer
    Public StartSpannplatz As Integer
    Public AnzahlDerTeile As Integer
    Public PP_Bild As String

    'PIC Letztes Bild welches zum Start gefeuert wurde
    Public LastPicOnMultipelRunStart As Bitmap
    ''' <summary>
    ''' A Bitmap holds GDI resources until it is disposed. Whoever replaces one of these fields
    ''' should dispose the previous image once nothing else still draws it.
    ''' </summary>
    Public FixturePicturePalettenlauf As Bitmap

    'für das Einlesen und verteilen des Barcodes
    Public BarcodeSplitParameter As Trennmuster


    'für die Tasterkombi vom Barcodereader gestartet
    Public MitTasterkombinationGestartet As Boolean


    'Warngrenze für Kommentarprogramm für Verteilung der Farbe auf dem Bild
    Public WarnGrenzeLocal As String

    'Application as Admin ausfüren, wenn erforderlich
    Public AppAsAdmin As Boolean

    'Debug Mode
    Public DebugMode As Boolean
    Public LogFileName As String

    ''' <summary>
    ''' When this is True, LesenEinstellungenLokal replaces a stored DarkGreen FarbeMessen with
    ''' Turquoise and a stored Yellow FarbeInMessung with Orange. It must be set before that read to
    ''' take effect.
    ''' </summary>
    Public SettingsMovedToPublic As Boolean

    'Notwendig wegen Stiftformänderung Layout
    Public ChangeFirstCaption As Boolean

    'When the necessary parameters for the Pallet run are missing before running 
    Public ParameterFehlen As Boolean

    Public MRNotFound As Boolean

    Public PcdWillRestart As Boolean

    'Message Handler
    Public PcdMsg As ClsPcdMsg


    Public CurTip As String

    'Variable for Cfg File Path to start CirclesMatch
    Public CfgFile As CfgFile_


    'detect if start picture showing
    Public StartPictureShowed As Boolean
    Public MRManuelLoaded As Boolean

    'NumberOfPlacesInProject
    Public PalletPlaces As List(Of Integer)

    'DCC Running
    Public PCD As PCD_

    'PCDMIS LASER SCANNER - SPECIAL CHANGES -
    Public WrongSchema As Boolean

    Public PcdWinExecDlghWnd As Integer

    Public MSGBOXCommentsApplicationInformations As Engine_PCDLRN.License.MSGBoxComments_ApplicationInformations

    'Gelesene Lizenz (beim Start gesetzt, in Startanzeige und Sprache angezeigt)
    Public LicenseValid As Engine_PCDLRN.License.LicenseInfos

    'Grund des Lesens der Variablen: Anlegen oder Uebernehmen
    Public LesenUm As String

    ''' <summary>
    ''' This suspends the calling thread. On the Windows Forms thread, the window processes no
    ''' messages and does not repaint for that time.
    ''' </summary>
    ' Sleep comes from kernel32 (here the stand-in in stubs/Kernel32.vb).

#Region "NEW"

    ''' <summary>
    ''' Each hook pairs an on/off flag with a method list. LesenEinstellungenLokal reads every flag
    ''' with default False and every list with default "Main".
    ''' </summary>
    Public Structure AddOnn
        Public UseAddOnStartOfOperatorInterface As Options_
        Public UseAddOnBeforeProgramStart As Options_
        Public UseAddOnBeforeProgramClose As Options_
        Public UseAddOnIfProgramClosed As Options_
        Public UseAddOnAfterCreatingFileForSettingsByPalletRun As Options_
        Public UseAddOnAfterReceivedDataFromBarCodeReader As Options_
        Public UseAddOnAfterReceivedDataFromBarCodeReaderForTextBox As Options_
        Public UseAddOnAfterPartProgramWasOpen As Options_
        Public UseAddOnAfterClosingOfPictureForm As Options_
    End Structure

    ''' <summary>
    ''' NachTrennzeichen has the value 0, so a Trennmuster whose MusterType was never set holds
    ''' NachTrennzeichen.
    ''' </summary>
    Public Enum MusterTypes
        NachTrennzeichen
        NachLaenge
    End Enum

    Public Structure BCStatus_
        Public ActivateLastStatus As Boolean
        Public LastStatus As Boolean
    End Structure

    Public Structure Position_
        Public X As Integer 'exemple: {0,1,2,3,4,5} 
        Public Y As Integer 'exemple: {0,0,1,1,0,0} Default = 0
    End Structure

    Public Structure Liste_
        Public Liste As String
        Public Messauftrag As String
    End Structure

    ''' <summary>
    ''' In a new Options_, Use is False and ListOfUsedMethod is Nothing, not "Main". "Main" only
    ''' appears once LesenEinstellungenLokal has run.
    ''' </summary>
    Public Structure Options_
        Public Use As Boolean
        Public ListOfUsedMethod As String
    End Structure

    ''' <summary>
    ''' Einzellauf and Palettenlauf hold one string each. Mehrfachlauf is a nested Liste_ value
    ''' carrying both Liste and Messauftrag.
    ''' </summary>
    Public Structure LaufType
        Public Einzellauf As String
        Public Palettenlauf As String
        Public Mehrfachlauf As Liste_
    End Structure

    ''' <summary>
    ''' In a new Trennmuster the array fields are Nothing and TrennString is Nothing. The arrays
    ''' must be sized with ReDim before indexing, and UBound or Length on them throws until then.
    ''' </summary>
    Public Structure Trennmuster
        Public MusterType As MusterTypes
        Public TrennString As String
        Public VariablenAnzahl As Integer
        Public VariablenIDs() As String '{1,2,3,4}
        Public VariablenNummern() As String '{1,2,3,4} Default = V1,V((Läuft))
        Public VariablenWert() As String
        Public AbschnittsLaenge() As String '{5,10,20,30}
        Public AbschnittStart() As String '1 = vorne  -1 hinten
    End Structure

    ''' <summary>
    ''' Every text array here is Nothing until it is filled. Indexing a group before its texts are
    ''' loaded throws.
    ''' </summary>
    Public Structure Langueges
        Public curSprache As String
        Public SpracheAPPBereich As String 'For Form Selector and Back Button
        Public Menu() As String
        Public Registerkarten() As String
        Public BarCode() As String
        Public PPAbbruch() As String
        Public Bildanzeige() As String
        Public Einstellungen() As String
        Public InfoUeber() As String
        Public Passwort() As String
        Public SpeichernMarkiert() As String
        Public Startanzeige() As String
        Public KommentareFuerMSGBOX() As String
        Public SpeichernLadenMenu() As String
        Public PalettenlaufKonfigurieren() As String
        Public PalettenlaufWerteDerVariablen() As String
        Public Spaltenauswahl() As String
        Public AnzeigeWarten() As String
        Public ListeDerProzesseEinrichten() As String
        Public Lizenz() As String
        Public LicenseRequest() As String
    End Structure

    Public Structure AbortOptions_
        Public Restart As Boolean
        Public NextMR As Boolean
        Public Abort As Boolean
    End Structure

    'Message handler
    Public Structure IgnorePcdMsg_
        Public MoveWristPallet As Boolean
        Public MoveWristMulti As Boolean
    End Structure

    ''' <summary>
    ''' Einstellung is a value type. Copying APPSetting, or one of its nested structures, into a
    ''' variable and changing the copy leaves the shared settings untouched, so write through
    ''' APPSetting itself. Reference members such as RemotePanel and any arrays are still shared by
    ''' every copy.
    ''' </summary>
    Public Structure Einstellung
        Public BCFrei As Boolean
        Public OldFolderAlleUserEinstellungen As String
        Public Bezugszeilen As Zeilennummern 'Positionierung als Anker für die Suche nach variablen in der ersten Spalte des NC-Codes
        Public OffsetWertZumHochzaehlen As String

        'für die Richtung des Tabulatorens 
        Public TabRichtungVariablenPalettenlauf As String 'Richtung beim Tabulieren -> NachRechts, NachUnten, NachLinks, NachOben

        'Für markierten Platz wieder auf leer zurücksetzen
        Public FicturePlaceResetPalettenlauf As Boolean

        'Anlementher mit möglichst nur eine Klausel in der Einstlungs modul
        Public ProgrammQuelle As String

        Public WirdGemessen As Boolean
        Public IsBETAVersion As Boolean

        Public UseAddOns As AddOnn
        ''' <summary>
        ''' Both flags are read with default False.
        ''' </summary>
        Public BarCodeStatus As BCStatus_

        Public Lauftyp As String

        Public PCDLRNProcessRestart As Boolean

        Public PartProgramStartCounter As Integer

        Public WarnGrenze As String
        Public ShutDownCounter As Integer
        Public WaitTimeOnStartPCDMIS As Integer

#Region "Parameters Read From File Name Of Part Program"
        Public ProgrammeFilternNach As Integer '0- Parts, 1- Directory

        Public SpannplatzRichtung As String '1 = RangLinks, 2 = RangRechts, 3 = RangUnten, 4 = RangOben
        Public ReihenRichtung As String

        Public SpannplatzRichtungAnzahlDerVersaetze As Integer
        Public ReihenRichtungAnzahlDerVersaetze As Integer

        Public SpannplatzRichtungOffset As Double
        Public ReihenRichtungOffset As Double

        Public StartOffsetX As Double
        Public StartOffsetY As Double
        Public StartOffsetZ As Double

        Public StartPlatz As Double

        Public Anzahl_X As Integer
        Public Anzahl_Y As Integer
        Public Offset_X As Double     ' Abstand in X
        Public Offset_Y As Double     ' Abstand in Y 

#End Region

        Public AktuellerLaufPalette As Integer
        Public ErsterLaufBeimNachmessenImPalettenlauf As Boolean

        ''' <summary>
        ''' The stored keys mirror these member paths, for example
        ''' "GeladeneListe.Mehrfachlauf.Messauftrag". LesenEinstellungenLokal defaults every entry
        ''' to an empty string.
        ''' </summary>
        Public GeladeneListe As LaufType

        Public MessungImPalettenlaufAngehalten As Boolean ' Variaben die zu Messen sind
        Public CurRow As Integer
        Public PartNumberInRow As Integer


        Public FirstFicturePlace As Boolean ' Zeigt nach dem Start ob der erste Spannplatz der erste Spannplatz nur für PCDMIS zum starten benötigt wird und dann beim NächstenMal nach dem Programm Start ausgeschaltet wird

        Public SaveCloseProgramOptionEverytime As Boolean

        Public StartBarcodeReadingByHand As Boolean
        Public ReadBarcodeFromFile As Boolean
        Public BarcodeFileForReading As String


        ''' <summary>
        ''' This is used as a plain string prefix for file names such as "PCDOI.xml" and
        ''' "BarcodeStartFile.txt", so it must end with a path separator. A folder "Settings"
        ''' without one yields "SettingsPCDOI.xml". It must be set before LesenEinstellungenLokal
        ''' runs, because defaults there are built from it.
        ''' </summary>
        Public FolderAlleUserEinstellungen As String

        Public RemotePanel As TabPage

        Public UsedCPU As String

        Public ProgrammAuswahlSperren As Boolean
        Public APP_Left As Double
        Public APP_Top As Double
        Public APP_Height As Double
        Public APP_Width As Double
        Public APP_Open As Boolean 'Maximised



        Public FolderForErgebnisKonverterInfos As String 'Ordner that contains in Excel file WKS Name (for selecting)

        Public ProgrammAmEndeSchliessen As Boolean

        'für das automatische Übertraagen der im Programm aktuallisierten Varieblen an die Variablenfelder im Remote Panel
        Public VariableCurRunImPPAktuallisieren As Boolean
        Public KommentarVariableAktuallisieren As Boolean
        Public ProgrammMitDoppelklickStarten As Boolean

        Public UebergebenImEinzelllauf As Boolean

        Public UebergebenImMehrfachlauf As Boolean

        Public UebergebenImPalettenlauf As Boolean
        Public LoadDefaultValuesPallet As Boolean
        Public EingabenFuerPlatz As Integer '1 = Vor- und alle Variablen, 2 = nach enscanen, 3 = Parameter + Scanner = vorauswahl, 4 = alle Variablen

        'Eigenschaften
        Public FarbeNichtMessen As Color
        ''' <summary>
        ''' A new Einstellung holds Color.Empty in every colour field. LesenEinstellungenLokal fills
        ''' all of them except FarbeFrei and FarbeGesperrt from stored ARGB integers. Its defaults
        ''' include YellowGreen for FarbeMessen, Red for FarbeNichtMessen and Orange for
        ''' FarbeInMessung.
        ''' </summary>
        Public FarbeMessen As Color

        Public FarbeGemessen_IO As Color
        Public FarbeGemessen_NIO As Color
        Public FarbeGemessen_Crit As Color

        Public FarbeInMessung As Color

        Public FarbeGemessen_IOEinzell As Color 'Einzellauf IO
        Public FarbeGemessen_NIOEinzell As Color 'Einzellauf NIO
        Public FarbeGemessen_CritEinzel As Color 'Einzellauf Crit

        Public FarbeFrei As Color
        Public FarbeGesperrt As Color

        Public Zeit_ProgrammStart As Integer
        Public Zeit_ProgrammEnde As Integer
        ''' <summary>
        ''' The default is 2 when nothing is stored.
        ''' </summary>
        Public VerzoegerungsZeitBeimBCStart As Integer ' in Sekunden


        Public PCDMIS_Unsichtbar As Boolean
        Public PCDMIS_AutoStart As Boolean

        Public APPImmerVorne As Boolean

        Public BarCodeImmerWaehlbar As Boolean


        'Für die IChckboxen beim Bestätigen des Programm Starts
        Public BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf As Boolean
        Public BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf As Boolean
        Public BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf As Boolean

        Public BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf As Boolean
        Public BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf As Boolean

        'Für die Programmabbruchkonfiguration für den Einfach- und Palettenlauf
        Public AbortOptionsPallet As AbortOptions_
        Public AbortOptionsMulti As AbortOptions_

        'Verhalten der APP
        Public APP_Minimieren As Boolean
        Public StartMitBarCodeActiv As Boolean

        Public APP_WindowState As Integer
        Public ProbeDialogExists As Boolean
        Public curAPP_WindowState As Integer

        Public EinstellungenPasswort As String

        'Speicherort Programmkopie
        Public ProgrammkopiePfad As String
        ''' <summary>
        ''' This flag and ProgrammkopiePfad are separate stored keys, both defaulting to off or
        ''' empty. Setting one does not set the other.
        ''' </summary>
        Public ProgrammkopiePfadGesetzt As Boolean
        Public AufBarCodeFokusSetzen As Boolean
        Public AnzeigeDauerBarcodeStart As Integer
        Public BildBeiBCAnzeigen As Boolean

        'Ordnernamen
        Public Name_1 As Integer
        Public Name_2 As Integer
        Public Name_3 As Integer
        Public Name_4 As Integer
        'Pfadnamen
        Public PfadTeil_1 As String
        Public PfadTeil_2 As String
        Public PfadTeil_3 As String
        Public PfadTeil_4 As String
        Public APPEinstellungenPfadWaehlbar As Boolean
        Public FolderAlleEinstellungen As String

        'ProgrammKopie Lokal
        Public MessungMitLokalerProgrammKopie As Boolean

        'Kurzbericht SuoerCAD
        Public KurzberichtAnzeigen As Boolean

        'APP Logdatei sholl geschrieben werden
        Public LogDateiSchreiben As Boolean

        Public NachLadenVomProgrammZuVorrichtungWechseln As Boolean

        'Vorauswahl zuletzt verwendeter Wert pro Programm
        Public ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen As Boolean

        'Kopie Anlegen oder nicht
        Public ProgrammkopieAnlegen As Boolean

        'Barcode nicht startigen
        Public BarcodeNichtSplitten As Boolean


        Public StartProgrammNameEinfachlauf As String
        Public StartProgrammNamePalettenlauf As String
        Public NachEinscannenImmerEinProgrammStartenEinfachlauf As Boolean
        Public NachEinscannenImmerEinProgrammStartenPalettenlauf As Boolean

        Public ParameterEingabemoeglichkeitBeiPalettenlaufSperren As Boolean
        Public StartMitListeMehrfachlauf As Boolean
        Public StartMitListePalettenlauf As Boolean


        Public NachProgrammStartRemotePanelAktivierenEinfachlauf As Boolean
        Public NachProgrammStartRemotePanelAktivierenMehrfachlauf As Boolean
        Public NachProgrammStartRemotePanelAktivierenPalettenlauf As Boolean

        Public RemotePanelEnabled As Boolean 'Flag for RemotePanel existenz

        'LetzteVariablen übernehmen
        Public LetzteVariablenAutomatischUebernehmen As Boolean
        Public ErsteVariablenEingabeUebernommen As Boolean

        ''' <summary>
        ''' The default is 10 when nothing is stored.
        ''' </summary>
        Public AnzahlDerZeilenDieBeimVarieblenInsProgrammSchreibenDurchsuchtWerdenObExistieren As Integer

        Public ProgrammDefaultPath As String

        Public RunExternalApplication As AppStart

        Public ResultColorIndex As Integer

        'Clamping Number Paras
        Public ShowClampingNumber As Boolean
        Public ClampingNumSize As Double

        'Result Reading
        Public OriginAfterAbortMulti As Boolean
        Public OriginAfterAbortPallet As Boolean


        'Message Handler
        Public IgnorePcdMsg As IgnorePcdMsg_

    End Structure

    Public Structure LicenseData
        Public gintProductCode As Integer
        Public EKLizenzGueltig As Boolean
    End Structure

    Public Structure CfgFile_
        Public Single_ As String
        Public Multi_ As String
        Public Pallet_ As String
    End Structure

    ''' <summary>
    ''' Copying PCD_ copies references only. Every copy points at the same PC-DMIS Automation
    ''' objects, while ModeDCC is a plain flag copied by value.
    ''' </summary>
    Public Structure PCD_
        Public App As PCDLRN.Application
        Public Part As PCDLRN.PartProgram
        Public Parts As PCDLRN.PartPrograms
        Public Cmds As PCDLRN.Commands
        Public Cmd As PCDLRN.Command
        Public DimenCMD As PCDLRN.DimensionCmd
        Public Com As PCDLRN.Comment
        Public ExWin As PCDLRN.ExecutionWindow
        Public ModeDCC As Boolean
    End Structure

    Public Structure Variablen_
        Public Name As String
        Public VorauswahlString As String
        Public BeimStartNullen As Boolean
        Public Kommentar As String
        Public ForAll As Boolean
    End Structure
#End Region


End Module
