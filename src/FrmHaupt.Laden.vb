' Runs the main form's startup. The constructor first asks the engine whether the application may
' start. The Load handler records the CPU architecture, moves and locates the all-users settings
' folder, and runs UserRights before finishing the form setup. UserRights reads add-on settings
' from the registry or an INI file, moves PCDOI.xml, creates the Files, Sprachen and
' Files\PalletPictures folders and checks a chain of folder and registry permissions; any failed
' check makes Load exit the application. Add_Handler hooks the menu items to hover handlers that
' swap the text colour and replace each icon with a colour-inverted copy, so enter and leave undo
' each other.
Option Explicit On
Option Infer On

Imports System.Drawing.Image
Imports System.IO

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    Dim StartanzeigeZeit As Integer = 500
    'Diese Konstante wird benötigt, damit das Fenster nach dem Start geschlossen werden kann.
    ReadOnly StartanzeigeZeitMitArgument As Integer = SchliessenZeit

    ReadOnly PCDMISDongleExistiert As Boolean = True

    Dim IsAfterOnStartEvent As Boolean = False

    Dim MsgboxAngezeigt As Boolean = False

    Dim PartTerminationType As Integer = -1

    Dim ListeBoxWirdResetet As Boolean = False

    Dim MsgType As String = "" 'Warning, Error, Status
    Public PcdMsgText As String = ""
    Dim PcdErrorText As String = ""
    Dim PcdStatusText As String = ""
    Dim PcdMsgOkButtonText As String = ""


    ''' <summary>
    ''' When FormIsLoaded is already True, InitializeComponent is skipped, so the designer controls
    ''' are not created a second time. Otherwise the engine decides from the assembly name whether
    ''' the application may start, and End stops the process at once, before any control exists.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        If FormIsLoaded = False Then
            Dim PCDMIS As New Engine_PCDLRN.PCDMIS
            If Not PCDMIS.ApplicationCanBeStart(My.Application.Info.AssemblyName) Then
                End
            End If

            InitializeComponent()
        End If
    End Sub


    Private Sub Frm_Haupt_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Const bln64Bit = True
            Const TempKey As String = "PCDMIS-OI\"
            Dim SpecialFolder As Environment.SpecialFolder

            ' Is64BitProcess can only be False or True, so one of the two branches always sets
            ' UsedCPU to x86 or x64.
            If Environment.Is64BitProcess = False Then
                APPSetting.UsedCPU = "x86"
            Else
                If Environment.Is64BitProcess = bln64Bit Then
                    APPSetting.UsedCPU = "x64"
                End If
            End If

            MainKey = TempKey
            ' The startup path gets a trailing backslash so later code can append file names
            ' directly, as UserRights does with PCDOI.xml.
            APPAdresse = Application.StartupPath & "\"
            ' If the settings folder cannot be moved, the application is told to exit and Load
            ' returns before any further setup, leaving FormIsLoaded False.
            If MoveAllUserSettingsFolder() = False Then
                Application.Exit()
                Exit Sub
            End If

            ' The old path is CommonApplicationData plus the assembly name and a backslash; the
            ' current path comes from the engine and is normalised later in UserRights.
            APPSetting.OldFolderAlleUserEinstellungen = (System.Environment.GetFolderPath(SpecialFolder.CommonApplicationData).ToString & "\" & My.Application.Info.AssemblyName & "\")
            Dim Applications As New Engine.Applications
            APPSetting.FolderAlleUserEinstellungen = Applications.GetPathFolderAllUserSettings("", "Operator Interface")

            AppAsAdmin = IsAdmin()
            If DebugMode = True Then WriteLogFile("{10} " & (New System.Diagnostics.StackTrace()).GetFrame(0).GetMethod().Name & ": AppStartAsAdmin = " & AppAsAdmin)

            ' Handlers are attached once per load. Attaching a second pair would invert each icon
            ' twice per hover and leave it visibly unchanged.
            Add_Handler()

            ' The startup values are written only after UserRights succeeds, so a failed
            ' permission check leaves them untouched. Ready is always stored as False at this
            ' point.
            If UserRights() = True Then
                SaveSetting("PCDMIS-OI", "Startup", "Path", Application.StartupPath)
                SaveSetting("PCDMIS-OI", "Startup", "Name", My.Application.Info.AssemblyName)
                SaveSetting("PCDMIS-OI", "Startup", "WindowText", Application.ProductName & "  " & "Version" & " " & Application.ProductVersion & Space(10))
                SaveSetting("PCDMIS-OI", "Status", "Ready", False)

                License.gintProductCode = 180464
                FolderPCDMISSpracheEinstellungen = System.Environment.GetFolderPath(SpecialFolder.CommonApplicationData).ToString & "\WAI\" & "PC-DMIS\"

                StarteinstellungenHauptForm()
            Else
                Application.Exit()
                Exit Sub
            End If

            ' EinstellungenMenu follows Freigabe as it stands after StarteinstellungenHauptForm
            ' has run.
            EinstellungenMenu.Enabled = Freigabe

            ' FormIsLoaded is set last, so it is True only when every earlier step finished; the
            ' constructor reads it to skip InitializeComponent.
            FormIsLoaded = True
        Catch ex As Exception
            ' After an exception FormIsLoaded stays False, and the program ends.
            DebugdateiSchreibenUndSchliessen(ex.ToString, True, True)
            End
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when every folder, file and registry check passes. Each failing check
    ''' returns False at once, and an exception is logged and also ends in False.
    ''' </summary>
    Private Function UserRights() As Boolean
        ' Admin is True and serves as the second Case label below.
        Const Admin = True
        Try

            Dim UserAccessRights As New Engine.UserAccessRights(System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString)
            Dim SubApplicationPath As String

            ' SubKey is set before any RegKey call in this method.
            SubKey = "\Settings\"

            With APPSetting
                .APPEinstellungenPfadWaehlbar = CBool(RegKey("APPEinstellungenPfadWaehlbar", False))
                .FolderAlleEinstellungen = RegKey("FolderAlleEinstellungen", .FolderAlleUserEinstellungen)
                ' The backslash is appended only to a non-empty path, so C:\Data becomes C:\Data\
                ' and later concatenations such as Files or PCDOI.xml form valid paths. An empty
                ' path stays empty.
                If .FolderAlleUserEinstellungen <> "" Then
                    If .FolderAlleUserEinstellungen.EndsWith("\") = False Then .FolderAlleUserEinstellungen &= "\"
                End If
                ' The folder is created only if MkDir is permitted under CommonApplicationData;
                ' otherwise startup is refused.
                If Directory.Exists(.FolderAlleUserEinstellungen) = False Then
                    If UserAccessRights.DirectoryPermissionsExist(.FolderAlleUserEinstellungen, System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData).ToString & "\", "MkDir") = True Then
                        MkDir(.FolderAlleUserEinstellungen)
                    Else
                        Return False
                    End If
                End If

                SubApplicationPath = Application.ProductName.ToString & ".ini"
                ' With APPEinstellungenPfadWaehlbar False, the add-on settings come from the
                ' registry. With True they come from the INI file named after the product inside
                ' FolderAlleEinstellungen, with Main as the default method list.
                Select Case .APPEinstellungenPfadWaehlbar
                    Case False
                        .UseAddOns.UseAddOnStartOfOperatorInterface.Use = CBool(RegKey("UseAddOns.UseAddOnStartOfOperatorInterface", False))
                        .UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod = RegKey("UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod", "Main")
                    Case Admin
                        .UseAddOns.UseAddOnStartOfOperatorInterface.Use = CBool(IniRead("AppSettings", "UseAddOns.UseAddOnStartOfOperatorInterface", CStr(False), .FolderAlleEinstellungen & SubApplicationPath))
                        .UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod = IniRead("AppSettings", "UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod", "Main", .FolderAlleEinstellungen & SubApplicationPath)
                End Select

                ' The add-ons run here, before EinstellungenLesen, using the flag and method list
                ' just read.
                Dim AddOnsReaded As Boolean = RunAddOns(.UseAddOns.UseAddOnStartOfOperatorInterface.Use, _
                                                        .UseAddOns.UseAddOnStartOfOperatorInterface.ListOfUsedMethod, _
                                                        "At operator interface start", _
                                                        "On start of Operator Interface")

                If DebugMode = True Then WriteLogFile("{11} " & (New System.Diagnostics.StackTrace()).GetFrame(0).GetMethod().Name & ": AddOnsReaded = done")


                ' PCDOI.xml is moved from the program folder only when the all-users copy is
                ' missing. Delete rights are checked on the folder and on the source file, then
                ' the file is copied and the source deleted, so later starts find it only in the
                ' new place.
                If File.Exists(APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml") = False Then

                    UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                    If UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileDelete") = False Then
                        Return False
                    End If

                    If File.Exists(APPAdresse & "PCDOI.xml") = True Then
                        UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                        If UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPAdresse & "PCDOI.xml", "FileDelete") = False Then
                            Return False
                        End If

                        FileCopy(APPAdresse & "PCDOI.xml", APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml")
                        Kill(APPAdresse & "PCDOI.xml")
                    End If
                End If

                If DebugMode = True Then WriteLogFile("{30} " & (New System.Diagnostics.StackTrace()).GetFrame(0).GetMethod().Name & ": Call EinstellungenLesen() = Start")
                ' Settings are read only after the move step, so a freshly moved PCDOI.xml is
                ' already in the all-users folder.
                EinstellungenLesen()

                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                ' Files is created before Files\PalletPictures because the permission check for
                ' the latter targets the Files folder.
                If Directory.Exists(APPSetting.FolderAlleUserEinstellungen & "Files") = False Then
                    If UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "\", "MkDir") = True Then
                        MkDir(APPSetting.FolderAlleUserEinstellungen & "Files" & "\")
                    Else
                        Return False
                    End If
                End If

                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                If Directory.Exists(APPSetting.FolderAlleUserEinstellungen & "Sprachen\") = False Then
                    If UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "\", "MkDir") = True Then
                        MkDir(APPSetting.FolderAlleUserEinstellungen & "Sprachen\")
                    Else
                        Return False
                    End If
                End If

                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                If Directory.Exists(APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\") = False Then
                    If UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "Files\", "MkDir") = True Then
                        MkDir(APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\")
                    Else
                        Return False
                    End If
                End If

                'Registry
                Dim LicenseAccessRights As Engine.UserAccessRights = New Engine.UserAccessRights("")
                ' Write and read access are required both for a class registration key under
                ' HKEY_CLASSES_ROOT and for the key where the SaveSetting calls in Load store
                ' their values. Any single failure refuses startup.
                Dim ret As Boolean = LicenseAccessRights.WritePermissionsForRegistryExist(APPSetting.FolderAlleUserEinstellungen, "HKEY_CLASSES_ROOT\PCDLRN.Application\")
                If ret = False Then Return False
                ret = LicenseAccessRights.ReadPermissionsForRegistryKeyExist(APPSetting.FolderAlleUserEinstellungen, "HKEY_CLASSES_ROOT\PCDLRN.Application\", "(Standard)")
                If ret = False Then Return False

                ret = LicenseAccessRights.WritePermissionsForRegistryExist(.FolderAlleUserEinstellungen, "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\PCDMIS-OI\")
                If ret = False Then Return False
                ret = LicenseAccessRights.ReadPermissionsForRegistryKeyExist(.FolderAlleUserEinstellungen, "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\PCDMIS-OI\Settings\", "(Standard)")
                If ret = False Then Return False

                ' The all-users folder must allow FileCopy, FileRead, FileWrite and FileDelete,
                ' and Sprachen must allow FileCopy.
                Dim FileCopyAllowed = False
                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                FileCopyAllowed = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileCopy")
                If FileCopyAllowed = False Then Return False

                FileCopyAllowed = False
                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen & "Sprachen\")
                FileCopyAllowed = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "Sprachen\", "FileCopy")
                If FileCopyAllowed = False Then Return False

                Dim FileRead As Boolean
                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                FileRead = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileRead")
                If FileRead = False Then Return False

                Dim FileWrite As Boolean
                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                FileWrite = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileWrite")
                If FileWrite = False Then Return False

                Dim FileDelete As Boolean
                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen)
                FileDelete = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen, "FileDelete")
                If FileDelete = False Then Return False

                ' FolderAlleEinstellungen is checked separately for FileWrite because it comes
                ' from the registry and can differ from the all-users folder.
                UserAccessRights = New Engine.UserAccessRights(APPSetting.FolderAlleEinstellungen)
                FileWrite = UserAccessRights.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleEinstellungen, "FileWrite")
                If FileWrite = False Then Return False

                Return True
            End With
        Catch ex As Exception
            ' Only the stack trace is logged; execution then reaches the final Return False.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Attaches the same enter and leave handlers to top-level menu entries, their drop-down items
    ''' and one level below. Any error inside the loops is ignored and execution continues with the
    ''' next statement.
    ''' </summary>
    Private Sub Add_Handler()
        On Error Resume Next
        For Each mainMenuItem As ToolStripMenuItem In Me.MenuLeiste.Items
            AddHandler mainMenuItem.MouseEnter, AddressOf DateiMenu_MouseEnter
            AddHandler mainMenuItem.MouseLeave, AddressOf DateiMenu_MouseLeave
            For Each item As ToolStripMenuItem In mainMenuItem.DropDownItems
                AddHandler item.MouseEnter, AddressOf DateiMenu_MouseEnter
                AddHandler item.MouseLeave, AddressOf DateiMenu_MouseLeave
                For Each subitem As ToolStripMenuItem In item.DropDownItems
                    AddHandler subitem.MouseEnter, AddressOf DateiMenu_MouseEnter
                    AddHandler subitem.MouseLeave, AddressOf DateiMenu_MouseLeave
                Next
            Next
        Next
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' The text turns black and the icon is replaced by an inverted copy. The old image is disposed
    ''' so each swap does not leave a bitmap behind. Items owned by SpracheMenu keep their icons,
    ''' and exceptions are swallowed so a hover cannot interrupt the menu.
    ''' </summary>
    Private Sub DateiMenu_MouseEnter(sender As Object, e As EventArgs)
        Try
            Dim Control As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Control.ForeColor = Color.Black
            If Control.OwnerItem IsNot SpracheMenu Then
                If Not Control.Image Is Nothing Then
                    Dim OldImage As Image = Control.Image
                    Control.Image = InvertImageColors(OldImage)
                    OldImage.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors MouseEnter: white text and a second inversion, which restores the original colours
    ''' because 255 - (255 - x) = x. The two handlers must stay symmetric or the icons drift away
    ''' from their originals.
    ''' </summary>
    Private Sub DateiMenu_MouseLeave(sender As Object, e As EventArgs)
        Try
            Dim Control As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
            Control.ForeColor = Color.White
            If Control.OwnerItem IsNot SpracheMenu Then
                If Not Control.Image Is Nothing Then
                    Dim OldImage As Image = Control.Image
                    Control.Image = InvertImageColors(OldImage)
                    OldImage.Dispose()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the image into a new Bitmap and inverts each RGB channel while keeping alpha. For
    ''' example, ARGB(255, 10, 200, 0) becomes (255, 245, 55, 255). GetPixel and SetPixel visit
    ''' every pixel, so the cost grows with icon area.
    ''' </summary>
    Private Function InvertImageColors(img As Image) As Image
        Dim bmap As New Bitmap(img)
        For j = 0 To bmap.Height - 1
            For i = 0 To bmap.Width - 1
                Dim oldColor As Color = bmap.GetPixel(i, j)
                Dim newColor As Color = Color.FromArgb(oldColor.A, 255 - oldColor.R, 255 - oldColor.G, 255 - oldColor.B)
                bmap.SetPixel(i, j, newColor)
            Next
        Next
        ' The caller owns the returned bitmap and disposes it on the next swap; the input image is
        ' left unchanged.
        Return bmap
    End Function

End Class
