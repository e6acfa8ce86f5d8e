Imports System.Security.AccessControl
Imports Microsoft.Office.Interop
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml

Partial Module mdlRegAustausch

    ''' <summary>
    ''' Rebuilds PCDOI.ini in FolderAlleUserEinstellungen from APPSetting, with every key under the
    ''' section "Einstellungen". The old file is deleted first, so keys that are no longer written
    ''' do not survive. When APPEinstellungenPfadWaehlbar is True, the new file holds only
    ''' EinstellungenPasswort. The key names here must match those that PCDOIINILesen reads in its
    ''' INI branch.
    ''' </summary>
    Private Sub PCDOIINISchreiben()
        Try
            With APPSetting
                ' The existence check is needed because Kill raises an error for a missing file,
                ' which would jump to the Catch and skip every write below.
                If File.Exists(.FolderAlleUserEinstellungen & "PCDOI.ini") Then
                    Kill(.FolderAlleUserEinstellungen & "PCDOI.ini")
                End If

                ' Stores the running product version under Settings_mooved_to_public_folder, a key
                ' that PCDOIINILesen does not read back.
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "Settings_mooved_to_public_folder", ProductVersionString(), .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "PCDMIS_AutoStart", .PCDMIS_AutoStart, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "PCDMIS_Unsichtbar", .PCDMIS_Unsichtbar, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BarCodeImmerWaehlbar", .BarCodeImmerWaehlbar, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "AnzeigeDauerBarcodeStart", .AnzeigeDauerBarcodeStart, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BildBeiBCAnzeigen", .BildBeiBCAnzeigen, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "LogDateiSchreiben", .LogDateiSchreiben, .FolderAlleUserEinstellungen & "PCDOI.ini")
                ' The password is written whatever APPEinstellungenPfadWaehlbar holds, matching
                ' the unconditional read in the INI branch of PCDOIINILesen.
                IniWrite("Einstellungen", "EinstellungenPasswort", .EinstellungenPasswort, .FolderAlleUserEinstellungen & "PCDOI.ini")
                ' The key is MehrfaherLaufGesperrt, but its value comes from
                ' ProgrammAuswahlSperren. Renaming either side breaks the pairing with the reader.
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "MehrfaherLaufGesperrt", .ProgrammAuswahlSperren, .FolderAlleUserEinstellungen & "PCDOI.ini")

                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf", .BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf, .FolderAlleUserEinstellungen & "PCDOI.ini")
                ' The Mehrfachlauf value goes under the key that has no run-type suffix.
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BestaetigungBeiPPStartMitBCOhneBestaetigung", .BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf", .BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf, .FolderAlleUserEinstellungen & "PCDOI.ini")

                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf", .BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf", .BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "NachLadenVomProgrammZuVorrichtungWechseln", .NachLadenVomProgrammZuVorrichtungWechseln, .FolderAlleUserEinstellungen & "PCDOI.ini")
                If Not .APPEinstellungenPfadWaehlbar Then IniWrite("Einstellungen", "ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen", .ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen, .FolderAlleUserEinstellungen & "PCDOI.ini")

            End With
        Catch ex As Exception
            ' A failure stops writing at that point, so the file may hold only the keys written
            ' before it.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the INI-backed settings into APPSetting from one of two sources. If PCDOI.xml exists,
    ''' its element values are imported and the XML file is then deleted, so the next call reads
    ''' PCDOI.ini instead. Otherwise each value comes from PCDOI.ini. In both branches every setting
    ''' except EinstellungenPasswort is loaded only when APPEinstellungenPfadWaehlbar is False, and
    ''' otherwise the field keeps its current value.
    ''' </summary>
    Public Sub PCDOIINILesen()
        Try
            If File.Exists(APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml") Then
                Using reader As XmlReader = XmlReader.Create(APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml")

                reader.MoveToElement()

                ' Only element nodes are matched by name. Elements with other names are skipped,
                ' including NachLadenVomProgrammZuVorrichtungWechseln and
                ' ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen, so those two fields
                ' keep their prior values on this path.
                Do While (reader.Read())
                    If reader.NodeType = XmlNodeType.Element Then
                        ' ReadString returns the element's text content and moves past it, and an
                        ' empty element gives "". For fields that are not strings, the assignment
                        ' relies on implicit conversion. Text that cannot convert throws, and the
                        ' Catch then ends the import before the XML file is deleted.
                        Select Case reader.Name
                            '##### allgemeine bzw. MKK-Daten #################################################################################
                            Case "PCDMIS_AutoStart" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.PCDMIS_AutoStart = reader.ReadString
                            Case "PCDMIS_Unsichtbar" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.PCDMIS_Unsichtbar = reader.ReadString
                            Case "BarCodeImmerWaehlbar" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BarCodeImmerWaehlbar = reader.ReadString
                            Case "AnzeigeDauerBarcodeStart" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.AnzeigeDauerBarcodeStart = reader.ReadString
                            Case "BildBeiBCAnzeigen" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BildBeiBCAnzeigen = reader.ReadString
                            Case "LogDateiSchreiben" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.LogDateiSchreiben = reader.ReadString
                            ' In a single-line If, every statement after Then belongs to the
                            ' condition, including AlteFreigabe = Freigabe. When Freigabe differs
                            ' from AlteFreigabe, the stored password is ignored and neither
                            ' variable changes.
                            Case "EinstellungenPasswort" : If Freigabe = AlteFreigabe Then APPSetting.EinstellungenPasswort = reader.ReadString : AlteFreigabe = Freigabe
                            Case "MehrfaherLaufGesperrt" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.ProgrammAuswahlSperren = reader.ReadString

                            Case "BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = reader.ReadString
                            ' As in the INI file, the element without a run-type suffix fills the
                            ' Mehrfachlauf field.
                            Case "BestaetigungBeiPPStartMitBCOhneBestaetigung" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = reader.ReadString
                            Case "BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = reader.ReadString

                            Case "BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf = reader.ReadString
                            Case "BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf" : If Not APPSetting.APPEinstellungenPfadWaehlbar Then APPSetting.BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf = reader.ReadString

                        End Select
                    End If
                Loop

                ' The reader must be closed here because the file stays open until then, and
                ' deleting an open file fails. End Using would dispose the reader only after Kill.
                reader.Close()
                ' Deleting the XML makes the import happen once. If anything above throws, this
                ' line is skipped and the same file is imported again on the next call.
                Kill(APPSetting.FolderAlleUserEinstellungen & "PCDOI.xml")
                End Using
            Else
                With APPSetting
                    ' Each IniRead gets the section, the key, a per-key third argument and the
                    ' file path. That third argument is False for most flags, True for
                    ' BarCodeImmerWaehlbar, BildBeiBCAnzeigen and
                    ' ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen, 5 for
                    ' AnzeigeDauerBarcodeStart and "" for the password.
                    If Not .APPEinstellungenPfadWaehlbar Then .PCDMIS_AutoStart = IniRead("Einstellungen", "PCDMIS_AutoStart", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .PCDMIS_Unsichtbar = IniRead("Einstellungen", "PCDMIS_Unsichtbar", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .BarCodeImmerWaehlbar = IniRead("Einstellungen", "BarCodeImmerWaehlbar", True, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .AnzeigeDauerBarcodeStart = IniRead("Einstellungen", "AnzeigeDauerBarcodeStart", 5, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .BildBeiBCAnzeigen = IniRead("Einstellungen", "BildBeiBCAnzeigen", True, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .LogDateiSchreiben = IniRead("Einstellungen", "LogDateiSchreiben", False, .FolderAlleUserEinstellungen & "PCDOI.ini")

                    ' Unlike the XML branch, the password is read here without the Freigabe check
                    ' and regardless of APPEinstellungenPfadWaehlbar.
                    .EinstellungenPasswort = IniRead("Einstellungen", "EinstellungenPasswort", "", .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .ProgrammAuswahlSperren = IniRead("Einstellungen", "MehrfaherLaufGesperrt", False, .FolderAlleUserEinstellungen & "PCDOI.ini")

                    If Not .APPEinstellungenPfadWaehlbar Then .BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf = IniRead("Einstellungen", "BestaetigungBeiPPStartMitBCOhneBestaetigungEinfachlauf", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .BestaetigungBeiPPStartMitBCOhneBestaetigungMehrfachlauf = IniRead("Einstellungen", "BestaetigungBeiPPStartMitBCOhneBestaetigung", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf = IniRead("Einstellungen", "BestaetigungBeiPPStartMitBCOhneBestaetigungPalettenlauf", False, .FolderAlleUserEinstellungen & "PCDOI.ini")

                    If Not .APPEinstellungenPfadWaehlbar Then .BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf = IniRead("Einstellungen", "BestaetigungBeiPPStartManuellOhneBestaetigungEinfachlauf", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf = IniRead("Einstellungen", "BestaetigungBeiPPStartManuellOhneBestaetigungPalettenlauf", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    If Not .APPEinstellungenPfadWaehlbar Then .NachLadenVomProgrammZuVorrichtungWechseln = IniRead("Einstellungen", "NachLadenVomProgrammZuVorrichtungWechseln", False, .FolderAlleUserEinstellungen & "PCDOI.ini")
                    ' LesenEinstellungenLokal reads this same field from the registry with False
                    ' and then calls PCDOIINILesen. When APPEinstellungenPfadWaehlbar is False,
                    ' the INI value therefore overwrites the registry value.
                    If Not .APPEinstellungenPfadWaehlbar Then .ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen = IniRead("Einstellungen", "ZuletztVerwendeteVariablenwertFuerJedesProgrammVorschlagen", True, .FolderAlleUserEinstellungen & "PCDOI.ini")
                End With
            End If
        Catch ex As Exception
            ' Only the stack trace is logged. Settings already assigned keep their new values, and
            ' the rest keep their old ones.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Module
