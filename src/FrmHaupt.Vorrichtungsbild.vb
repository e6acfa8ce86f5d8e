' Manages the link to the measuring application and the pallet view of fixture places on the main
' form. A click in the single-job grid first closes any open part programs through
' AlleProgrammeGeschlossen and then starts the clicked job; LoadRoutine attaches to or starts
' PCDLRN.Application and opens a part program on the real or offline machine. Fixture places are
' numbered along a serpentine path: MyMeasurePlaceRowCol maps a place number to a grid cell, and
' SetPictureInFictureBox picks a picture whose connectors follow that path. Place counts and
' release states persist in ForTestReleasedList.ini, read by StatusFixturePlaces and SetSettings.
' The shared field curPlace carries the last mapped place number from MyMeasurePlaceRowCol into
' SetSettings.
Imports System.Threading
Imports System.IO.Ports
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.ComponentModel.Design
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Reflection.Emit
Imports PCDLRN

Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns True after closing every open part program, and also when none were open; it returns
    ''' False only when an exception was caught and logged. PCD.Parts is fetched lazily from the
    ''' application when it is still Nothing.
    ''' </summary>
    Private Function AlleProgrammeGeschlossen() As Boolean

        Try

            If PCD.Parts Is Nothing Then PCD.Parts = PCD.App?.PartPrograms
            If PCD.Parts IsNot Nothing AndAlso PCD.Parts.Count > 0 Then

                Dim objAppCurSichtbarkeit As Boolean

                ' The current visibility is saved and restored after CloseAll, so the application
                ' is shown only while closing and afterwards stays as the caller left it.
                objAppCurSichtbarkeit = PCD.App.Visible
                If objAppCurSichtbarkeit = False Then
                    PCD.App.Visible = True

                End If

                PCD.Parts.CloseAll()
                Threading.Thread.Sleep(200)

                PCD.App.Visible = objAppCurSichtbarkeit
                ' The event holders are dropped so nothing stays tied to the closed programs;
                ' LoadRoutine clears them the same way before opening a new one.
                PCD_Events = Nothing
                Pcd_EventsMaschine = Nothing
                ' 2013.4.4.1

                Threading.Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
            End If

            Return True

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

        Return False

    End Function

    ''' <summary>
    ''' Returns True only when the application hands back a part object. A missing file, an
    ''' unreachable application or a thrown exception all give False. offline switches the machine
    ''' name from "CMM1" to "OFFLINE".
    ''' </summary>
    Public Function LoadRoutine(fileName As String, offline As Boolean) As Boolean

        Try
            If File.Exists(fileName) Then

                PCD_Events = Nothing
                Pcd_EventsMaschine = Nothing

                If PCD.App Is Nothing Then

                    ' GetObject with an empty path and a ProgID attaches to a running COM instance
                    ' or starts one; WaitUntilReady then blocks until it reports ready or the 300
                    ' limit passes.
                    PCD.App = GetObject("", "PCDLRN.Application")

                    If PCD.App IsNot Nothing Then
                        PCD.App.WaitUntilReady(300)
                    End If

                End If

                If PCD.App IsNot Nothing Then

                    Dim machineName As String = "CMM1"
                    If offline Then machineName = "OFFLINE"

                    ' Parts is re-read on every call, so the opened part always comes from the
                    ' current application's collection.
                    PCD.Parts = PCD.App.PartPrograms

                    If PCD.Parts IsNot Nothing Then
                        ' The form is minimized while the part opens, and the state saved in
                        ' APPSetting.curAPP_WindowState is restored right after.
                        APPSetting.curAPP_WindowState = Me.WindowState
                        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized

                        PCD.Part = PCD.Parts.Open(fileName, machineName)
                        Sleep(100)
                        Me.WindowState = APPSetting.curAPP_WindowState
                        Refresh()

                        Return PCD.Part IsNot Nothing
                    End If
                End If
            End If

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, False)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' Starts the job on the clicked row of the single-job grid as a manual single run. Open part
    ''' programs are closed first, every row is repainted in the default colours, and only then is
    ''' the clicked row marked.
    ''' </summary>
    Private Sub ProgrammMitMausStarten(e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        Try

            ' AndAlso short-circuits. AlleProgrammeGeschlossen therefore runs, and closes open
            ' part programs, only when barcode start is inactive and a column other than the row
            ' header column was clicked.
            If APPSetting.StartMitBarCodeActiv = False AndAlso e.ColumnIndex > -1 AndAlso AlleProgrammeGeschlossen() = True Then
                APPSetting.ErsteVariablenEingabeUebernommen = False
                My.Forms.FrmVariableEinzelUndMehrfachlaufEinrichten.Opacity = 1
                ' Setz die Anzeige der Auftrage auf Normaleinstellung zurück
                For RowZaehler As Integer = 0 To dgvMessauftragEinzell.RowCount - 1

                    dgvMessauftragEinzell.Rows(RowZaehler).DefaultCellStyle.BackColor = Color.FromArgb(31, 56, 63)
                    ' Rows whose fore colour equals FarbeGesperrt keep it, so locked jobs stay
                    ' marked; every other row gets FarbeFrei. The back colour is reset on all
                    ' rows.
                    If dgvMessauftragEinzell.Rows(RowZaehler).DefaultCellStyle.ForeColor = APPSetting.FarbeGesperrt Then Continue For
                    dgvMessauftragEinzell.Rows(RowZaehler).DefaultCellStyle.ForeColor = APPSetting.FarbeFrei

                Next
                ' Markiere den zu startenden Auftrag
                StartRowSingleType = e.RowIndex
                ' With an empty program cell only StartRowSingleType is recorded and nothing is
                ' started.
                If Not dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Programm_Einzell").Value = "" Then
                    dgvMessauftragEinzell.Rows(e.RowIndex).Selected = True
                    WaitCursorAktivieren()
                    ' Testberichts Fenster schliessen
                    My.Forms.frmAnzeigeKurzReport.Close()
                    DelErKoFile()
                    ' The path cell and program cell are joined as they stand, with no separator
                    ' inserted between them.
                    APPSetting.ProgrammQuelle = dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Pfad_Einzell").Value & dgvMessauftragEinzell.Rows(e.RowIndex).Cells("Programm_Einzell").Value
                    ' The click arguments are kept in the shared field ObjektWeitergeben and also
                    ' passed on to ProgrammEinzellStarten.
                    ObjektWeitergeben = e
                    System.Threading.Thread.Sleep(200)

                    StartArt = "Manual-Singles"

                    ProgrammEinzellStarten(ObjektWeitergeben)


                End If

            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    Private Sub ButConfigPallet_Click(sender As Object, e As EventArgs) Handles butConfigPallet.Click
        ConfigPalletVisibleOrNotVisible()
    End Sub

    ''' <summary>
    ''' Hides the grid and always shows the off image, unlike the hide branch of the toggle, which
    ''' looks at the program label first.
    ''' </summary>
    Private Sub ConfigPalletNotVisible()
        Try
            With dgvFictureAssignment
                .Visible = False
                ToolTipPallet.SetToolTip(butConfigPallet, Languege.Menu(38))
                butConfigPallet.BackgroundImage = My.Resources.PalletOff
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the fixture grid. Showing goes through ShowPallets, which may leave the grid hidden.
    ''' Both branches end by setting the status to waiting in light yellow and recomputing the play
    ''' button's visibility.
    ''' </summary>
    Public Sub ConfigPalletVisibleOrNotVisible()
        Try

            With dgvFictureAssignment

                Select Case .Visible

                    Case False
                        ShowPallets()

                    Case True
                        .Visible = False
                        ToolTipPallet.SetToolTip(butConfigPallet, Languege.Menu(38))
                        ' Same four-character threshold as ShowPallets: shorter label text gives
                        ' PalletOff, otherwise PalletOn.
                        Select Case lbl_AusgewaehltesProgramm.Text.Length < 4
                            Case True
                                butConfigPallet.BackgroundImage = My.Resources.PalletOff
                            Case False

                                butConfigPallet.BackgroundImage = My.Resources.PalletOn
                        End Select

                End Select

                StatusText.Text = WartenAufMessauftrag
                StatusText.BackColor = Color.LightYellow
                tooStatus.BackColor = Color.LightYellow
                ' 2013.4.0 
                butStartPalletRun.Visible = ShowPlayButton()

            End With

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Acts only when the program label has more than three characters; otherwise nothing changes
    ''' and the grid stays hidden.
    ''' </summary>
    Private Sub ShowPallets()
        Try

            ''https://docs.microsoft.com/en-us/previous-versions/visualstudio/visual-basic-6/aa259380(v=vs.60)

            If lbl_AusgewaehltesProgramm.Text.Length > 3 Then
                ShowFictureSettings()


                If MessauftragLaeuft = False Then
                    ' Place pictures are refreshed only while no measuring job is running.
                    StatusFixturePlaces()
                End If
                ToolTipPallet.SetToolTip(butConfigPallet, Languege.Menu(39))

                dgvFictureAssignment.Visible = True

                ' The recoloured image is set only on an enabled button; a disabled one keeps its
                ' current image.
                If butConfigPallet.Enabled Then butConfigPallet.BackgroundImage = BildMitGeaenderteFarbe(My.Resources.PalletOn, 1.0, -0.1, 1.0, 0.0, 4)

                StatusText.Text = WartenAufMessauftrag
                StatusText.BackColor = Color.LightYellow

                tooStatus.BackColor = Color.LightYellow

            End If

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    ''' <summary>
    ''' Paints each fixture place for the current batch. Places outside the batch window get
    ''' NotEnabled, and the others get BlockedForMeasure or FreeForMeasure from their stored release
    ''' status. Runs only while the grid is visible and returns False in every case.
    ''' </summary>
    Private Function StatusFixturePlaces() As Boolean
        Try
            With dgvFictureAssignment

                If .Visible = True Then
                    Dim RowCol As RowCol = Nothing
                    ' The counts come from the text boxes; non-numeric text makes CInt throw,
                    ' which is caught and logged.
                    Dim Spannplatz As Integer = CInt(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text)
                    Dim Reihe As Integer = CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)
                    .SuspendLayout()

                    ' The loop count comes from the text boxes, but MyMeasurePlaceRowCol places
                    ' cells with the counts stored in the ini file. The bounds check skips any
                    ' cell that falls outside the grid.
                    For PlaceCount As Integer = 1 To Spannplatz * Reihe
                        RowCol = MyMeasurePlaceRowCol(PlaceCount)
                        If .RowCount - 1 >= RowCol.Row And .ColumnCount - 1 >= RowCol.Col Then

                            ' The batch window runs from AktuellerLauf to AktuellerLauf +
                            ' AnzahlDerTeile - 1. With AktuellerLauf 3 and AnzahlDerTeile 4,
                            ' places 3 to 6 are evaluated and places 1, 2 and 7 onward get
                            ' NotEnabled.
                            If PlaceCount < CInt(tbx_AktuellerLauf.Text) Or PlaceCount > CInt(tbx_AktuellerLauf.Text) + CInt(tbx_AnzahlDerTeile.Text) - 1 Then
                                SetPictureInFictureBox(RowCol.Row, RowCol.Col, "NotEnabled")
                                Continue For

                            End If

                            ' The stored value is checked against False and True; the default 1
                            ' applies when a place has no entry.
                            Select Case IniRead("ReleaseStatus", PlaceCount, 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                                Case False

                                    SetPictureInFictureBox(RowCol.Row, RowCol.Col, "BlockedForMeasure")
                                Case True

                                    SetPictureInFictureBox(RowCol.Row, RowCol.Col, "FreeForMeasure")
                            End Select

                        End If

                    Next
                    .ResumeLayout()

                End If
            End With


        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try
        Return False

    End Function

    ''' <summary>
    ''' "UseSettings" loads the counts and release states from the ini file; "New" rewrites the file
    ''' with every place released. Any other value does nothing.
    ''' </summary>
    Private Sub SetSettings(WriteRead As String)
        Try
            Dim RowCol As RowCol = Nothing

            Select Case WriteRead

                Case "UseSettings"

                    Dim Row As Integer = IniRead("Settings", "RowCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    Dim Column As Integer = IniRead("Settings", "ColumnCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    ' The text boxes are assigned only when their text differs from the stored
                    ' count.
                    If Not tbx_ReihenRichtungAnzahlDerVersaetze.Text = Row Then tbx_ReihenRichtungAnzahlDerVersaetze.Text = Row
                    If Not tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = Column Then tbx_SpannplatzRichtungAnzahlDerVersaetze.Text = Column

                    Dim CountOfFixturePlace As Integer = Row * Column

                    ' read ReleaseStatus from File
                    For PlaceCount As Integer = 1 To CountOfFixturePlace

                        RowCol = MyMeasurePlaceRowCol(PlaceCount)

                        Select Case IniRead("ReleaseStatus", PlaceCount, 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                            Case False

                                SetPictureInFictureBox(RowCol.Row, RowCol.Col, "BlockedForMeasure")
                            Case True
                                SetPictureInFictureBox(RowCol.Row, RowCol.Col, "FreeForMeasure")
                        End Select

                    Next

                Case "New"

                    ' The counts are written before the loop because MyMeasurePlaceRowCol reads
                    ' them back from the ini file. Writing them afterwards would map places with
                    ' the old counts.
                    IniWrite("Settings", "ColumnCount", tbx_SpannplatzRichtungAnzahlDerVersaetze.Text, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                    IniWrite("Settings", "RowCount", tbx_ReihenRichtungAnzahlDerVersaetze.Text, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")

                    ' write all status and setings in to file

                    For PlaceNumber As Double = 1 To CDbl(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) * CDbl(tbx_ReihenRichtungAnzahlDerVersaetze.Text)

                        ' Every place is reset to released.
                        IniWrite("ReleaseStatus", PlaceNumber, True, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        ' After this call the shared curPlace equals the place number just mapped,
                        ' so the Row_n and Col_n keys below use that number.
                        RowCol = MyMeasurePlaceRowCol(CInt(PlaceNumber))

                        ' Row
                        IniWrite("Position", "Row_" & CStr(curPlace), RowCol.Row, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")
                        'Col
                        IniWrite("Position", "Col_" & CStr(curPlace), RowCol.Col, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini")

                    Next

                    ' RunAddOns is marshalled onto the UI thread when SetSettings runs on another
                    ' thread.
                    If InvokeRequired Then
                        Invoke(Sub() RunAddOns(APPSetting.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use, APPSetting.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(100), "After creating file for Settings by pallet run"))
                    Else
                        ' 2013.3.1.1 add addon after creating the file for Settings by pallet run
                        RunAddOns(APPSetting.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.Use, APPSetting.UseAddOns.UseAddOnAfterCreatingFileForSettingsByPalletRun.ListOfUsedMethod, Languege.KommentareFuerMSGBOX(100), "After creating file for Settings by pallet run")
                    End If

            End Select

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

    End Sub

    Private Function IsFirstRow(Row As Integer) As Boolean
        Return Row = 0
    End Function

    Private Function IsLastRow(Row As Integer) As Boolean
        ' Val turns non-numeric text into 0, giving a last row of -1 that matches no row;
        ' IsLastColumn behaves the same.
        Return Row = Val(tbx_ReihenRichtungAnzahlDerVersaetze.Text) - 1
    End Function

    Private Function IsFirstColumn(Col As Integer) As Boolean
        Return Col = 0
    End Function

    Private Function IsLastColumn(Col As Integer) As Boolean
        Return Col = Val(tbx_SpannplatzRichtungAnzahlDerVersaetze.Text) - 1
    End Function

    ''' <summary>
    ''' Parity compares floating division with integer division: 5 / 2 = 2.5 against 5 \ 2 = 2 means
    ''' odd, while 4 / 2 = 2.0 against 2 means even. The Gerade variants return the opposite result.
    ''' </summary>
    Private Function IsUngeradeAnzahlZeilen(ByVal RowCount As Integer) As Boolean
        Try
            Return If(RowCount / 2 = RowCount \ 2, False, True)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function

    Private Function IsGeradeAnzahlZeilen(ByVal RowCount As Integer) As Boolean
        Try
            Return If(RowCount / 2 = RowCount \ 2, True, False)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function

    Private Function IsUngeradeZeilenNummer(ByVal Row As Integer) As Boolean
        Try
            Return If(Row / 2 = Row \ 2, False, True)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function

    Private Function IsGeradeZeilenNummer(ByVal Row As Integer) As Boolean
        Try
            Return If(Row / 2 = Row \ 2, True, False)
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Function

    ''' <summary>
    ''' Builds the picture path from PicFileTyp, for example BlockedForMeasure, plus a suffix naming
    ''' the sides where the serpentine path links to neighbouring places. It then shows that picture
    ''' in the grid cell.
    ''' </summary>
    Public Sub SetPictureInFictureBox(Row As Integer, Col As Integer, PicFileTyp As String)


        Try
            'https://www.dcode.fr/binary-image
            Dim imageFolder As String = APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\"
            ' 2013.4.0.1 do not use images for selection because can cause conflict with the pictureboxes in the schow of result form
            Dim PictureForForm = dgvFictureAssignment
            ' The row count for the parity checks comes from the text box.
            Dim Row1 As Integer = CInt(tbx_ReihenRichtungAnzahlDerVersaetze.Text)

            Dim FileName As String = imageFolder & PicFileTyp
            Dim Result As Boolean

            ' The layout case is chosen from the APPSetting counts, while IsLastRow and
            ' IsLastColumn compare against the text boxes.
            Select Case True

                Case APPSetting.SpannplatzRichtungAnzahlDerVersaetze = 1 And APPSetting.ReihenRichtungAnzahlDerVersaetze = 1

                    FileName = FileName & ".png"

                ' A single column forms a vertical chain: row 0 links down, the last row links up,
                ' and rows between link both ways.
                Case APPSetting.SpannplatzRichtungAnzahlDerVersaetze = 1

                    Select Case True
                        Case IsFirstRow(Row)
                            FileName = FileName & "_Connect_Bottom.png"

                        Case IsLastRow(Row)

                            FileName = FileName & "_Connect_Top.png"

                        Case Else

                            FileName = FileName & "_Connect_Top_Bottom.png"

                    End Select

                Case APPSetting.ReihenRichtungAnzahlDerVersaetze = 1

                    Select Case True
                        Case IsFirstColumn(Col)
                            FileName = FileName & "_Connect_Right.png"
                        Case IsLastColumn(Col)
                            FileName = FileName & "_Connect_Left.png"
                        Case Else
                            FileName = FileName & "_Connect_Right_Left.png"

                    End Select

                ' In a full grid, row 0 is the top row and holds the end of the path, and the last
                ' row is the bottom row where place 1 sits at column 0.
                Case Else
                    Select Case True
                        ' Row 0 runs left to right when the row count is odd, entered at column 0
                        ' from below, so its first column links right and bottom and its last
                        ' column, the path end, links only left. With an even count these are
                        ' mirrored.
                        Case IsFirstRow(Row)

                            Select Case True
                                Case IsFirstColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(Row1)
                                            FileName = FileName & "_Connect_Right_Bottom.png"

                                        Case IsGeradeAnzahlZeilen(Row1)
                                            FileName = FileName & "_Connect_Right.png"
                                    End Select

                                Case IsLastColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(Row1)
                                            FileName = FileName & "_Connect_Left.png"
                                        Case IsGeradeAnzahlZeilen(Row1)
                                            FileName = FileName & "_Connect_Left_Bottom.png"
                                    End Select

                                Case Else
                                    FileName = FileName & "_Connect_Right_Left.png"
                            End Select

                        ' The bottom row is always traversed left to right: column 0 is the path
                        ' start and links only right, and the last column turns upward.
                        Case IsLastRow(Row)

                            Select Case True
                                Case IsFirstColumn(Col)
                                    FileName = FileName & "_Connect_Right.png"
                                Case IsLastColumn(Col)
                                    FileName = FileName & "_Connect_Left_Top.png"
                                Case Else
                                    FileName = FileName & "_Connect_Right_Left.png"
                            End Select

                        ' Middle rows turn at the edge columns. With 3 rows, row 1 runs right to
                        ' left, reaches column 0 from the right and climbs to row 0, so it gets
                        ' Right_Top. Row 2 instead starts at column 0 and leaves to the right.
                        Case Else

                            Select Case True

                                Case IsFirstColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(Row1)
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Right_Bottom.png"
                                                Case IsUngeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Right_Top.png"
                                            End Select

                                        Case IsGeradeAnzahlZeilen(Row1)
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Right_Top.png"
                                                Case IsUngeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Right_Bottom.png"
                                            End Select

                                    End Select

                                Case IsLastColumn(Col)
                                    Select Case True
                                        Case IsUngeradeAnzahlZeilen(Row1)
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Left_Top.png"
                                                Case IsUngeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Left_Bottom.png"
                                            End Select

                                        Case IsGeradeAnzahlZeilen(Row1)
                                            Select Case True
                                                Case IsGeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Left_Bottom.png"
                                                Case IsUngeradeZeilenNummer(Row)
                                                    FileName = FileName & "_Connect_Left_Top.png"
                                            End Select

                                    End Select

                                Case Else
                                    FileName = FileName & "_Connect_Right_Left.png"
                            End Select
                    End Select

            End Select


            ' Arguments are passed column first, then row.
            Result = ShowImageFromFile(PictureForForm, Col, Row, FileName)

        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try


    End Sub

    ''' <summary>
    ''' Maps a place number to its grid cell along a serpentine path that starts at column 0 of the
    ''' bottom row and alternates left-to-right and right-to-left upward. The counts come from the
    ''' ini file, defaulting to 1. With 3 rows and 4 columns, places 1 to 4 are row 2 columns 0 to
    ''' 3, and places 5 to 8 are row 1 columns 3 to 0, so place 6 is row 1 column 2. Returns Nothing
    ''' when no place matches or on exception.
    ''' </summary>
    Function MyMeasurePlaceRowCol(PlaceNumber As Integer) As RowCol
        Try
            Dim RowCol As RowCol = Nothing
            Dim Row As Integer
            Dim Col As Integer

            ' The shared curPlace restarts at 0 and, on a hit, ends equal to PlaceNumber;
            ' SetSettings reads it afterwards.
            curPlace = 0

            Dim ColRichtung As String = "Plus"

            Dim Reihe1 As Integer
            Dim Spalte1 As Integer

            Reihe1 = CInt(IniRead("Settings", "RowCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))
            Spalte1 = CInt(IniRead("Settings", "ColumnCount", 1, APPSetting.FolderAlleUserEinstellungen & "ForTestReleasedList.ini"))

            ' Col starts at -1 so the first increment lands on column 0.
            Col = -1

            Row = Reihe1 - 1

            For i = Reihe1 - 1 To 0 Step -1

                For j = 0 To Spalte1 - 1

                    curPlace += 1

                    Select Case ColRichtung

                        Case "Plus"
                            Col += 1

                        Case "Minus"
                            Col -= 1
                    End Select

                    If PlaceNumber = curPlace Then

                        RowCol.Row = Row
                        RowCol.Col = Col
                        Return RowCol


                    End If

                Next
                ' After each row the direction flips and Col is set one step past the edge,
                ' Spalte1 or -1, so the next step lands on the edge column of the row above.
                Row -= 1

                Select Case ColRichtung

                    Case "Plus"
                        ColRichtung = "Minus"
                        Col = Spalte1

                    Case "Minus"
                        ColRichtung = "Plus"
                        Col = -1

                End Select


            Next


        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)

        End Try

        Return Nothing

    End Function

End Class
