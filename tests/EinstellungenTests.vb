Imports System.Drawing
Imports System.Reflection
Imports PCDMIS_OI

''' <summary>
''' Checks that the settings dialog and its sub-dialogs store their values and that
''' EinstellungenLesen reads them back. The cases are every tab of the dialog, the split pattern,
''' the process list, a selectable settings folder with an INI file, the one-time takeover of an old
''' PCDOI.xml, and window position and size. The pattern is the same each time. The dialog is opened
''' through EinstellungenOeffnen, controls are changed, and Übernehmen is clicked. The APPSetting
''' fields are then set to other values and EinstellungenLesen is called, so an assertion passes
''' only if the value came back from storage.
''' </summary>
Public Class EinstellungenTests

    ''' <summary>Öffnet die Einstellungen über das Menü (wie nach dem Start ohne Passwort: freigegeben).</summary>
    Private Function EinstellungenOeffnen(Haupt As FrmHaupt) As FrmEinstellungen
        ' The menu item is enabled from Freigabe; a ToolStrip item that is disabled ignores
        ' PerformClick, so the dialog would not open.
        Freigabe = True
        Haupt.EinstellungenMenu.Enabled = Freigabe
        Haupt.EinstellungenMenu.PerformClick()
        ' The menu click opened the default instance, so the same form is taken from My.Forms.
        Return Global.PCDMIS_OI.My.MyProject.Forms.FrmEinstellungen
    End Function

    <Fact>
    Public Sub UebernehmenSpeichertJedeRegisterkarteUndDerStartLiestSieWieder()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       Dim Dialog = EinstellungenOeffnen(Haupt)
                       Assert.True(Dialog.Visible)
                       ' While the dialog is open, the main window is hidden; Übernehmen shows it
                       ' again.
                       Assert.False(Haupt.Visible)
                       Assert.Equal("0", Dialog.tbxShutDownCounter.Text)

                       Dialog.tbxShutDownCounter.Text = "7"                      ' Allgemein
                       ' This colour is stored as FarbeMessen, as the assertion after reading
                       ' shows.
                       Dialog.anz_Markiert.BackColor = Color.Blue
                       Dialog.chkProgrammMitDoppelklickStarten.Checked = True   ' Einzellauf
                       Dialog.ChkRestartMulti.Checked = False                   ' Mehrfachlauf
                       Dialog.Chk_OriginAfterAbortPallet.Checked = True         ' Palettenlauf
                       Dialog.chkUseAddOnBeforeProgramStart.Checked = True      ' Add-ons
                       ' The grid already holds "Main"; stored entries are joined with "|", so
                       ' after reading the list is "Main|Zweite".
                       Dialog.dgvUseAddOnBeforeProgramStart.Rows.Add("Zweite")
                       Dialog.but_Uebernehmen.PerformClick()

                       Assert.False(Dialog.Visible)
                       Assert.True(Haupt.Visible)

                       ' Each field is set to the opposite of what was entered, so the assertions
                       ' below can only pass through EinstellungenLesen.
                       APPSetting.ShutDownCounter = 0
                       APPSetting.FarbeMessen = Color.Red
                       APPSetting.ProgrammMitDoppelklickStarten = False
                       APPSetting.AbortOptionsMulti.Restart = True
                       APPSetting.OriginAfterAbortPallet = False
                       APPSetting.UseAddOns.UseAddOnBeforeProgramStart.Use = False
                       APPSetting.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod = ""
                       EinstellungenLesen()

                       Assert.Equal(7, APPSetting.ShutDownCounter)
                       ' Compared as ARGB because Color.Blue is a known colour, and Color equality
                       ' also compares that, while a colour read back from its value is not one.
                       Assert.Equal(Color.Blue.ToArgb(), APPSetting.FarbeMessen.ToArgb())
                       Assert.True(APPSetting.ProgrammMitDoppelklickStarten)
                       Assert.False(APPSetting.AbortOptionsMulti.Restart)
                       Assert.True(APPSetting.OriginAfterAbortPallet)
                       Assert.True(APPSetting.UseAddOns.UseAddOnBeforeProgramStart.Use)
                       Assert.Equal("Main|Zweite", APPSetting.UseAddOns.UseAddOnBeforeProgramStart.ListOfUsedMethod)
                   End Sub)
    End Sub

    <Fact>
    Public Sub TrennmusterUndProzesslisteWerdenAusDenEinstellungenGespeichert()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The process list is one process name per line; here it starts with
                       ' "notepad" only.
                       File.WriteAllText(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", "notepad" & vbCrLf)
                       Dim Dialog = EinstellungenOeffnen(Haupt)
                       Dialog.tabsEinstellungen.SelectedTab = Dialog.tabAllgemein

                       Dialog.butProzessliste.PerformClick()
                       Dim Prozesse = Global.PCDMIS_OI.My.MyProject.Forms.frmListeDerProzesseEinrichten
                       ' The process window shows the file contents, one row per line.
                       Assert.Equal("notepad", Prozesse.dgvListeDerProzesse.Rows(0).Cells("Prozessname").Value)
                       Prozesse.dgvListeDerProzesse.Rows.Add("calc")
                       Prozesse.but_Uebernehmen.PerformClick()
                       ' The file is rewritten in row order, so the added "calc" follows
                       ' "notepad".
                       Assert.Equal({"notepad", "calc"}, File.ReadAllLines(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl"))

                       Dialog.rbtBarcodeSplitten.Checked = True
                       Dialog.butTrennmusterDefinieren.PerformClick()
                       Dim Muster = Global.PCDMIS_OI.My.MyProject.Forms.FrmSplitMuster
                       ' While the pattern window is open the settings dialog is hidden;
                       ' Übernehmen in the pattern window shows it again.
                       Assert.False(Dialog.Visible)
                       Muster.rbtAbschnitteNachLaengeDefinieren.Checked = True
                       Muster.tbxVariablenAnzahl.Text = "2"
                       ' Values in column order: ID, section start, section length and a fourth
                       ' value. For row 1, start 4 and length 5 are read back below.
                       Muster.dgvVariablenAnzahl.Rows(0).SetValues("V1", "1", "3", "1")
                       Muster.dgvVariablenAnzahl.Rows(1).SetValues("V2", "4", "5", "2")
                       Muster.butUebernehmen.PerformClick()
                       Assert.True(Dialog.Visible)
                       Dialog.but_Uebernehmen.PerformClick()

                       ' Reset so the assertions below only pass with values from storage.
                       BarcodeSplitParameter.VariablenAnzahl = 0
                       APPSetting.BarcodeNichtSplitten = True
                       EinstellungenLesen()
                       Assert.False(APPSetting.BarcodeNichtSplitten)
                       Assert.Equal(MusterTypes.NachLaenge, BarcodeSplitParameter.MusterType)
                       Assert.Equal({"V1", "V2"}, BarcodeSplitParameter.VariablenIDs)
                       Assert.Equal("4", CStr(BarcodeSplitParameter.AbschnittStart(1)))
                       Assert.Equal("5", CStr(BarcodeSplitParameter.AbschnittsLaenge(1)))
                   End Sub)
    End Sub

    ''' <summary>Gewählter Einstellungsordner: die Einstellungen gehen in seine INI-Datei und werden von dort
    ''' gelesen (nur Modus und Ordner bleiben in der Registry).</summary>
    <Fact>
    Public Sub MitWaehlbaremPfadWerdenDieEinstellungenAusDerIniDateiGelesen()
        ImUiThread(Sub()
                       Dim Haupt = OhneLoad(Starten())
                       ' The trailing backslash stays part of the path; FolderAlleEinstellungen is
                       ' compared with this exact string below.
                       Dim Gemeinsam As String = APPSetting.FolderAlleUserEinstellungen & "Gemeinsam\"
                       Directory.CreateDirectory(Gemeinsam)
                       Dim Dialog = EinstellungenOeffnen(Haupt)
                       Dialog.chk_APPEinstellungenPfadWaehlbar.Checked = True
                       ' The chosen folder is taken from the label text, so setting it picks the
                       ' folder without a folder dialog.
                       Dialog.lbl_Einstellungenpfad.Text = Gemeinsam
                       Dialog.tbxWarningLimit.Text = "3"
                       Dialog.but_Uebernehmen.PerformClick()

                       ' Single also asserts that exactly one INI file was written into the
                       ' folder.
                       Dim Ini As String = Directory.GetFiles(Gemeinsam, "*.ini").Single()
                       Assert.Contains("WarningLimit=3", File.ReadAllText(Ini))
                       ' Changing the INI file to 4 by hand shows that the next read takes
                       ' WarningLimit from this file and not from memory.
                       File.WriteAllText(Ini, File.ReadAllText(Ini).Replace("WarningLimit=3", "WarningLimit=4"))

                       ' Cleared in memory; the read has to set it again from stored settings.
                       APPSetting.APPEinstellungenPfadWaehlbar = False
                       EinstellungenLesen()
                       Assert.True(APPSetting.APPEinstellungenPfadWaehlbar)
                       Assert.Equal(Gemeinsam, APPSetting.FolderAlleEinstellungen)
                       Assert.Equal("4", APPSetting.WarnGrenze)

                       ' Fehlt der Ordner beim nächsten Start, gelten wieder die Einstellungen der Registry.
                       Directory.Delete(Gemeinsam, True)
                       EinstellungenLesen()
                       Assert.False(APPSetting.APPEinstellungenPfadWaehlbar)
                       ' 3 and not the 4 in the deleted INI, which shows that the read fell back
                       ' once the folder was gone.
                       Assert.Equal("3", APPSetting.WarnGrenze)
                   End Sub)
    End Sub

    ''' <summary>Eine alte PCDOI.xml wird einmal übernommen und gelöscht; danach stehen die Werte in PCDOI.ini.</summary>
    <Fact>
    Public Sub AltePcdoiXmlWirdUebernommenUndAlsPcdoiIniWeitergefuehrt()
        ImUiThread(Sub()
                       Starten()
                       Dim Xml As String = APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml"
                       File.WriteAllText(Xml, "<Einstellungen><EinstellungenPasswort>geheim</EinstellungenPasswort>" &
                                              "<BildBeiBCAnzeigen>False</BildBeiBCAnzeigen></Einstellungen>")
                       Freigabe = False : AlteFreigabe = False
                       EinstellungenLesen()
                       Assert.Equal("geheim", APPSetting.EinstellungenPasswort)
                       Assert.False(APPSetting.BildBeiBCAnzeigen)
                       ' Deleting the XML after reading means its values are taken over only once.
                       Assert.False(File.Exists(Xml))

                       ' Written to PCDOI.ini in the user settings folder as key=value lines,
                       ' which the next check looks for.
                       EinstellungenSchreiben()
                       Assert.Contains("EinstellungenPasswort=geheim", File.ReadAllText(APPSetting.FolderAlleUserEinstellungen & "PCDOI.ini"))
                       ' Reset so the following read must find the values in PCDOI.ini, since the
                       ' XML is gone.
                       APPSetting.EinstellungenPasswort = ""
                       APPSetting.BildBeiBCAnzeigen = True
                       EinstellungenLesen()
                       Assert.Equal("geheim", APPSetting.EinstellungenPasswort)
                       Assert.False(APPSetting.BildBeiBCAnzeigen)
                   End Sub)
    End Sub

    <Fact>
    Public Sub FensterlageUndGroesseWerdenGespeichertUndGelesen()
        ImUiThread(Sub()
                       Dim Haupt = Starten()
                       ' Marked as open so EinstellungenSchreiben takes position and size from the
                       ' window.
                       APPSetting.APP_Open = True
                       Haupt.Location = New Point(123, 45)
                       Haupt.Size = New Size(700, 500)
                       EinstellungenSchreiben()

                       ' Zeroed so the read alone must supply 123, 45, 700 and 500.
                       APPSetting.APP_Left = 0 : APPSetting.APP_Top = 0 : APPSetting.APP_Width = 0 : APPSetting.APP_Height = 0
                       EinstellungenLesen()
                       Assert.Equal({123, 45, 700, 500}, {APPSetting.APP_Left, APPSetting.APP_Top, APPSetting.APP_Width, APPSetting.APP_Height})
                   End Sub)
    End Sub

End Class
