' Builds and sizes the pallet overview grid and handles the list grids of the single, multiple and
' pallet run tabs. ShowFictureSettings rebuilds the overview in a fixed order: grid, then
' settings, then sizing. MyMeasurePlace maps a grid cell to a place number along a serpentine path
' and reads that place's release flag from the shared settings file. The event handlers keep row
' numbering, lock colours, tooltips and column widths in step. They record edits through shared
' flags such as GeladenePalettenlaufProgrammListeGeaendert, and most edits are gated by Freigabe
' or an empty settings password.
Imports System.IO
Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlAllgemein
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlFunktionenControls
Imports PCDMIS_OI.mdlKommentareFuerMSGBOX
Imports PCDMIS_OI.mdlMaschinenKoordinaten
Imports PCDMIS_OI.mdlMehrfacherLauf
Imports PCDMIS_OI.mdlPalettenLauf
Imports PCDMIS_OI.mdlProgramEinrichtungen
Imports PCDMIS_OI.mdlProgramKommunikation
Imports PCDMIS_OI.mdlRegAustausch
Imports PCDMIS_OI.mdlVerschiedene

Partial Public Class FrmHaupt

  Inherits System.Windows.Forms.Form

  Private Sub ShowFictureSettings()

    'Berechnet die Spalten und Zeilenanzahl der Palettenübersichtsgrafik und leget auch die Zeilenhöhe und Spaltenbreite fest
    Dim myDGV As DataGridView
    myDGV = dgvFictureAssignment
    Try

      'Die DGV wird neu aufgebaut und die Bildboxen geladen
      CreateFictureAssignmentDGV()

      'Wird hierüber aufgerufen wenn noch keine Register-Ini Datei vorhanden ist

      If File.Exists(String.Concat(APPSetting.FolderAlleUserEinstellungen, "ForTestReleasedList.ini")) Then
        ' With an existing settings file the stored settings are applied; otherwise SetSettings
        ' starts from "New".
        SetSettings("UseSettings")
      Else
        SetSettings("New")
      End If

      SizeRowsColsFictureAssignment()

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try

  End Sub
  Private Sub CreateFictureAssignmentDGV()
    Dim myDGV As DataGridView
    Dim C_Column As DataGridViewImageColumn

    Try

      myDGV = dgvFictureAssignment
      ' Layout stays suspended while all columns, rows and images are rebuilt, so the grid redraws
      ' once at ResumeLayout.
      myDGV.SuspendLayout()

      myDGV.ClearSelection()

      myDGV.Columns.Clear()                                 'Alle Spalten entfernen
      myDGV.Rows.Clear()                                    'Alle Zeilen entfernen

      'Muss auf None gesetzt werden weil sonst Linkes, oberes und rechtes Teil des Fensters weiss sind
      myDGV.BorderStyle = BorderStyle.None
      myDGV.BackgroundColor = Me.BackColor

      myDGV.ColumnHeadersVisible = True
      myDGV.RowHeadersVisible = True

      myDGV.ColumnHeadersHeight = 40                                  'Definiert die Zeilenhöhe für den Spalten Header
      myDGV.RowHeadersWidth = 80                                      'Definiert die Spaltenbreite für den Zeilen Header. Wird auch als Info-Spalte verwnedet

      myDGV.MultiSelect = False
      myDGV.ScrollBars = ScrollBars.None

      myDGV.RowTemplate.Resizable = DataGridViewTriState.False              'Verhindert ein verschieben der Zeilengröße

      'Hinzufügen der Spalten Header die als Versatztypen gelten
      For i As Integer = 0 To CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) - 1
        C_Column = New DataGridViewImageColumn
        myDGV.Columns.Add(C_Column)
        C_Column.Resizable = DataGridViewTriState.False                          'Verhindert ein verschieben der Zeilengröße
        C_Column.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        C_Column.SortMode = DataGridViewColumnSortMode.NotSortable
        C_Column.HeaderText = (i + 1).ToString
      Next

      Dim PlaceKind As String
      PlaceKind = "FreeForMeasure"
      ' Every cell gets the same kind: "FreeForMeasure" when ChkAllPlaces is ticked, otherwise
      ' "BlockedForMeasure".
      If Not ChkAllPlaces.Checked Then PlaceKind = "BlockedForMeasure"

      'Hinzufügen der Zeilenanzahl
      myDGV.RowCount = CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)

      myDGV.ColumnHeadersDefaultCellStyle.Font = New Font("Open Sans", 12, FontStyle.Bold)
      myDGV.RowHeadersDefaultCellStyle.Font = New Font("Open Sans", 12, FontStyle.Bold)
      myDGV.ColumnHeadersDefaultCellStyle.ForeColor = Color.Yellow
      myDGV.RowHeadersDefaultCellStyle.ForeColor = Color.Yellow

      'Für jede Zeile einen Rowheader erzeugen
      For curRow As Integer = 0 To myDGV.RowCount - 1
        myDGV.Rows(curRow).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Row headers count downward, so the bottom row shows 1. With RowCount 4, rows 0..3 are
        ' labelled 4, 3, 2 and 1, which matches place 1 starting at the bottom row in
        ' MyMeasurePlace.
        myDGV.Rows(curRow).HeaderCell.Value = (myDGV.RowCount - curRow).ToString

        'Spalten in der Palettenansicht einfügen
        For curCol As Integer = 0 To myDGV.ColumnCount - 1
          ' Loads the picture for each cell, RowCount × ColumnCount calls in total.
          SetPictureInFictureBox(curRow, curCol, PlaceKind)
        Next
      Next

      myDGV.ResumeLayout()

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub SizeRowsColsFictureAssignment()
    Dim myDGV As DataGridView
    Dim myCell As DataGridViewCell
    Dim ColWidth As Integer
    Dim RowHight As Integer

    Try
      myDGV = dgvFictureAssignment

      'Verhindert einen Absturz falls keine Datei für die Auswahl eingerichtet ist.
      If myDGV.RowCount < 1 Then myDGV.RowCount = 1

      myDGV.SuspendLayout()

      'Berechnet die Zeilenhöhe
      RowHight = CInt((myDGV.Height - myDGV.ColumnHeadersHeight) / myDGV.RowCount)
      ' The template height also applies to rows added later, not only to the existing rows sized
      ' below.
      myDGV.RowTemplate.Height = RowHight

      'Berechnet die Spaltenbreite
      ColWidth = CInt((myDGV.Width - myDGV.RowHeadersWidth) / myDGV.ColumnCount)

      'Spaltenbreite setzen
      For curCol As Integer = 0 To myDGV.ColumnCount - 1
        Select Case curCol
          Case myDGV.ColumnCount - 1 'Last column Fill to invisible column
            ' The last column fills whatever width remains, so rounding in ColWidth leaves no gap
            ' at the right edge.
            myDGV.Columns.Item(curCol).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
          Case Else
            myDGV.Columns.Item(curCol).Width = ColWidth
        End Select
      Next

      'Zeilenhöhe setzen
      For i As Integer = 0 To myDGV.RowCount - 1
        myDGV.Rows(i).Height = RowHight
      Next

      myDGV.ResumeLayout()

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try

  End Sub
  Private Function MyMeasurePlace(ByVal Row As Integer, ByVal Col As Integer) As Boolean
    Dim Rows As Integer
    Dim Cols As Integer
    Dim ColRichtung As String
    Dim StartRow As Integer
    Dim StartCol As Integer
    Dim sAbschnitt As String
    Dim Was As String
    Try

      ' curPlace is a shared field. After a match it holds the found place number; otherwise it is
      ' left at the count of visited places.
      curPlace = 0
      ' The row and column counts come from the settings file, not from the grid, so both must
      ' agree for the mapping to hit the intended cell.
      Rows = CInt(IniRead("Settings", "RowCount", "1", String.Concat(APPSetting.FolderAlleUserEinstellungen, "ForTestReleasedList.ini")))
      Cols = CInt(IniRead("Settings", "ColumnCount", "1", String.Concat(APPSetting.FolderAlleUserEinstellungen, "ForTestReleasedList.ini")))
      ColRichtung = "Plus"         '+ oder -
      StartRow = Rows - 1
      StartCol = -1

      ' Places are numbered along a serpentine path from the bottom grid row upward, alternating
      ' direction. With 2 rows and 3 columns, grid row 1 gives places 1, 2, 3 for columns 0, 1, 2,
      ' and grid row 0 gives places 4, 5, 6 for columns 2, 1, 0.
      For iRow As Integer = Rows - 1 To 0 Step -1
        For iCol As Integer = 0 To Cols - 1
          curPlace += 1
          Select Case ColRichtung
            Case "Plus"
              StartCol += 1
            Case "Minus"
              StartCol -= 1
          End Select
          If Row = StartRow And Col = StartCol Then
            sAbschnitt = "ReleaseStatus"
            ' Looks up the place number as the key in section ReleaseStatus, with "True" as the
            ' fallback; CBool turns the text into the result.
            Was = CStr(IniRead(sAbschnitt, CStr(curPlace), CStr(True), String.Concat(APPSetting.FolderAlleUserEinstellungen, "ForTestReleasedList.ini")))
            MyMeasurePlace = CBool(Was)
            Exit Function
          End If
        Next iCol

        StartRow -= 1
        Select Case ColRichtung
          Case "Plus"
            ColRichtung = "Minus"
            ' Starting one past the last column lets the first decrement in the next row land on
            ' column Cols-1.
            StartCol = Cols
          Case "Minus"
            ColRichtung = "Plus"
            StartCol = -1
        End Select
      Next iRow
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try

    ' Cells outside the configured range, and any exception, report the place as released (True).
    MyMeasurePlace = True

  End Function
  Private Sub ButConfigPallet_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles butConfigPallet.MouseHover
    'Zeigt den text des ToolTips an.
    Try
      ' MouseHover can fire repeatedly. The flag sets the tooltip text only once until MouseLeave
      ' clears it.
      If Not ToolTipTextVisible Then
        ' The tooltip text depends on whether the pallet overview grid is currently shown.
        Select Case dgvFictureAssignment.Visible
          Case True
            ToolTipPallet.SetToolTip(butConfigPallet, Languege.Menu(39))
          Case False
            ToolTipPallet.SetToolTip(butConfigPallet, Languege.Menu(38))
        End Select
        ToolTipTextVisible = True
      End If

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub ButConfigPallet_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles butConfigPallet.MouseLeave

    'Löscht den Text des Tool Tips

    Try
      ToolTipPallet.SetToolTip(butConfigPallet, "")
      ' Resetting the flag lets the next hover set the text again.
      ToolTipTextVisible = False
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try

  End Sub
  Private Sub DgvMessauftragListenPalettenlauf_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragListenPalettenlauf.CellMouseDown
    Dim ColumnIndex As Integer
    Try
      'Sub sorgt dafür das die Zeile in der sich die Maus Befindet auch markiert wird. Egal auf welchem spaltenelement man sich Befindet er markiert immer die ganze Zeile
      If e.RowIndex <> -1 Then
        ' The selected row is stored for every mouse button, not only the right one.
        GewaehlteZeile = e.RowIndex

        Select Case e.Button
          Case MouseButtons.Left
          Case MouseButtons.Right
            Select Case e.ColumnIndex
              ' A right click on column 0 matches neither case and does nothing.
              Case > 0                                               'Auflisten des Kontextmenues
                If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
                  GestartetAus = "Barcode_PalettenlaufListe"
                  ListeEintragEinrichten(e, sender)
                  ' The loaded pallet list reference is dropped after the entry is set up.
                  APPSetting.GeladeneListe.Palettenlauf = Nothing
                  If ChangeFirstCaption Then HauptleisteAnzeige()
                Else
                  InfoEinstellungenImGespaertenZustand()
                End If
              ' -1 is the row header, which shows the enlarged picture instead of the context
              ' menu.
              Case -1                              'Zeigt die GrösseserAnsicht der Bilder an

                PicWithRMClick = True

                ColumnIndex = e.ColumnIndex
                KeineSchaltflaechen = True
                Bildanzeigen(sender, e)

            End Select
        End Select
      End If
      ' The flag is consumed by every mouse-down, so a caption refresh only happens on the click
      ' right after it was set.
      ChangeFirstCaption = False
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub DgvMessauftragListenPalettenlauf_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles dgvMessauftragListenPalettenlauf.MouseMove

    'Position des Courser in X und Y Richtung
    Try
      ' The coordinates are relative to the grid's client area and are kept in shared fields for
      ' other handlers.
      curMausPosY = e.Y
      curMausPosX = e.X
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try

  End Sub
  Private Sub DgvMessauftragListenPalettenlauf_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvMessauftragListenPalettenlauf.RowHeaderMouseDoubleClick
    Try
      ' Unlike the other edit handlers, this one needs Freigabe; an empty password alone is not
      ' enough.
      If Freigabe Then
        ' Double-clicking the header of the grid's last row inserts nothing.
        If dgvMessauftragListenPalettenlauf.RowCount - 1 <> e.RowIndex Then
          ZeilePalettenlaufHinzufügen(e.RowIndex)
          GeladenePalettenlaufProgrammListeGeaendert = True
        End If
      End If
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub DgvMessauftragListenPalettenlauf_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvMessauftragListenPalettenlauf.RowsAdded
    Try
      ' Changes made while the list is being loaded, or while the application closes, are not
      ' counted as edits.
      If Not APP_WirdGeschlossen And Not ListeWirdGeladen Then
        If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
          ' This calls AktualisierenLaufendeNummer, which is a different routine from the
          ' AktualisierenLaufendeListenNummer used on removal.
          AktualisierenLaufendeNummer(dgvMessauftragListenPalettenlauf)

          If APPSetting.APP_Open Then
            GeladenePalettenlaufProgrammListeGeaendert = True
          End If

        End If
      End If
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try

  End Sub
  Private Sub DgvMessauftragListenPalettenlauf_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvMessauftragListenPalettenlauf.RowsRemoved
    Try
      If Not APP_WirdGeschlossen And Not ListeWirdGeladen Then
        If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
          ' Removing a row marks the list as changed even when APPSetting.APP_Open is False,
          ' unlike RowsAdded.
          GeladenePalettenlaufProgrammListeGeaendert = True
          AktualisierenLaufendeListenNummer(dgvMessauftragListenPalettenlauf)
        End If
      End If
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub AktualisierenLaufendeListenNummer(ByRef myDGV As DataGridView)

    'Korrigiert die Reihen Nummerierung
    Try

      ' The grid is chosen by its Name. Any other grid falls through and is left unchanged.
      Select Case myDGV.Name
        Case "dgvMessauftragListen"
          With dgvMessauftragListen
            If APPSetting.APP_Open Then
              For i As Integer = 0 To .RowCount - 1
                ' Rows with an empty list name keep their old number. Numbers are the row index
                ' plus 1, so if row 1 is empty, rows 0 and 2 get 1 and 3.
                If Not .Rows(i).Cells("Liste_Liste").Value = "" Then
                  .Rows(i).Cells("Nummer_Liste").Value = i + 1
                End If
              Next
            End If
          End With

        Case "dgvMessauftragListenPalettenlauf"
          With dgvMessauftragListenPalettenlauf
            If APPSetting.APP_Open Then
              For i As Integer = 0 To .RowCount - 1
                ' In the pallet grid, the program name column decides whether a row is numbered.
                If Not .Rows(i).Cells("Programm_Liste").Value = "" Then
                  .Rows(i).Cells("Nummer_Liste").Value = i + 1
                End If
              Next
            End If
          End With

      End Select

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub ProgrammSperrenEndsperrenMenu_Click(sender As Object, e As EventArgs) Handles ProgrammSperrenEndsperrenMenu.Click

    'Sperrt eine Datei damit SIE nicht für einen Prügslauf freigegeben sein Soll.

    Dim RowIndex As Integer
    Dim myDGV As DataGridView

    Try
      If Freigabe Or APPSetting.EinstellungenPasswort = "" Then
        RowIndex = -1
        myDGV = Nothing

        ' The target grid is found by comparing the selected tab caption with the current
        ' language's tab names; any other tab leaves myDGV Nothing and nothing changes.
        Select Case RegisterKarten.TabPages.Item(index:=RegisterKarten.SelectedIndex).Text

          Case Languege.Registerkarten(1)         'Einzellauf
            GeladeneListeGeaendert = True
            myDGV = dgvMessauftragEinzell

          Case Languege.Registerkarten(2)         'Mehrfachlauf
            GeladeneListeListeGeaendert = True
            myDGV = dgvMessauftragListen

          Case Languege.Registerkarten(17)
            GeladenePalettenlaufProgrammListeGeaendert = True
            myDGV = dgvMessauftragListenPalettenlauf

        End Select
        If myDGV IsNot Nothing Then
          With myDGV
            If .CurrentCell IsNot Nothing Then
              RowIndex = .CurrentCell.RowIndex
              ' Gesetzt als fall dass die Listen Aufbereitet werden können
              If RowIndex > -1 Then
                ' The row foreground colour holds the lock state. Free or default black becomes
                ' locked, and any other colour becomes free.
                Select Case .Rows(RowIndex).DefaultCellStyle.ForeColor
                  Case APPSetting.FarbeFrei, Color.Black
                    .Rows(RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt
                  Case Else
                    .Rows(RowIndex).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei
                End Select
              End If
            End If
          End With
        End If
      End If
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Function MitBCListeWurdeGeladen() As Boolean

    'Lädt eine Liste anhand des BarkodeStartBefehls

    Dim BlDateiname As String
    Dim ListenIndex As Integer
    Dim ListenBarcode As String

    Try
      BlDateiname = ""
      ListenIndex = -1
      ' The flag stays True for the whole lookup and is cleared on every exit path, including the
      ' Catch.
      ListeBoxWirdResetet = True

      ListenBarcode = MyStartBarcodeString()

      ' A Nothing barcode compares equal to "" in Visual Basic, so both Nothing and empty take the
      ' False branch without an exception.
      Select Case CBool(Not IsNothing(ListenBarcode) And ListenBarcode <> "")
        Case True


          With dgvMessauftragListen
            ' The grid's last row is not searched.
            For i As Integer = 0 To .RowCount - 2
              If .Rows(i).Cells("Barcode_Liste").Value = ListenBarcode Then
                ' BlDateiname only signals that a match was found; the file opened below comes
                ' from ListenPfad at the matched index.
                BlDateiname = .Rows(i).Cells("Pfad_Liste").Value & .Rows(i).Cells("Liste_Liste").Value
                tbxBarkodeStart.Text = ""
                ListenIndex = i
                Exit For
              End If
            Next i
          End With

        Case False
          tbxBarkodeStart.Text = ""
          ListeBoxWirdResetet = False
          InfoListeFuerBarCodeNichtEingerichtet(ListenBarcode)

          Return False
      End Select

      ' Reached when no row matched, or when the matched row's path and name are both empty.
      If BlDateiname = "" Then
        tbxBarkodeStart.Text = ""
        ListeBoxWirdResetet = False
        InfoListeFuerBarCodeNichtEingerichtet(ListenBarcode)
        Return False
      End If

      If File.Exists(Path:=ListenPfad(ListenIndex)) Then
        AblaufDateiOeffnen(ListenPfad(ListenIndex))

        ' After opening, the view switches from the list-of-lists grid to the run grid of the
        ' loaded list.
        rbt_AnsichtListe.Checked = True
        rbt_AnsichtListen.Checked = False
        dgvMessauftragMehrfachlauf.Visible = True
        dgvMessauftragListen.Visible = False
      End If
      ListeBoxWirdResetet = False
    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
      ListeBoxWirdResetet = False
      Return False
    End Try

    ' True once a matching entry was found, even if the list file does not exist and nothing was
    ' opened. False for an empty or unknown barcode, or when an error occurred.
    Return True
  End Function
  Private Sub Grt_MessauftragEinzell_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvMessauftragEinzell.ColumnWidthChanged

    'Sorgt dafür das die Zeileneinträge richtig angeordnet werden, auch wenn die Bilder ihre Grösse nicht verändert haben
    Try
      If APPSetting.APP_Open Then
        ' The picture size is recalculated on every column width change, but row heights and the
        ' other widths are only reset when the picture column changed.
        BildGroesseBerechnen(dgvMessauftragEinzell, eGridTabEinzellVon.Einzell)
        With dgvMessauftragEinzell
          If .Columns.Item(e.Column.Index).Name = "Grafik_Einzell" Then
            For i As Integer = 0 To .RowCount - 1
              .Rows(i).Height = PictureSize.Einzellauf.Hoehe
            Next i
            Dim FrameSizeInPx As Integer = 22
            .Columns("Nummer_Einzell").Width = 70
            .Columns("Grafik_Einzell").MinimumWidth = 150
            ' The three text columns share the width left after the picture and 22 × 5.5 = 121 px
            ' of frame. For example, width 1000 and picture 200 give (1000 − 200 − 121) / 3 ≈ 226
            ' px each. Setting these widths raises this event again, but for other columns, so the
            ' block does not repeat.
            .Columns("Pfad_Einzell").Width = CInt((.Width - PictureSize.Einzellauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Programm_Einzell").Width = CInt((.Width - PictureSize.Einzellauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Barcode_Einzell").Width = CInt((.Width - PictureSize.Einzellauf.Breite - FrameSizeInPx * 5.5) / 3)
          End If
        End With
      End If

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub DgvMessauftragListen_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvMessauftragListen.ColumnWidthChanged

    'Sorgt dafür das die Zeileneinträge richtig angeordnet werden, auch wenn die Bilder ihre Grösse nicht verändert haben
    Try
      If APPSetting.APP_Open Then
        ' Same layout rule as the single-run grid, using the multiple-run picture size.
        BildGroesseBerechnen(dgvMessauftragListen, eGridTabEinzellVon.List)

        With dgvMessauftragListen
          If .Columns.Item(e.Column.Index).Name = "Grafik_Liste" Then
            For i As Integer = 0 To .RowCount - 1
              .Rows(i).Height = PictureSize.Mehrfachlauf.Hoehe
            Next i
            Dim FrameSizeInPx As Integer = 22
            .Columns("Nummer_Liste").Width = 70
            .Columns("Pfad_Liste").Width = CInt((.Width - PictureSize.Mehrfachlauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Liste_Liste").Width = CInt((.Width - PictureSize.Mehrfachlauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Barcode_Liste").Width = CInt((.Width - PictureSize.Mehrfachlauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Grafik_Liste").MinimumWidth = 150
          End If
        End With
      End If

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub DgvMessauftragListenPalettenlauf_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvMessauftragListenPalettenlauf.ColumnWidthChanged

    'Sorgt dafür das die Zeileneinträge richtig angeordnet werden, auch wenn die Bilder ihre Grösse nicht verändert haben
    Try
      If APPSetting.APP_Open Then
        ' The matching PictureSize entry is used for row height and the width calculation.
        BildGroesseBerechnen(dgvMessauftragListenPalettenlauf, eGridTabEinzellVon.ListPall)

        With dgvMessauftragListenPalettenlauf
          If .Columns.Item(e.Column.Index).Name = "Grafik_Liste" Then
            For i As Integer = 0 To .RowCount - 1
              .Rows(i).Height = PictureSize.Palettenlauf.Hoehe
            Next i
            Dim FrameSizeInPx As Integer = 22
            .Columns("Nummer_Liste").Width = 70
            ' Same three-way split as the other grids, using the pallet-run picture size.
            .Columns("Pfad_Liste").Width = CInt((.Width - PictureSize.Palettenlauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Programm_Liste").Width = CInt((.Width - PictureSize.Palettenlauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Barcode_Liste").Width = CInt((.Width - PictureSize.Palettenlauf.Breite - FrameSizeInPx * 5.5) / 3)
            .Columns("Grafik_Liste").MinimumWidth = 150
          End If
        End With
      End If

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
  Private Sub Grt_Messauftrag_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dgvMessauftragMehrfachlauf.ColumnWidthChanged

    'Sorgt dafür das die Zeileneinträge richtig angeordnet werden, auch wenn die Bilder ihre Grösse nicht verändert haben
    Try
      If APPSetting.APP_Open Then
        ' The multiple-run grid delegates all width handling to GridBreiteSetzen.
        GridBreiteSetzen()
      End If

    Catch ex As Exception
      DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
    End Try
  End Sub
End Class
