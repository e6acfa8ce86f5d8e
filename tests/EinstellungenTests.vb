Imports System.Drawing
Imports PCDMIS_OI

Public Class EinstellungenTests

    ''' <summary>Öffnet die Einstellungen über das Menü (wie nach dem Start ohne Passwort: freigegeben).</summary>
    Private Function EinstellungenOeffnen(Haupt As FrmHaupt) As FrmEinstellungen
        Freigabe = True
        Haupt.EinstellungenMenu.Enabled = Freigabe
        Haupt.EinstellungenMenu.PerformClick()
        Return Global.PCDMIS_OI.My.MyProject.Forms.FrmEinstellungen
    End Function

    <Fact>
    Public Sub UebernehmenSpeichertJedeRegisterkarteUndDerStartLiestSieWieder()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       Dim Dialog = EinstellungenOeffnen(Haupt)
                       Assert.True(Dialog.Visible)
                       Assert.False(Haupt.Visible)
                       Assert.Equal("0", Dialog.tbxShutDownCounter.Text)

                       Dialog.tbxShutDownCounter.Text = "7"                      ' Allgemein
                       Dialog.anz_Markiert.BackColor = Color.Blue
                       Dialog.chkProgrammMitDoppelklickStarten.Checked = True   ' Einzellauf
                       Dialog.ChkRestartMulti.Checked = False                   ' Mehrfachlauf
                       Dialog.Chk_OriginAfterAbortPallet.Checked = True         ' Palettenlauf
                       Dialog.chkUseAddOnBeforeProgramStart.Checked = True      ' Add-ons
                       Dialog.dgvUseAddOnBeforeProgramStart.Rows.Add("Zweite")
                       Dialog.but_Uebernehmen.PerformClick()

                       Assert.False(Dialog.Visible)
                       Assert.True(Haupt.Visible)

                       APPSetting.ShutDownCounter = 0
                       APPSetting.FarbeMessen = Color.Red
                       APPSetting.ProgrammMitDoppelklickStarten = False
                       APPSetting.AbortOptionsMulti.Restart = True
                       APPSetting.OriginAfterAbortPallet = False
                       APPSetting.UseAddOns.UseAddOnBeforeProgramStart.Use = False
                       APPSetting.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod = ""
                       EinstellungenLesen()

                       Assert.Equal(7, APPSetting.ShutDownCounter)
                       Assert.Equal(Color.Blue.ToArgb(), APPSetting.FarbeMessen.ToArgb())
                       Assert.True(APPSetting.ProgrammMitDoppelklickStarten)
                       Assert.False(APPSetting.AbortOptionsMulti.Restart)
                       Assert.True(APPSetting.OriginAfterAbortPallet)
                       Assert.True(APPSetting.UseAddOns.UseAddOnBeforeProgramStart.Use)
                       Assert.Equal("Main|Zweite", APPSetting.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod)
                   End Sub)
    End Sub

End Class
