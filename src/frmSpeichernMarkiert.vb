' Saves the main form's multi-run job list to a semicolon-separated file, writing either every row
' or only rows that are not colored as excluded, and ending with a "pic" line for an optional
' group image. The image path is picked in but_BildZuweisen_Click and shown in lbl_BildPfad. On
' save, that path is copied to the shared BildGruppe and loaded into the main form's picture box.
' The load handler translates the captions, places the form over the main form and fills the label
' from BildGruppe. After a successful write the form closes, stores the saved file as the loaded
' job list and refreshes the main form's header.
Imports System.IO
Imports Engine

Public Class frmSpeichernMarkiert

    Private PPPrint As String
    ''' <summary>
    ''' Holds "0" or "1" as text: 0 for an excluded row, 1 for a row to measure.
    ''' </summary>
    Private Messen As String
    Dim BildAdresse As String = ""
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The value 1 converts to True, so Case rw below matches when the "all" radio button is
        ' checked.
        Dim rw As Boolean = 1
        ' Starts at 0 and counts only written rows, so numbering stays consecutive. For example,
        ' with four rows, row 1 excluded and "marked only" selected, the lines are numbered 1, 2
        ' and 3.
        Dim Nummer As Integer
        Try

            With MessauftragSpeichern
                .InitialDirectory = Listenpfad
                .Filter = Languege.SpeichernLadenMenu(1) + " (*.QMA)|*.QMA|" + Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""

            End With

            ' The loop below stops at RowCount - 2, so the last grid row is never written. At
            ' least one other row is needed, otherwise the configuration error is shown instead.
            If FrmHaupt.dgvMessauftragMehrfachlauf.RowCount > 1 Then
                Dim i As Integer

                Dim netAlterUserEinstellungen As Engine.UserAccessRights
                Dim Pfadkorrekt As String
                Dim Datei As String

                Dim ListeSpeichern As Integer
                Dim SpeicherAdresse As String

                MessauftragSpeichern.ShowDialog()

                ' FileName was cleared beforehand, so an empty value means the dialog was
                ' cancelled and nothing happens.
                SpeicherAdresse = (MessauftragSpeichern.FileName)

                If SpeicherAdresse <> "" Then
                    If FrmHaupt.dgvMessauftragMehrfachlauf.RowCount > 1 Then

                        netAlterUserEinstellungen = New Engine.UserAccessRights(SpeicherAdresse)

                        Pfadkorrekt = APPSetting.FolderAlleUserEinstellungen
                        Datei = SpeicherAdresse

                        ' If write permission is missing for this file, the sub exits with the
                        ' form still open and no file created.
                        If netAlterUserEinstellungen.DirectoryPermissionsExist(Pfadkorrekt, Datei, "FileWrite") Then


                            ListeSpeichern = FreeFile()
                            FileOpen(ListeSpeichern, SpeicherAdresse, OpenMode.Output)
                            For i = 0 To FrmHaupt.dgvMessauftragMehrfachlauf.RowCount - 2

                                ' A row counts as excluded only when its fore color equals
                                ' FarbeNichtMessen.
                                If FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).DefaultCellStyle.ForeColor = APPSetting.FarbeNichtMessen Then
                                    Messen = 0

                                Else
                                    Messen = 1

                                End If

                                Select Case rbt_Alles.Checked
                                    Case rw

                                        Nummer = Nummer + 1
                                        ' Line format: number;program;path;0 or 1;comment.
                                        PPPrint = CStr(Nummer) & ";" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).Cells("Programm_Mehrfach").Value & ";" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).Cells("Pfad_Mehrfach").Value & ";" & Messen & ";" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).Cells("Kommentar_Mehrfach").Value
                                        PrintLine(ListeSpeichern, PPPrint)

                                    Case Else

                                        If Messen = 1 Then

                                            Nummer = Nummer + 1
                                            PPPrint = CStr(Nummer) & ";" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).Cells("Programm_Mehrfach").Value & ";" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).Cells("Pfad_Mehrfach").Value & ";" & Messen & ";" & FrmHaupt.dgvMessauftragMehrfachlauf.Rows(i).Cells("Kommentar_Mehrfach").Value
                                            PrintLine(ListeSpeichern, PPPrint)

                                        End If
                                End Select

                            Next
                            ' The picture line is always written last, either as "pic;path" or as
                            ' "pic;" with an empty path.
                            If lbl_BildPfad.Text <> "" Then
                                BildGruppe = lbl_BildPfad.Text
                                PrintLine(ListeSpeichern, "pic" & ";" & BildGruppe)
                                If System.IO.File.Exists(BildGruppe) = True Then

                                    ' The previous image is disposed only after the new one is
                                    ' assigned. Image.FromFile keeps the file locked while the
                                    ' image is alive.
                                    Dim AltesBild As Image = FrmHaupt.Pic_Gruppe.Image
                                    FrmHaupt.Pic_Gruppe.Image = Image.FromFile(BildGruppe)
                                    If AltesBild IsNot Nothing Then AltesBild.Dispose()
                                End If
                            Else
                                FrmHaupt.Pic_Gruppe.Image = Nothing

                                BildGruppe = ""
                                PrintLine(ListeSpeichern, "pic" & ";" & "")
                            End If
                            FileClose(ListeSpeichern)


                        Else
                            Exit Sub
                        End If

                    End If
                    ' The dialog's FileName is still readable after Close, so it can be stored as
                    ' the loaded list.
                    Close()

                    APPSetting.GeladeneListe.Mehrfachlauf.Messauftrag = MessauftragSpeichern.FileName

                    FrmHaupt.HauptleisteAnzeige()

                End If
            Else
                InfoKonfigurationFehlerhaftOderProgrammeNichtEingerichtet()
                Exit Sub

            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try


    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Try

            Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try


    End Sub

    Private Sub frm_SpeichernMarkiert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Languege.SpeichernMarkiert(1)
            grp_AuswachSpeichern.Text = Languege.SpeichernMarkiert(2)
            rbt_Alles.Text = Languege.SpeichernMarkiert(3)
            rbt_NurMArkierte.Text = Languege.SpeichernMarkiert(4)
            OK_Button.Text = Languege.SpeichernMarkiert(5)
            Cancel_Button.Text = Languege.SpeichernMarkiert(6)
            but_BildZuweisen.Text = Languege.SpeichernMarkiert(7)


            ' Negative coordinates of the main form are clamped to 0, which keeps this form from
            ' starting off-screen.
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

            lbl_BildPfad.Text = BildGruppe
            Refresh()

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub

    Private Sub but_BildZuweisen_Click(sender As Object, e As EventArgs) Handles but_BildZuweisen.Click
        Try


            With BildAuswahl
                .InitialDirectory = PfadBildEinzelllauf

                .RestoreDirectory = True
                .Filter = Languege.SpeichernLadenMenu(7) + " (*.jpg, *.jpeg, *.png, *.bmp)|*.JPG;*.JPEG;*.PNG;*.BMP|" + Languege.SpeichernLadenMenu(9) & "|*.*"
                .FileName = ""
                .Multiselect = False
                .ShowDialog()
            End With
            ' FileName is reset before the dialog opens, so an empty value here means nothing was
            ' chosen.
            If BildAuswahl.FileName <> "" Then


                Dim img As Bitmap
                Dim ImageDetails As System.IO.FileInfo
                Dim Size As String

                ' Building the Bitmap throws on a file that is not a readable image. The Catch
                ' then handles it and the label keeps its old path. The bitmap is disposed at once
                ' so the file is not left locked.
                img = New Bitmap(BildAuswahl.FileName)
                img.Dispose()
                ImageDetails = New System.IO.FileInfo(BildAuswahl.FileName)
                ' Integer division gives whole kilobytes: 2500 bytes becomes 2.
                Size = CStr(ImageDetails.Length \ 1024)

                lbl_BildPfad.Text = BildAuswahl.FileName

            End If




        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub
End Class
