' Handles the pallet-run list and the neighbouring job grids on the main form. It maps a
' row/column position to a serpentine place number and reads that place's release flag from an INI
' file. It also drives the tooltip of the pallet configuration button, row selection, renumbering
' and change tracking, lock toggling by row colour, loading a list by barcode, and column layout.
' State is shared through form fields: GewaehlteZeile is set by the cell mouse-down handler and
' read by the lock menu, and the ...Geaendert flags mark lists as modified. Every method catches
' exceptions and writes the stack trace to the debug file.
Imports System.Math
Imports System.Data.OleDb
Imports System.Security
Imports Microsoft.Office.Interop
Imports System.IO


Partial Public Class frmHaupt
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Returns the release flag for the place at (Row, Col). It leaves the place number in the
   ''' shared field curPlace. It returns True if no place matches, if the grid is empty, or on an
   ''' exception.
   ''' </summary>
   Private Function myMeasurePlace(ByVal Row As Integer, ByVal Col As Integer) As Boolean
      Try
         ' curPlace is reset so that numbering restarts at 1 on every call; the counter is shared
         ' with code outside this method.
         curPlace = 0

         ' X1 is used as the number of row indices, counting down from X1-1. Y1 is used as the
         ' number of positions per row.
         Dim X1 As Integer = CInt(IniRead("Settings", "RowCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
         Dim Y1 As Integer = CInt(IniRead("Settings", "ColumnCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

         Dim CropState As String = "Plus"

         Dim X2 As Integer = -1
         ' Y2 starts at the last row index, so numbering begins at the bottom row and moves
         ' upward.
         Dim Y2 As Integer = X1 - 1


         ' The walk is a serpentine. With X1=2 and Y1=3, row 1 gets places 1, 2, 3 at columns 0,
         ' 1, 2, and row 0 gets places 4, 5, 6 at columns 2, 1, 0. So (Row=0, Col=0) maps to place
         ' 6.
         For x = (X1 - 1) To 0 Step -1
            For y = 0 To (Y1 - 1)
               curPlace += 1

               ' X2 steps by one in the current direction before the comparison, which is why it
               ' is preset one position outside the row (-1 or Y1).
               Select Case CropState

                  Case "Plus"
                     X2 = X2 + 1

                  Case "Minus"
                     X2 = X2 - 1

               End Select

               Select Case Row = Y2 And Col = X2

                  Case True
                     ' A place with no ReleaseStatus entry counts as released, because the default
                     ' passed to IniRead is True.
                     Return CBool(IniRead("ReleaseStatus", curPlace, True, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

               End Select
            Next

            ' After a row is finished, the walk moves one row up.
            Y2 = Y2 - 1

            ' The direction flips for the next row. X2 is set to Y1 for "Minus" so that the first
            ' decrement lands on column Y1-1.
            Select Case CropState

               Case "Plus"
                  CropState = "Minus"
                  X2 = Y1

               Case "Minus"
                  CropState = "Plus"
                  X2 = -1

            End Select
         Next

      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
      ' Reached when no position matches, so unknown places count as released.
      Return True
   End Function


   ''' <summary>
   ''' ToolTipTextVisible stops the tooltip from being re-shown on every repeated hover event until
   ''' MouseLeave clears it.
   ''' </summary>
   Private Sub butConfigPallet_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles butConfigPallet.MouseHover
      Try
         If Not ToolTipTextVisible Then
            ' The hint text depends on whether the fixture assignment grid is currently visible,
            ' so it describes what the button will do next.
            Select Case dgvFictureAssignment.Visible
               Case False
                  myToolTip.Show(Languege.Menu(38), butConfigPallet, -100, -30)
               Case True
                  myToolTip.Show(Languege.Menu(39), butConfigPallet, -100, -30)
            End Select
            ToolTipTextVisible = True
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub butConfigPallet_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles butConfigPallet.MouseLeave
      Try
         ' Showing an empty string hides the tooltip. Clearing the flag lets the next hover show
         ' it again.
         myToolTip.Show("", butConfigPallet)
         ToolTipTextVisible = False
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   ''' <summary>
   ''' Any click on a data row stores its index in GewaehlteZeile, which the lock/unlock menu uses
   ''' later. Header clicks (RowIndex -1) are ignored.
   ''' </summary>
   Private Sub dgvMessauftragListenPalettenlauf_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMessauftragListenPalettenlauf.CellMouseDown
      Try
         Select Case e.RowIndex = -1
            Case False
               GewaehlteZeile = e.RowIndex
               Select Case e.Button
                  Case Windows.Forms.MouseButtons.Left
                  Case Windows.Forms.MouseButtons.Right

                     ' Only a right click in a column after the first opens the entry editor. A
                     ' right click in column 0 just selects the row.
                     Select Case e.ColumnIndex > 0
                        Case True
                           ' Editing is allowed when the user is unlocked or no settings password
                           ' is set. Otherwise the locked-state notice is shown.
                           Select Case Freigabe = True Or APPSetting.EinstellungenPasswort = "" 'Zugriff ohne Passwort
                              Case True
                                 GeladenePalettenlaufProgrammListeGeaendert = True
                                 GestartetAus = "Barcode_PalettenlaufListe"
                                 ListeEintragEinrichten(e, sender)
                                 ' The loaded pallet list is dropped after the entry is set up, so
                                 ' it must be loaded again from the edited data.
                                 APPSetting.GeladeneListe.Palettenlauf = Nothing
                                 HauptleisteAnzeige()

                              Case False 'erst Passwort
                                 InfoEinstellungenImGespaertenZustand()

                           End Select
                     End Select
               End Select
         End Select
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   ''' <summary>
   ''' Keeps the last pointer position in the grid's client coordinates in form fields.
   ''' </summary>
   Private Sub dgvMessauftragListenPalettenlauf_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvMessauftragListenPalettenlauf.MouseMove
      Try
         curMausPosY = e.Y
         curMausPosX = e.X
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub dgvMessauftragListenPalettenlauf_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvMessauftragListenPalettenlauf.RowHeaderMouseDoubleClick
      Try
         ' Only the Freigabe flag is checked here; an empty settings password alone does not allow
         ' inserting a row.
         Select Case Freigabe
            Case True
               ' A double click on the header of the grid's last row does nothing. Any other row
               ' gets a row inserted through ZeilePalettenlaufHinzufügen.
               Select Case dgvMessauftragListenPalettenlauf.RowCount - 1 <> e.RowIndex
                  Case True
                     ZeilePalettenlaufHinzufügen(e.RowIndex)
                     GeladenePalettenlaufProgrammListeGeaendert = True
               End Select
         End Select
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub dgvMessauftragListenPalettenlauf_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dgvMessauftragListenPalettenlauf.RowsAdded
      Try
         ' Rows added while the form is closing or a list is being loaded are not treated as user
         ' edits.
         If Not APP_WirdGeschlossen And Not ListeWirdGeladen Then
            Select Case Freigabe = True Or APPSetting.EinstellungenPasswort = "" 'Zugriff ohne Passwort
               Case True
                  AktualisierenLaufendeNummer(dgvMessauftragListenPalettenlauf)

                  ' Renumbering happens whenever editing is allowed, but the list is only marked
                  ' as changed once the application is fully open.
                  Select Case APPSetting.APP_Open
                     Case True
                        GeladenePalettenlaufProgrammListeGeaendert = True
                  End Select
            End Select
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub gdgvMessauftragListenPalettenlauf_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragListenPalettenlauf.RowsRemoved
      Try
         ' Rows removed while the form is closing or a list is loading are ignored. Otherwise the
         ' list is marked as changed and renumbered.
         If Not APP_WirdGeschlossen And Not ListeWirdGeladen Then
            Select Case Freigabe = True Or APPSetting.EinstellungenPasswort = "" 'Zugriff ohne Passwort
               Case True
                  GeladenePalettenlaufProgrammListeGeaendert = True
                  AktualisierenLaufendeListenNummer(dgvMessauftragListenPalettenlauf)
            End Select
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   ''' <summary>
   ''' Writes row numbers into Nummer_Liste for the grid whose Name matches; any other grid is left
   ''' untouched. Each number is the row position plus one, so blank rows leave gaps: filled rows 0
   ''' and 2 get 1 and 3.
   ''' </summary>
   Private Sub AktualisierenLaufendeListenNummer(ByRef myDGV As DataGridView)
      Try
         Select Case myDGV.Name
            Case "dgvMessauftragListen"
               With dgvMessauftragListen
                  ' Numbering is skipped until the application is fully open.
                  If APPSetting.APP_Open Then
                     For X = 0 To .RowCount - 1
                        If Not .Rows(X).Cells("Liste_Liste").Value = "" Then _
                           .Rows(X).Cells("Nummer_Liste").Value = X + 1
                     Next
                  End If
               End With

            Case "dgvMessauftragListenPalettenlauf"
               With dgvMessauftragListenPalettenlauf
                  If APPSetting.APP_Open Then
                     For X = 0 To .RowCount - 1
                        If Not .Rows(X).Cells("Programm_Liste").Value = "" Then _
                           .Rows(X).Cells("Nummer_Liste").Value = X + 1
                     Next
                  End If
               End With

         End Select
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   ''' <summary>
   ''' Lock state is stored only as the row's text colour. Any colour other than FarbeFrei turns the
   ''' row back to FarbeFrei. The tab is identified by comparing its caption with the localized tab
   ''' names, and the row comes from GewaehlteZeile.
   ''' </summary>
   Private Sub ProgrammSperrenEndsperrenMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgrammSperrenEndsperrenMenu.Click
      Try
         If Freigabe = True Or APPSetting.EinstellungenPasswort = "" Then 'Zugriff ohne Passwort

            Select Case RegisterKarten.TabPages(RegisterKarten.SelectedIndex).Text
               Case Languege.Registerkarten(1) ' Messauftrag (Einzeldurchlauf)

                  GeladeneListeGeaendert = True
                  With dgvMessauftragEinzell
                     If .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei Then
                        .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt
                     Else
                        .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                     End If
                  End With

               Case Languege.Registerkarten(2) 'Messauftrag (Mehrfachdurchlauf)
                  GeladeneListeListeGeaendert = True
                  With dgvMessauftragListen
                     If .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei Then
                        .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt
                     Else
                        .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                     End If
                  End With
               Case Languege.Registerkarten(17) 'Palettenlauf
                  GeladenePalettenlaufProgrammListeGeaendert = True
                  With dgvMessauftragListenPalettenlauf
                     If .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei Then
                        .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt
                     Else
                        .Rows(GewaehlteZeile).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                     End If
                  End With
            End Select
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   ''' <summary>
   ''' Looks up the start barcode in the lists grid and opens the matching list. Returns False if
   ''' the barcode is empty, unknown or an exception occurs. Returns True once a row matches,
   ''' whether or not its file exists.
   ''' </summary>
   Private Function MitBCListeWurdeGeladen() As Boolean
      Try
         Dim Dateipfad As String = ""
         Dim Zeile As Integer = -1
         Dim CurString As String

         ' ListeBoxWirdResetet is held True while the lookup runs and is cleared again on every
         ' exit path, including the exception path.
         ListeBoxWirdResetet = True
         CurString = MyStartBarcodeString()
         Select Case Not IsNothing(CurString) And Not CurString = ""
            Case True
               With dgvMessauftragListen
                  ' The search stops before the last row, and the first matching barcode wins.
                  For X = 0 To .RowCount - 2
                     If .Rows(X).Cells("Barcode_Liste").Value = CurString Then
                        ' Dateipfad only marks that a row matched. The file actually checked and
                        ' opened comes from ListenPfad(Zeile).
                        Dateipfad = .Rows(X).Cells("Pfad_Liste").Value & .Rows(X).Cells("Liste_Liste").Value
                        tbxBarkodeListenListe.Text = ""
                        Zeile = X
                        Exit For
                     End If
                  Next
               End With

            Case False

               tbxBarkodeListenListe.Text = ""
               ListeBoxWirdResetet = False
               InfoListeFuerBarCodeNichtEingerichtet()
               Return False 'Go Ahead
         End Select

         'Liste ist nicht eingerichtet 
         Select Case Dateipfad = ""
            Case True
               tbxBarkodeListenListe.Text = ""
               ListeBoxWirdResetet = False
               InfoListeFuerBarCodeNichtEingerichtet()
               Return False 'Go Ahead

         End Select

         ' If the file is missing, nothing is opened and the view stays unchanged, but the method
         ' still returns True.
         Select Case File.Exists(ListenPfad(Zeile))
            Case True
               AblaufDateiOeffnen(ListenPfad(Zeile))
               ' After a successful open, the view switches from the list overview to the
               ' single-list grid.
               rbt_AnsichtListe.Checked = True
               rbt_AnsichtListen.Checked = False

               dgvMessauftragMehrfachlauf.Visible = True
               dgvMessauftragListen.Visible = False

         End Select
         ListeBoxWirdResetet = False
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
         ListeBoxWirdResetet = False
         Return False
      End Try
      Return True
   End Function



   ''' <summary>
   ''' Apassen der Bildgröße an die Columngröße
   ''' </summary>

   Private Sub grt_MessauftragEinzell_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvMessauftragEinzell.ColumnWidthChanged
      ' Resizing the graphic column resets every row to the picture height. The three text columns
      ' then share the remaining width: (grid width − picture width − 22×5.5) / 3. With a width of
      ' 1000 and a picture width of 250, each gets (1000−250−121)/3 ≈ 209.7, stored as 210.
      Try
         If APPSetting.APP_Open Then
            BildGroesseBerechnen(dgvMessauftragEinzell)

            With dgvMessauftragEinzell
               Select Case .Columns(e.Column.Index).Name
                  Case "Grafik_Einzell"
                     For X = 0 To .RowCount - 1
                        .Rows(X).Height = PictureSize.Einzellauf.Hoehe
                     Next
                     Dim W As Integer = 22

                     ' Setting these widths raises this event again for the other columns. Those
                     ' columns fall outside the Case, so the layout is not repeated.
                     .Columns("Nummer_Einzell").Width = 70
                     .Columns("Pfad_Einzell").Width = (.Width - PictureSize.Einzellauf.Breite - (W * 5.5)) / 3
                     .Columns("Programm_Einzell").Width = (.Width - PictureSize.Einzellauf.Breite - (W * 5.5)) / 3
                     .Columns("Barcode_Einzell").Width = (.Width - PictureSize.Einzellauf.Breite - (W * 5.5)) / 3
                     .Columns("Grafik_Einzell").MinimumWidth = 150

               End Select
            End With
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub dgvMessauftragListen_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvMessauftragListen.ColumnWidthChanged
      Try
         If APPSetting.APP_Open Then
            ' Same layout as the single-run grid, using the multi-run picture size and the list
            ' column names.
            BildGroesseBerechnen(dgvMessauftragListen)

            With dgvMessauftragListen
               Select Case .Columns(e.Column.Index).Name
                  Case "Grafik_Liste"
                     For X = 0 To .RowCount - 1
                        .Rows(X).Height = PictureSize.Mehrfachlauf.Hoehe
                     Next
                     Dim W As Integer = 22

                     .Columns("Nummer_Liste").Width = 70
                     .Columns("Pfad_Liste").Width = (.Width - PictureSize.Mehrfachlauf.Breite - (W * 5.5)) / 3
                     .Columns("Liste_Liste").Width = (.Width - PictureSize.Mehrfachlauf.Breite - (W * 5.5)) / 3
                     .Columns("Barcode_Liste").Width = (.Width - PictureSize.Mehrfachlauf.Breite - (W * 5.5)) / 3
                     .Columns("Grafik_Liste").MinimumWidth = 150
               End Select
            End With
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub dgvMessauftragListenPalettenlauf_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvMessauftragListenPalettenlauf.ColumnWidthChanged
      Try
         If APPSetting.APP_Open Then
            ' Same layout using the pallet-run picture size. This grid reuses the "_Liste" column
            ' names, with Programm_Liste in place of Liste_Liste.
            BildGroesseBerechnen(dgvMessauftragListenPalettenlauf)

            With dgvMessauftragListenPalettenlauf
               Select Case .Columns(e.Column.Index).Name
                  Case "Grafik_Liste"
                     For X = 0 To .RowCount - 1
                        .Rows(X).Height = PictureSize.Palettenlauf.Hoehe
                     Next
                     Dim W As Integer = 22

                     .Columns("Nummer_Liste").Width = 70
                     .Columns("Pfad_Liste").Width = (.Width - PictureSize.Palettenlauf.Breite - (W * 5.5)) / 3
                     .Columns("Programm_Liste").Width = (.Width - PictureSize.Palettenlauf.Breite - (W * 5.5)) / 3
                     .Columns("Barcode_Liste").Width = (.Width - PictureSize.Palettenlauf.Breite - (W * 5.5)) / 3
                     .Columns("Grafik_Liste").MinimumWidth = 150
               End Select
            End With
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

   Private Sub grt_Messauftrag_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvMessauftragMehrfachlauf.ColumnWidthChanged
      Try
         If APPSetting.APP_Open Then
            ' The width logic for the multi-run grid is delegated entirely to GridBreiteSetzen.
            GridBreiteSetzen()
         End If
      Catch ex As Exception
         DebugdateiSchreibenUndSchliessen(ex.StackTrace)
      End Try
   End Sub

End Class
