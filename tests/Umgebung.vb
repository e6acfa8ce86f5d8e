' What start-up sets before a job runs (FrmHaupt's Load ends at the licence check, so the tests set it
' themselves), and a UI thread with a message loop for the forms and timers.
Imports System.Reflection
Imports System.Threading
Imports PCDMIS_OI

Public Module Umgebung

    ''' <summary>Runs the body on a new STA thread: its own default instances of the forms (My.Forms).</summary>
    Public Sub ImUiThread(Rumpf As Action)
        Dim Fehler As Exception = Nothing
        Dim T As New Thread(Sub()
                                Try
                                    Rumpf()
                                Catch ex As Exception
                                    Fehler = ex
                                Finally
                                    ' The host stand-in has one event object for the whole process: this thread's main
                                    ' window stops listening, or the next test's run would Invoke into this dead thread.
                                    Dim Haupt As FrmHaupt = Global.PCDMIS_OI.My.MyProject.Forms.m_FrmHaupt
                                    If Haupt IsNot Nothing Then GetType(FrmHaupt).GetProperty("PCD_Events", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Haupt, Nothing)
                                    ' Listeners a test added to the host's events go as well.
                                    Dim Ereignisse As Object = New PCDLRN.Application().ApplicationEvents
                                    For Each Feld In Ereignisse.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(f) GetType([Delegate]).IsAssignableFrom(f.FieldType))
                                        Feld.SetValue(Ereignisse, Nothing)
                                    Next
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        f.Dispose()
                                    Next
                                End Try
                            End Sub)
        T.SetApartmentState(ApartmentState.STA)
        T.Start()
        T.Join()
        If Fehler IsNot Nothing Then Throw New Exception(Fehler.Message, Fehler)
    End Sub

    ''' <summary>A fresh settings folder, settings read, language loaded, the host stand-in attached;
    ''' returns the main window (default instance, handle created, Load not run).</summary>
    Public Function Starten(Optional Sprache As String = "Deutsch") As FrmHaupt
        Dim Ordner As String = Path.Combine(Path.GetTempPath(), "oi-test-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Ordner & "Files/PalletPictures")
        Directory.CreateDirectory(Ordner & "Sprachen")
        MainKey = "PCDMIS-OI-Test-" & Process.GetCurrentProcess().Id & "\"
        SubKey = "\Settings\"
        APPAdresse = Path.GetDirectoryName(GetType(FrmHaupt).Assembly.Location) & "/"
        Try
            DeleteSetting(MainKey.TrimEnd("\"c))
        Catch ex As ArgumentException
        End Try
        APPSetting.FolderAlleUserEinstellungen = Ordner
        APPSetting.FolderAlleEinstellungen = Ordner
        EinstellungenLesen()
        ' No run is going on at start-up (a test before may have left one unfinished).
        MessauftragLaeuft = False
        APPSetting.WirdGemessen = False
        APPSetting.FolderAlleUserEinstellungen = Ordner
        APPSetting.FolderAlleEinstellungen = Ordner
        HostProzessStarten()
        PCD.App = New PCDLRN.Application()
        PCD.Parts = PCD.App.PartPrograms
        ' The host has no part program open (one host for the whole test run).
        PCD.Parts.CloseAll()
        PCD.Part = Nothing
        PP_Geöffnet = False
        Dim Haupt As FrmHaupt = Global.PCDMIS_OI.My.MyProject.Forms.FrmHaupt
        Dim h As IntPtr = Haupt.Handle
        Languege.curSprache = Sprache
        SpracheLaden()
        Return Haupt
    End Function

    ''' <summary>The main window counts as created: Show() (the dialogs and the end of a run show it again) then
    ''' does not run its Load, which ends at the licence check (Mono: Control.is_created).</summary>
    Public Function OhneLoad(Haupt As FrmHaupt) As FrmHaupt
        GetType(Control).GetField("is_created", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(Haupt, True)
        Return Haupt
    End Function

    ''' <summary>Die eigene Sichtbarkeit eines Steuerelements (ohne die seiner nie gezeigten Eltern; Mono).</summary>
    Public Function Sichtbar(c As Control) As Boolean
        Return CBool(GetType(Control).GetField("is_visible", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c))
    End Function

    ''' <summary>A click on a control of the never-shown main window (PerformClick needs it visible; a
    ''' PictureBox has none): OnClick raises the Click event.</summary>
    Public Sub Klicken(Element As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Element, {EventArgs.Empty})
    End Sub

    Private HostsVorher As List(Of Integer)

    ''' <summary>The host program runs before the operator interface (as a user starts it): the stand-in
    ''' process PCDLRN is started once, and what this test run started is ended with it.</summary>
    Public Sub HostProzessStarten()
        If Process.GetProcessesByName("PCDLRN").Length > 0 Then Return
        If HostsVorher Is Nothing Then
            HostsVorher = Process.GetProcessesByName("PCDLRN").Select(Function(p) p.Id).ToList()
            AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                                For Each Host In Process.GetProcessesByName("PCDLRN").Where(Function(p) Not HostsVorher.Contains(p.Id))
                                                                    Host.Kill()
                                                                Next
                                                            End Sub
        End If
        Process.Start("mono", """" & Path.Combine(Path.GetDirectoryName(GetType(FrmHaupt).Assembly.Location), "PCDLRN.exe") & """").WaitForExit()
    End Sub

    ''' <summary>Answers the next modal dialog the code opens (call it before the code, on the UI thread):
    ''' a file dialog gets the file name(s) and its Open/Save button, a folder dialog the folder and OK,
    ''' a message box is closed. Reaches into Mono's dialog forms, so it works only under Mono.</summary>
    Public Sub DialogBeantworten(ParamArray Antworten() As String)
        Dim NP As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim T As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       T.Dispose() : f.Close() : Exit For
                                   ElseIf f.GetType().Name = "DialogForm" Then
                                       T.Dispose()
                                       Dim Dialog As Object = f.GetType().GetField("owner", NP).GetValue(f)
                                       If TypeOf Dialog Is FileDialog Then
                                           CType(GetType(FileDialog).GetField("fileNameComboBox", NP).GetValue(Dialog), ComboBox).Text =
                                               If(Antworten.Length = 1, Antworten(0), String.Join(" ", Antworten.Select(Function(a) ChrW(34) & a & ChrW(34))))
                                           GetType(FileDialog).GetMethod("OnClickOpenSaveButton", NP).Invoke(Dialog, {Nothing, EventArgs.Empty})
                                       Else
                                           GetType(FolderBrowserDialog).GetField("selectedPath", NP).SetValue(Dialog, Antworten(0))
                                           GetType(FolderBrowserDialog).GetMethod("OnClickOKButton", NP).Invoke(Dialog, {Nothing, EventArgs.Empty})
                                       End If
                                       Exit For
                                   End If
                               Next
                           End Sub
        T.Start()
    End Sub

    ''' <summary>Lets the message loop run until the condition holds (timers, Invoke); False after the time.</summary>
    Public Function WartenBis(Bedingung As Func(Of Boolean), Optional Sekunden As Integer = 20) As Boolean
        Dim Ende As Date = Now.AddSeconds(Sekunden)
        Do Until Bedingung()
            If Now > Ende Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function
End Module
