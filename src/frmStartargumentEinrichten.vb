' Lets the user link command names to list files (.SIN, .SIM or .SIP) and keeps these links in
' CmdsList.set in the all-users settings folder, one "COMMAND;LIST" line per link. On load, the
' grid columns are named and sized, captions come from Languege.Menu, and the saved file is read
' back into the grid. A right-click in the list column opens the main form's file dialog.
' Accepting writes every complete row to the file, or deletes the file when the grid holds no
' entries. Closing the form, by any route, shows FrmHaupt again.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports PCDLRN
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.IO

Imports Microsoft.Win32


Partial Public Class frmStartargumentEinrichten

    ''' <summary>
    ''' Runs however the form closes, from cancel or from a successful accept, so the main form
    ''' always comes back.
    ''' </summary>
    Private Sub Frm_StartargumentEinrichten_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            FrmHaupt.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Frm_StartargumentEinrichten_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Must run before EingestellteCommandosLesen, because reading addresses cells by the
            ' column names assigned here.
            Me.GridFormatierung()


            Me.Text = Languege.Menu(29)


            but_Uebernehmen.Text = Languege.Menu(32)
            but_Abbrechen.Text = Languege.Menu(33)
            grp_StartargumentEinrichtung.Text = Languege.Menu(34) & ":"

            EingestellteCommandosLesen()


            Dim erg As Boolean = False
            erg = SetDataGridViewColorsFormats(dgvStartargumentEinrichtung)


            ' Opens at the main form's top-left corner, with negative coordinates clamped to 0;
            ' for example, a main form at Left = -8 puts this form at 0.
            If FrmHaupt.Left < 0 Then
                Me.Left = 0
            Else
                Me.Left = FrmHaupt.Left
            End If
            If FrmHaupt.Top < 0 Then
                Me.Top = 0
            Else
                Me.Top = FrmHaupt.Top
            End If
            Me.Refresh()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub GridFormatierung()
        Try
            Dim grid = dgvStartargumentEinrichtung

            ' Columns are renamed by position, so the designer order must be the command column
            ' first, then the list column.
            grid.Columns.Item(0).Name = "Kommandoname"
            grid.Columns.Item(1).Name = "Liste"

            'Header anpassen
            grid.Columns.Item("Kommandoname").HeaderText = Languege.Menu(30)
            grid.Columns.Item("Liste").HeaderText = Languege.Menu(31)

            ' Splits the grid width minus 50 pixels 30/70; a 550-pixel grid gives widths of 150
            ' and 350.
            grid.Columns.Item("Kommandoname").Width = CInt((grid.Width - 50) * 0.3)
            grid.Columns.Item("Liste").Width = CInt((grid.Width - 50) * 0.7)

            grid = Nothing
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try


    End Sub
    Private Sub DgvStartargumentEinrichtung_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvStartargumentEinrichtung.CellMouseDown
        Try
            ' Clicks on the header row arrive with RowIndex -1 and are ignored.
            If e.RowIndex < 0 Then
                Exit Sub
            End If

            With dgvStartargumentEinrichtung
                Select Case e.ColumnIndex
                    Case 0
                        ' The command column can be typed into; the list column is read-only, so a
                        ' path can only be set through the file dialog.
                        .ReadOnly = False

                    Case 1
                        .ReadOnly = True

                        ' Reads the current button state from Control.MouseButtons rather than
                        ' from e.Button.
                        Select Case Control.MouseButtons
                            'Falls rechte Maustaste gedrückt wurde wird die Listenauswahl gestartet
                            Case MouseButtons.Right
                                ' A list can be chosen only once the row has a command name; an
                                ' unset cell compares equal to "" here.
                                If Not .Rows.Item(e.RowIndex).Cells.Item("Kommandoname").Value = "" Then
                                    ListeEintragen(e)
                                End If


                            Case MouseButtons.Left

                        End Select
                End Select

            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


    ''' <summary>
    ''' e is late-bound and must be the cell mouse event arguments, because only e.RowIndex is used.
    ''' </summary>
    Private Sub ListeEintragen(e As Object)
        Try

            With FrmHaupt.MessauftragEinrichten
                Dim antwort As DialogResult

                ' The file filter follows the caption of the main form's active tab. If no tab
                ' matches, the dialog keeps the filter it had last time.
                Select Case FrmHaupt.RegisterKarten.TabPages(FrmHaupt.RegisterKarten.SelectedIndex).Text
                    Case Languege.Registerkarten(1)
                        .Filter = Languege.Menu(31) & " (*.SIN)|*.SIN||"
                    Case Languege.Registerkarten(2)
                        .Filter = Languege.Menu(31) & " (*.SIM)|*.SIM||"
                    Case Languege.Registerkarten(17)
                        .Filter = Languege.Menu(31) & " (*.SIP)|*.SIP||"
                End Select

                .FileName = ""
                .InitialDirectory = Listenpfad
                .Multiselect = False


                ' This form is hidden while the dialog is open. On cancel, the cell keeps its old
                ' value.
                Me.Hide()
                antwort = .ShowDialog()

                If antwort = DialogResult.OK Then
                    dgvStartargumentEinrichtung.Rows.Item(e.RowIndex).Cells.Item("Liste").Value = FrmHaupt.MessauftragEinrichten.FileName
                End If

                Me.Show()
            End With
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
            Dim start As Integer = 0


            With dgvStartargumentEinrichtung
                ' The trailing new-entry row is counted, so a RowCount of 1 means there are no
                ' real entries.
                If .RowCount > 1 Then
                    Dim eigeneDateiRechte As New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set")
                    Dim fileNo As Integer

                    ' If the write-permission check fails, nothing is written and the form stays
                    ' open.
                    If eigeneDateiRechte.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "CmdsList.set", "FileWrite") = True Then

                        fileNo = FreeFile()
                        FileOpen(fileNo, APPSetting.FolderAlleUserEinstellungen & "CmdsList.set", OpenMode.Output)

                        ' Rows with an empty command or an empty list, including the trailing
                        ' new-entry row, are skipped. A row "meas" / "c:\l\a.sin" is written as
                        ' "MEAS;C:\L\A.SIN".
                        For start = 0 To .RowCount - 1
                            If Not .Rows.Item(start).Cells.Item("Kommandoname").Value = "" And Not .Rows.Item(start).Cells.Item("Liste").Value = "" Then
                                PrintLine(fileNo, .Rows.Item(start).Cells.Item("Kommandoname").Value.ToString.ToUpper + ";" + .Rows.Item(start).Cells.Item("Liste").Value.ToString.ToUpper)
                            End If
                        Next
                        FileClose(fileNo)

                        ' The form closes only after a successful write.
                        Me.Close()
                    End If
                Else
                    'Prüfen ob CmdsList.set existiert
                    If IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set") Then
                        ' With no entries, an existing file is deleted if delete permission
                        ' exists; in this branch the form stays open.
                        Dim eigeneDateiRechte As New Engine.UserAccessRights(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set")

                        If eigeneDateiRechte.DirectoryPermissionsExist(APPSetting.FolderAlleUserEinstellungen, APPSetting.FolderAlleUserEinstellungen & "CmdsList.set", "FileDelete") = True Then
                            Kill(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set")
                        End If
                    End If
                End If
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Each line of CmdsList.set becomes one grid row: the text before the first ";" is the command
    ''' and the text after it is the list.
    ''' </summary>
    Public Sub EingestellteCommandosLesen()

        Try

            Dim Eintrag As String = ""
            Dim fileNo As Integer

            'Prüfen ob File existiert
            If IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "CmdsList.set") Then
                fileNo = FreeFile()
                FileOpen(fileNo, APPSetting.FolderAlleUserEinstellungen & "CmdsList.set", OpenMode.Input)

                With dgvStartargumentEinrichtung

                    While Not EOF(fileNo)

                        ' A row is added first, and RowCount - 2 then targets it, just above the
                        ' new-entry row; for example, RowCount going from 1 to 2 fills row 0.
                        .RowCount += 1

                        Eintrag = LineInput(fileNo)
                        .Rows(.RowCount - 2).Cells("Kommandoname").Value = Split(Eintrag, ";")(0)
                        .Rows(.RowCount - 2).Cells("Liste").Value = Split(Eintrag, ";")(1)

                    End While

                End With

                FileClose(fileNo)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub


End Class
