' What start-up sets before a job runs (FrmHaupt's Load ends at the licence check, so the tests set it
' themselves), and a UI thread with a message loop for the forms and timers.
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
        APPSetting.FolderAlleUserEinstellungen = Ordner
        APPSetting.FolderAlleEinstellungen = Ordner
        PCD.App = New PCDLRN.Application()
        PCD.Parts = PCD.App.PartPrograms
        Dim Haupt As FrmHaupt = Global.PCDMIS_OI.My.MyProject.Forms.FrmHaupt
        Dim h As IntPtr = Haupt.Handle
        Languege.curSprache = Sprache
        SpracheLaden()
        Return Haupt
    End Function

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
