' Prepares the machine-wide settings folder and checks file and registry access before the main
' form is first shown. The bitness is derived from the runtime path. A settings file is moved from
' the program folder into the all-users folder, settings are read, and the needed subfolders are
' created. A series of folder and registry permission checks follows. Startup values are then
' written to the registry and StarteinstellungenHauptForm runs, and any failed check or exception
' ends the process at once.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Engine
Imports System.IO

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

    Dim StartanzeigeZeit As Integer = 5000
    Dim StartanzeigeZeitMitArgument As Integer = 100

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frm_Haupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim iCodeBaseLen As Integer
            ' Split yields one element when "Framework64" is absent from the CodeBase path, and
            ' two when it occurs once (for example ".../Framework64/v4.0.30319/mscorlib.dll"), so
            ' a length of 1 means x86 and anything else means x64.
            iCodeBaseLen = Split(My.Application.Info.LoadedAssemblies(0).CodeBase, "Framework64").Length
            If iCodeBaseLen = 1 Then
                APPSetting.UsedCPU = "x86"
            Else
                APPSetting.UsedCPU = "x64"
            End If
            MainKey = "PCDMIS-OI\"
            ' The trailing backslash lets file names such as "PCDOI.xml" be appended directly.
            APPAdresse = Application.StartupPath & "\"

            ' For example, "C:\ProgramData" plus "\" plus the assembly name plus "\"; the trailing
            ' backslash is relied on by every later concatenation.
            APPSetting.FolderAlleUserEinstellungen = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\" & My.Application.Info.AssemblyName & "\"
            Dim AccessRights As New UserAccessRights(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString)
            If Not System.IO.Directory.Exists(APPSetting.FolderAlleUserEinstellungen) Then
                ' The MkDir right is checked on the parent CommonApplicationData folder, because
                ' the target does not exist yet. On False, End stops the process immediately; the
                ' Catch below does not intercept it.
                Dim FileExists As Boolean = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\", "MkDir")
                If FileExists = True Then
                    MkDir(APPSetting.FolderAlleUserEinstellungen)
                Else
                    End
                End If
            End If
            ' The move runs only when the all-users folder has no PCDOI.xml yet, so an existing
            ' copy there is never overwritten.
            If Not File.Exists(APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml") Then
                AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                ' Delete permission on the all-users folder is required here even when the program
                ' folder holds no PCDOI.xml to move.
                Dim FileExists As Boolean = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileDelete")
                If FileExists = True Then
                Else
                    End
                End If
                If File.Exists(APPAdresse & "PCDOI.xml") Then
                    AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                    FileExists = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPAdresse & "PCDOI.xml", "FileDelete")
                    If FileExists = True Then
                    Else
                        End
                    End If
                    ' Copy before Kill turns the pair into a move. If the copy throws, Kill is
                    ' skipped and the source file stays, while the Catch ends the program.
                    Microsoft.VisualBasic.FileCopy(APPAdresse & "PCDOI.xml", APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml")
                    Kill(APPAdresse & "PCDOI.xml")
                End If
            End If
            ' EinstellungenLesen is called only after the migration step, so it runs with
            ' PCDOI.xml already moved, and before the subfolders below are created.
            EinstellungenLesen()
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            If Not Directory.Exists(APPSetting.FolderAlleUserEinstellungen & "Files") Then
                ' Permission is checked on the all-users folder itself, the parent of the "Files"
                ' folder to be created.
                Dim FileExists As Boolean = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "\", "MkDir")
                If FileExists = True Then
                    MkDir(APPSetting.FolderAlleUserEinstellungen & "Files\")
                Else
                    End
                End If
            End If
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            If Not Directory.Exists(APPSetting.FolderAlleUserEinstellungen & "Sprachen\") Then
                Dim FileExists As Boolean = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "\", "MkDir")
                If FileExists = True Then
                    MkDir(APPSetting.FolderAlleUserEinstellungen & "Sprachen\")
                Else
                    End
                End If
            End If
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            ' This check targets "Files\", so it relies on the block above having already ensured
            ' that "Files" exists.
            If Not Directory.Exists(APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\") Then
                Dim FileExists As Boolean = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "Files\", "MkDir")
                If FileExists = True Then
                    MkDir(APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\")
                Else
                    End
                End If
            End If
            ' One instance with an empty path serves all four registry checks, because each call
            ' passes its own key.
            Dim AccessRightsReg As New UserAccessRights("")
            ' The write and read checks cover two keys, the PC-DMIS class key under
            ' HKEY_CLASSES_ROOT and this program's settings key under HKEY_CURRENT_USER. A False
            ' from any of the four ends the program.
            Dim WritePermissionsForRegistry As Boolean = AccessRightsReg.WritePermissionsForRegistryExist(APPSetting.FolderAlleUserEinstellungen, "HKEY_CLASSES_ROOT\PCDLRN.Application\")
            If WritePermissionsForRegistry = True Then
            Else
                End
            End If
            Dim ReadPermissionsForRegistryKey As Boolean = AccessRightsReg.ReadPermissionsForRegistryKeyExist(APPSetting.FolderAlleUserEinstellungen, "HKEY_CLASSES_ROOT\PCDLRN.Application\", "(Standard)")
            If ReadPermissionsForRegistryKey = True Then
            Else
                End
            End If
            ' This is the key under which VB's SaveSetting stores values for the "PCDMIS-OI"
            ' application, so the SaveSetting calls further down depend on this check.
            WritePermissionsForRegistry = AccessRightsReg.WritePermissionsForRegistryExist(APPSetting.FolderAlleUserEinstellungen, "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\PCDMIS-OI\")
            If WritePermissionsForRegistry = True Then
            Else
                End
            End If
            ReadPermissionsForRegistryKey = AccessRightsReg.ReadPermissionsForRegistryKeyExist(APPSetting.FolderAlleUserEinstellungen, "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\PCDMIS-OI\Settings\", "(Standard)")
            If ReadPermissionsForRegistryKey = True Then
            Else
                End
            End If
            Dim AccessFileAllUserFolder As Boolean = False
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            ' FileCopy, FileRead, FileWrite and FileDelete are each checked in turn on the
            ' all-users folder, and FileCopy also on its "Sprachen" subfolder.
            AccessFileAllUserFolder = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileCopy")
            If AccessFileAllUserFolder = True Then
            Else
                End
            End If

            AccessFileAllUserFolder = False
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen & "Sprachen\")
            AccessFileAllUserFolder = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "Sprachen\", "FileCopy")
            If AccessFileAllUserFolder = True Then
            Else
                End
            End If


            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            Dim AccessFilePCDMISSpracheExist As Boolean = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileRead")
            If AccessFilePCDMISSpracheExist = True Then
            Else
                End
            End If
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            AccessFilePCDMISSpracheExist = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileWrite")
            If AccessFilePCDMISSpracheExist = True Then
            Else
                End
            End If
            AccessRights = New UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
            AccessFilePCDMISSpracheExist = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileDelete")
            If AccessFilePCDMISSpracheExist = True Then
            Else
                End
            End If
            ' This uses FolderAlleEinstellungen, a different field from
            ' FolderAlleUserEinstellungen, and it is only read after EinstellungenLesen has run.
            AccessRights = New UserAccessRights(APPSetting.FolderAlleEinstellungen)
            AccessFilePCDMISSpracheExist = AccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleEinstellungen, "FileWrite")
            If AccessFilePCDMISSpracheExist = True Then
            Else
                End
            End If
            ' SaveSetting writes under HKEY_CURRENT_USER\Software\VB and VBA Program
            ' Settings\PCDMIS-OI, in sections Startup and Status.
            SaveSetting("PCDMIS-OI", "Startup", "Path", Application.StartupPath)
            SaveSetting("PCDMIS-OI", "Startup", "Name", My.Application.Info.AssemblyName)
            SaveSetting("PCDMIS-OI", "Startup", "WindowText", Application.ProductName & "  Version " & Application.ProductVersion & "          ")
            ' CStr(False) stores the text "False", so readers of this value must compare strings.
            SaveSetting("PCDMIS-OI", "Status", "Ready", CStr(False))

            ' The product code and the language folder are set before StarteinstellungenHauptForm
            ' so that they are available when it runs.
            License.gintProductCode = 180464
            FolderPCDMISSpracheEinstellungen = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\WAI\PC-DMIS\"
            ' This runs only if every check above passed; any earlier End or exception means it
            ' never runs.
            StarteinstellungenHauptForm()
            Refresh()
        Catch ex As Exception
            ' An exception anywhere above skips all remaining steps, including
            ' StarteinstellungenHauptForm. The full exception text is passed on, and the program
            ' ends.
            DebugdateiSchreibenUndSchliessen(ex.ToString)
            End
        End Try

    End Sub

End Class
