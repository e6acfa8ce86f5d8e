Imports System.IO
Imports System.Threading
Imports Engine

Partial Public Class FrmHaupt
    Inherits Form

    ''' <summary>
    ''' Moves PC-DMIS OI settings from ProgramData to Public Documents.
    ''' Checks the required access permissions before deleting or moving.
    ''' </summary>
    ''' <returns>True if successful, False otherwise.</returns>
    Public Function MoveAllUserSettingsFolder() As Boolean
        '' Sucht im ProgramDaten Ordner den Ordner mit der Anwendung "PCDMIS-Operator Interface"
        '' Findet er den Ordner wird er wie im Folgenden Verschoben.
        '' "..\ProgramData\PCDMIS-Operator Interface\" muss verschoben werden nach:
        '' "..\Public Documents\...\PCDMIS-Operator Interface\"
        '' Change Log
        '' ==========
        '' New Function
        '' # MoveAllUserSettingsFolder
        Try
            Dim sourceDirectory As String
            Dim destinationDirectory As String
            Dim destinationDocumentFoldersBase As String

            ' Only the first "|"-separated argument is checked, with slashes removed and case
            ' ignored. For example, "/debug|x" and "LOG" both turn on DebugMode. DebugMode is set
            ' here, before any log call in this method.
            If Command.ToString.Trim <> "" Then
                Dim arg As String() = Command.ToString.Split("|"c)

                If arg.Length > 0 Then

                    Select Case arg(0).Trim.Replace("/", "").ToUpper
                        Case "DEBUG", "LOG", "LOGGING"
                            DebugMode = True
                    End Select
                End If
            End If

            ' ------------------------
            ' Declarations
            ' ------------------------
            ' ProgramData settings folder, where the settings currently reside.
            ' This path is used as a reference directory for checking access permissions.
            sourceDirectory = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\" &
                         My.Application.Info.AssemblyName & "\"

            ' Public Documents folder, where the destination folder will be created.
            destinationDocumentFoldersBase = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments).ToString & "\Zentravex\"

            ' Destination folder in Public Documents where the ProgramData settings will be moved.
            destinationDirectory = destinationDocumentFoldersBase & My.Application.Info.AssemblyName & "\"

            Dim accessRigts As UserAccessRights = New UserAccessRights(sourceDirectory)

            ' ------------------------
            ' Execute the move operation
            ' ------------------------
            Select Case (Directory.Exists(sourceDirectory) And File.Exists(sourceDirectory & "PCDOI.ini") And
               Not File.Exists(destinationDirectory & "PCDOI.ini"))

                Case True

                    ' If the destination folder already exists without PCDOI.ini, nothing is
                    ' moved, SettingsMovedToPublic is left unchanged and the method still returns
                    ' True.
                    If Not Directory.Exists(destinationDirectory) Then

                        If Not Directory.Exists(destinationDocumentFoldersBase) Then
                            MkDir(destinationDocumentFoldersBase)
                        End If

                        ' ------------------------
                        ' Prepare log file in ProDirrectory
                        ' ------------------------
                        LogFileName = Path.Combine(sourceDirectory, "OperatorInterface.log")

                        ' The old log is deleted before the move so it is not carried along. If it
                        ' cannot be deleted, the method returns False and the settings stay in
                        ' ProgramData.
                        If File.Exists(LogFileName) Then

                            Dim CanDelete As Boolean = accessRigts.DirectoryPermissionsExist(destinationDocumentFoldersBase, LogFileName, "FileDelete")

                            If CanDelete Then
                                File.Delete(LogFileName)
                            Else
                                Return False
                            End If

                        End If

                        ' ------------------------
                        ' Check PCDMIS version/folder
                        ' ------------------------
                        Dim ProFolder As String = Split(sourceDirectory, "\", -1, CompareMethod.Binary)(Split(sourceDirectory, "\",
                                                                            -1, CompareMethod.Binary).Length - 2)

                        '-------------------------------------------------------------------------------------   
                        ' Versuchen vorhandene Instanzen von PC-DMIS zu schließen. Sollte die größte Version sein
                        '-------------------------------------------------------------------------------------                          
                        ' Falls noch vorhanden kann nur noch ein Prozess beendet werden, 
                        ' prozess ist nicht mehr so einfach zu beenden.
                        ' interne Schleife
                        NachFensterSuchenUndSchliessen(ProFolder)

                        ' ------------------------
                        ' Create a temporary part program if PCDMIS is running
                        ' ------------------------
                        If ProcessGeoeffnet("PCDLRN") Then

                            ' Attaches to the PC-DMIS instance that is already running, found by
                            ' its COM class name, instead of starting a new one.
                            If IsNothing(PCD.App) Then PCD.App = CType(GetObject("", "PCDLRN.Application"), PCDLRN.Application)
                            ' The current visibility is saved here so it can be restored once the
                            ' temporary part program has been handled.
                            Dim Visible As Boolean = PCD.App.Visible

                            PCD.App.Visible = False

                            '-------------------------------------------------------------------------------------
                            ' Sollten noch welche laufen schließen.
                            ' (selten aber möglich wenn PCD sich nicht vollständig geöffnet hat)
                            '-------------------------------------------------------------------------------------
                            CloseAllPartPrograms(PCD.App.Visible)
                            Thread.Sleep(200)

                            If DebugMode Then WriteLogFile("{1} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": PCD.App.Visible = " & CStr(PCD.App.Visible))

                            ' For example, this gives
                            ' "C:\Users\Public\Documents\Zentravex\PC-DMIS\TempPP.prg" when
                            ' CommonDocuments is the usual Public Documents folder.
                            Dim TempPP As String = Path.Combine(destinationDocumentFoldersBase, "PC-DMIS\TempPP.prg")

                            ' Both delete rights on the PC-DMIS subfolder and write rights on
                            ' TempPP are needed. Without either one, the method returns False
                            ' before anything is moved.
                            Dim accCan As Boolean = accessRigts.DirectoryPermissionsExist(destinationDocumentFoldersBase,
                                                                      destinationDocumentFoldersBase & "PC-DMIS", "FileDelete")
                            Dim filCan As Boolean = accessRigts.DirectoryPermissionsExist(destinationDocumentFoldersBase,
                                                                      TempPP, "FileWrite")

                            If accCan AndAlso filCan Then
                                ' An old TempPP is deleted so that Add always creates a new file.
                                If File.Exists(TempPP) Then File.Delete(TempPP)
                                ' The temporary program is created offline in inches. The wait
                                ' that follows gives PC-DMIS time to finish opening it.
                                PCD.Part = PCD.App.PartPrograms.Add(TempPP, PCDLRN.UNITTYPE.INCH, "OFFLINE", "PRESET")
                                Thread.Sleep(500)

                                If DebugMode Then WriteLogFile("{2} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": Can write file <" & TempPP & "> = true")
                            Else
                                If DebugMode Then WriteLogFile("{3} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": Can write file <" & TempPP & "> = FALSE")
                                PCD.App.Visible = Visible
                                Return False
                            End If

                            '-------------------------------------------------------------------------------------
                            ' Sollten noch welche laufen schließen.
                            ' (selten aber möglich wenn PCD sich nicht vollständig geöffnet hat)
                            '-------------------------------------------------------------------------------------
                            CloseAllPartPrograms(PCD.App.Visible)
                            If DebugMode Then WriteLogFile("{4} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": Open routines count = " & CStr(PCD.App.PartPrograms.Count))
                            Thread.Sleep(200)

                            PCD.App.Visible = Visible

                            If DebugMode Then WriteLogFile("{5} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": PCD.App.Visible = " & CStr(PCD.App.Visible))

                        Else
                            ' If PC-DMIS is not running, the user is informed and nothing is
                            ' moved.
                            InfoPCDMISNichtAktiv()
                            Return False
                        End If


                        ' Moving a folder removes the source, so delete rights are checked on the
                        ' source folder itself before the move.
                        Dim access As UserAccessRights = New UserAccessRights(sourceDirectory)
                        Dim CanD As Boolean = access.DirectoryPermissionsExist(sourceDirectory, sourceDirectory, "FileDelete")

                        If CanD Then
                            ' ------------------------
                            ' Move directory
                            ' ------------------------
                            My.Computer.FileSystem.MoveDirectory(sourceDirectory, destinationDirectory)
                            ' After the move, logging continues in the new folder, because the old
                            ' log path no longer exists.
                            LogFileName = Path.Combine(destinationDirectory, "OperatorInterface.log")
                        Else
                            Return False
                        End If

                        ' This flag is set only after the move has succeeded. Every early return
                        ' leaves it unchanged.
                        SettingsMovedToPublic = True

                    End If

                ' On every later start, the log in the destination is deleted, so each run begins
                ' with an empty log.
                Case False
                    Select Case (Directory.Exists(destinationDirectory))

                        Case False
                            If Not Directory.Exists(destinationDocumentFoldersBase) Then
                                MkDir(destinationDocumentFoldersBase)
                            End If

                            ' ------------------------
                            ' Prepare log file in ProjectDirectory
                            ' ------------------------
                            LogFileName = Path.Combine(destinationDirectory, "OperatorInterface.log")
                            If File.Exists(LogFileName) Then File.Delete(LogFileName)

                        Case True
                            ' ------------------------
                            ' Prepare log file in ProjectDirectory
                            ' ------------------------
                            LogFileName = Path.Combine(destinationDirectory, "OperatorInterface.log")
                            If File.Exists(LogFileName) Then File.Delete(LogFileName)

                    End Select

            End Select

            If DebugMode Then WriteLogFile("{6} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": Action = done")
            Return True

        Catch ex As Exception
            If DebugMode Then WriteLogFile("{6c} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": Action = FALSE")
            ' Any exception is logged with its stack trace and makes the method return False.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False

    End Function


    ''' <summary>
    ''' Updates settings after moving user data to public folder.
    ''' Fixes paths in settings files to point to the new folder.
    ''' </summary>
    Private Sub RenameOldProgramDataSettings()
        Try
            '-------------------------------
            ' Change Log
            '-------------------------------
            ' New Function
            ' # RenameOldProgramDataSettings created
            '-------------------------------
            ' ChangeLog
            '-------------------------------
            ' Changed to new Narmespace
            ' # PCDMIS_OI.Engine.*

            '-------------------------------
            ' Dekarations
            '-------------------------------
            ' Parent folder of the project data
            Dim FolderProgramData As String

            ' The first pass replaces the previous user-settings folder with the current one.
            With APPSetting

                ' ------------------------
                ' Update paths in settings
                ' ------------------------
                .BarcodeFileForReading = .BarcodeFileForReading.Replace(.OldFolderAlleUserEinstellungen, .FolderAlleUserEinstellungen)
                .FolderAlleEinstellungen = .FolderAlleEinstellungen.Replace(.OldFolderAlleUserEinstellungen, .FolderAlleUserEinstellungen)
                ' FolderAlleUserEinstellungen is rewritten here. Every later use in this method,
                ' including the file paths below, uses the updated value.
                .FolderAlleUserEinstellungen = .FolderAlleUserEinstellungen.Replace(.OldFolderAlleUserEinstellungen, .FolderAlleUserEinstellungen)
                .FolderForErgebnisKonverterInfos = .FolderForErgebnisKonverterInfos.Replace(.OldFolderAlleUserEinstellungen, .FolderAlleUserEinstellungen)
                .ProgrammDefaultPath = .ProgrammDefaultPath.Replace(.OldFolderAlleUserEinstellungen, .FolderAlleUserEinstellungen)
                .ProgrammkopiePfad = .ProgrammkopiePfad.Replace(.OldFolderAlleUserEinstellungen, .FolderAlleUserEinstellungen)

                ' ------------------------
                ' Update paths in CMDList
                ' ------------------------
                If File.Exists(.FolderAlleUserEinstellungen & "CmdsList.set") Then
                    ' CmdsList.set is rewritten first and read afterwards. That way the list file
                    ' names taken from it already point to the new folder.
                    ReplaceTheOldProgramDataFolderInsideOfList(.FolderAlleUserEinstellungen & "CmdsList.set")

                    Dim fileNr As Integer = FreeFile()
                    Dim ZeilenCmdsList As New List(Of String)
                    FileOpen(fileNr, .FolderAlleUserEinstellungen & "CmdsList.set", OpenMode.Input)

                    Do While Not EOF(fileNr)
                        ZeilenCmdsList.Add(LineInput(fileNr))
                    Loop
                    Dim inhaltAlleXML = String.Empty
                    FileClose(fileNr)

                    Dim newlist As New List(Of String)
                    Dim TheOldListName As String = String.Empty

                    For i As Integer = 0 To ZeilenCmdsList.Count - 1
                        ' Only lines with at least one ";" are used. The second field holds the
                        ' list file name. For example, "A;C:\x\L1.lst" gives "C:\x\L1.lst". Lines
                        ' without ";" are skipped.
                        If Split(ZeilenCmdsList(i), ";", -1, CompareMethod.Binary).Length > 1 Then
                            TheOldListName = Split(ZeilenCmdsList(i), ";", -1, CompareMethod.Binary)(1)
                            ReplaceTheOldProgramDataFolderInsideOfList(TheOldListName)
                        End If
                    Next
                End If

                ' ------------------------
                ' Update paths in other settings files
                ' ------------------------
                If File.Exists(.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini") Then ReplaceTheOldProgramDataFolderInsideOfList(.FolderAlleUserEinstellungen & "EinzellaufEinrichtung.ini")
                If File.Exists(.FolderAlleUserEinstellungen & "ListenListe.ini") Then ReplaceTheOldProgramDataFolderInsideOfList(.FolderAlleUserEinstellungen & "ListenListe.ini")
                If File.Exists(.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini") Then ReplaceTheOldProgramDataFolderInsideOfList(.FolderAlleUserEinstellungen & "PalettenprogrammeListe.ini")

            End With

            ' ------------------------
            ' Replace old ProgramData path in APPSetting fields posible with old fater
            ' ------------------------

            FolderProgramData = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString() & "\" &
                    My.Application.Info.AssemblyName & "\"

            ' The second pass replaces the actual ProgramData path of this application. This
            ' covers values that still hold it, whatever the previous folder was. Unlike the first
            ' pass, each value is checked for Nothing before it is changed.
            With APPSetting
                ' Update paths if not nothing
                If Not IsNothing(PfadImportGUIMehrlauf) Then PfadImportGUIMehrlauf = PfadImportGUIMehrlauf.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(PfadImportGUIEinzelllauf) Then PfadImportGUIEinzelllauf = PfadImportGUIEinzelllauf.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.BarcodeFileForReading) Then .BarcodeFileForReading = .BarcodeFileForReading.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.GeladeneListe.Einzellauf) Then .GeladeneListe.Einzellauf = .GeladeneListe.Einzellauf.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.GeladeneListe.Mehrfachlauf.Messauftrag) Then .GeladeneListe.Mehrfachlauf.Messauftrag = .GeladeneListe.Mehrfachlauf.Messauftrag.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(PfadBildEinzelllauf) Then PfadBildEinzelllauf = PfadBildEinzelllauf.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.ProgrammDefaultPath) Then .ProgrammDefaultPath = .ProgrammDefaultPath.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.ProgrammkopiePfad) Then .ProgrammkopiePfad = .ProgrammkopiePfad.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.RunExternalApplication.AplicationFullName) Then .RunExternalApplication.AplicationFullName = .RunExternalApplication.AplicationFullName.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.StartProgrammNameEinfachlauf) Then .StartProgrammNameEinfachlauf = .StartProgrammNameEinfachlauf.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
                If Not IsNothing(.StartProgrammNamePalettenlauf) Then .StartProgrammNamePalettenlauf = .StartProgrammNamePalettenlauf.Replace(FolderProgramData, .FolderAlleUserEinstellungen)
            End With

            If DebugMode Then WriteLogFile("{53} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": RenameOldProgramDataSettings = done")

        Catch ex As Exception
            '-------------------------------
            ' Fehlermeldung in Datei und Konsole schreiben
            '-------------------------------
            If DebugMode Then WriteLogFile("{53c} " & (New StackTrace).GetFrame(0).GetMethod.Name & ": RenameOldProgramDataSettings = FALSE")
            ' Errors end the method after being logged, and the caller gets no result. Values
            ' already rewritten before the error keep their new paths.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the pallet tab between the program settings view (True) and the list of pallet
    ''' programs (False). The list menus stay available in both views; import is not offered here.
    ''' </summary>
    Public Sub AnsichtProgrammeinstellungen(ByVal Anzeigen As Boolean)
        Try
            dgvMessauftragListenPalettenlauf.Visible = Not Anzeigen
            ListeMenu.Visible = Not Anzeigen
            NeuMenue.Visible = True
            ListeLadenMenu.Visible = True
            ListeSpeichernMenu.Visible = True
            ImportMenu.Visible = False
            HauptleisteAnzeige()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Double click on the barcode file menu: only acts when starting by barcode is active. The
    ''' work (monitoring on/off or one read) happens in TimerCopyBarcodeFromFile_Tick.
    ''' </summary>
    Public Sub MenueBarcodeFileReadingActivateDoubleClick() Handles MenueBarcodeFileReadingActivate.DoubleClick
        Try
            If APPSetting.StartMitBarCodeActiv = True Then
                TimerCopyBarcodeFromFile.Start()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' The dialog for saving the job lists, reached through the main window. It is the same
    ''' default instance that the modules use directly.
    ''' </summary>
    Public ReadOnly Property frmSpeichernMarkiert As Global.PCDMIS_OI.frmSpeichernMarkiert
        Get
            Return My.Forms.frmSpeichernMarkiert
        End Get
    End Property

End Class
