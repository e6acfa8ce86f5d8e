Imports System.IO

''' <summary>
''' Bearbeitet die Liste der Prozesse (ProcessList.prl im Ordner für alle Benutzer), auf deren Ende
''' nach einem Lauf gewartet wird. Die Datei enthält je Zeile einen Prozessnamen ohne ".exe".
''' </summary>
Public Class frmListeDerProzesseEinrichten

    Private Sub FrmListeDerProzesseEinrichten_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Die Liste wird vor den Texten gelesen, damit eine zu kurze Sprachdatei das Lesen
            ' nicht überspringt.
            ProzesseLesen()

            Me.Text = Languege.ListeDerProzesseEinrichten(1)
            grp_ListeDerProzesse.Text = Languege.ListeDerProzesseEinrichten(1) & ":"
            dgvListeDerProzesse.Columns.Item("Prozessname").HeaderText = Languege.ListeDerProzesseEinrichten(2)
            but_Uebernehmen.Text = Languege.Menu(32)
            but_Abbrechen.Text = Languege.Menu(33)

            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Liest ProcessList.prl so, wie AlleProcesseGeschlossen sie liest: eine Zeile je Prozess.
    ''' </summary>
    Private Sub ProzesseLesen()
        Try
            Dim fileNo As Integer

            dgvListeDerProzesse.Rows.Clear()

            If File.Exists(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl") Then
                fileNo = FreeFile()
                FileOpen(fileNo, APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", OpenMode.Input)

                While Not EOF(fileNo)
                    dgvListeDerProzesse.Rows.Add(LineInput(fileNo))
                End While

                FileClose(fileNo)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
        Try
            Dim eigeneDateiRechte As New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl")
            Dim fileNo As Integer

            If eigeneDateiRechte.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", "FileWrite") = True Then

                fileNo = FreeFile()
                ' Output ersetzt die ganze Datei durch die aktuelle Tabelle.
                FileOpen(fileNo, APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", OpenMode.Output)

                With dgvListeDerProzesse
                    For start As Integer = 0 To .RowCount - 1
                        ' Leere Zeilen (auch die leere Zeile für neue Einträge) werden nicht
                        ' geschrieben.
                        If Trim(.Rows.Item(start).Cells.Item("Prozessname").Value) <> "" Then
                            PrintLine(fileNo, Trim(.Rows.Item(start).Cells.Item("Prozessname").Value))
                        End If
                    Next
                End With

                FileClose(fileNo)

                ' Ohne Schreibrecht bleibt das Fenster offen.
                Me.Close()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
