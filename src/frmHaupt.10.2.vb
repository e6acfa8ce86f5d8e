#Region "ImportsDeclarations"
Imports PCDMIS_OI.mdlGlobaleVariablen

Imports PCDLRN
Imports System.IO
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop

#End Region

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Variablen"

#End Region

#Region "Konstruktoren"


#End Region

#Region "Timer"


    ''' <summary>
    ''' The timer is stopped first so it does not tick again while the process check and the dialog
    ''' update run. It is restarted only while a listed process is still open.
    ''' </summary>
    Private Sub TimerProgrammEndeEinfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndeEinfachlauf.Tick
        Const bProzesseOFF As Boolean = True
        Try
            If Me.InvokeRequired Then
                Me.Invoke(Sub() TimerProgrammEndeEinfachlauf.Stop())
            Else
                TimerProgrammEndeEinfachlauf.Stop()
            End If
            Dim bAlleProzesseGeschlossen As Boolean = AlleProcesseGeschlossen()
            If bAlleProzesseGeschlossen = False Then
                ' The list box is rebuilt only on the first failed check or when the set of open
                ' processes has changed, so repeated ticks do not redraw the same list.
                If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> ListeDerNichtGeschlossenenProzesse Then
                    MsgboxAngezeigt = True
                    AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                    frmAnzeigeDerProzesse.Show()
                    TimerRahmenFarbeProzesseUmschalten.Enabled = True
                    ' The list is never empty here, because a False result means at least one name
                    ' was added. For example, "a.exe;b.exe" gives two entries.
                    Dim Anzahl As Integer = Split(ListeDerNichtGeschlossenenProzesse, ";").Length
                    With frmAnzeigeDerProzesse.lbxProzesse
                        .Items.Clear()
                        For i = 0 To Anzahl - 1
                            .Items.Add(Split(ListeDerNichtGeschlossenenProzesse, ";")(i))
                        Next
                        .Refresh()
                    End With
                End If
                If Me.InvokeRequired Then
                    Me.Invoke(Sub() TimerProgrammEndeEinfachlauf.Start())
                Else
                    TimerProgrammEndeEinfachlauf.Start()
                End If
            ElseIf bAlleProzesseGeschlossen = bProzesseOFF Then
                NachFensterSuchenUndSchliessen(Languege.KommentareFuerMSGBOX(72))
                ' Clearing the list and the shown flag means that the next program end fills the
                ' dialog again from scratch.
                ListeDerNichtGeschlossenenProzesse = ""
                MsgboxAngezeigt = False
                TimerRahmenFarbeProzesseUmschalten.Enabled = False
                If Me.InvokeRequired Then
                    Me.Invoke(Sub() TimerProzesseGeschlossenEinfachlauf.Start())
                Else
                    TimerProzesseGeschlossenEinfachlauf.Start()
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProgrammEndeEinfachlauf_Tick
    Private Sub TimerProgrammEndeMehrfachlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndeMehrfachlauf.Tick
        Const bProzesseOFF As Boolean = True
        Try
            TimerSetzen(TimerProgrammEndeMehrfachlauf, False)
            Dim bAlleProzesseGeschlossen As Boolean = AlleProcesseGeschlossen()
            If bAlleProzesseGeschlossen = False Then
                If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> ListeDerNichtGeschlossenenProzesse Then
                    MsgboxAngezeigt = True
                    AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                    frmAnzeigeDerProzesse.Show()
                    TimerRahmenFarbeProzesseUmschalten.Enabled = True
                    Dim Anzahl As Integer = Split(ListeDerNichtGeschlossenenProzesse, ";").Length
                    With frmAnzeigeDerProzesse.lbxProzesse
                        .Items.Clear()
                        For i = 0 To Anzahl - 1
                            .Items.Add(Split(ListeDerNichtGeschlossenenProzesse, ";")(i))
                        Next
                        .Refresh()
                    End With
                End If
                TimerSetzen(TimerProgrammEndeMehrfachlauf, True)
            ElseIf bAlleProzesseGeschlossen = bProzesseOFF Then
                NachFensterSuchenUndSchliessen(Languege.KommentareFuerMSGBOX(72))
                ListeDerNichtGeschlossenenProzesse = ""
                MsgboxAngezeigt = False
                TimerRahmenFarbeProzesseUmschalten.Enabled = False
                TimerSetzen(TimerProzesseGeschlossenMehrfachlauf, True)
                ' Only Mehrfachlauf resets the progress bar here. Palettenlauf resets it in
                ' TimerProzesseGeschlossenPalettenlauf_Tick.
                ValueSetzen(PP_Fortschritt, 0)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProgrammEndeMehrfachlauf_Tick

    Private Sub TimerProgrammEndePalettenlauf_Tick(sender As Object, e As EventArgs) Handles TimerProgrammEndePalettenlauf.Tick
        Const bProzesseOFF As Boolean = True
        Try
            TimerSetzen(TimerProgrammEndePalettenlauf, False)
            Dim bAlleProzesseGeschlossen As Boolean = AlleProcesseGeschlossen()
            ' Palettenlauf restarts polling before the dialog work. The other run types restart
            ' after it. Either way the timer keeps running until no listed process is open.
            If bAlleProzesseGeschlossen = False Then
                TimerSetzen(TimerProgrammEndePalettenlauf, True)
                If MsgboxAngezeigt = False Or AlteListeDerNichtGeschlossenenProzesse <> ListeDerNichtGeschlossenenProzesse Then
                    MsgboxAngezeigt = True
                    AlteListeDerNichtGeschlossenenProzesse = ListeDerNichtGeschlossenenProzesse
                    frmAnzeigeDerProzesse.Show()
                    TimerRahmenFarbeProzesseUmschalten.Enabled = True
                    Dim Anzahl As Integer = Split(ListeDerNichtGeschlossenenProzesse, ";").Length
                    With frmAnzeigeDerProzesse.lbxProzesse
                        .Items.Clear()
                        For i = 0 To Anzahl - 1
                            .Items.Add(Split(ListeDerNichtGeschlossenenProzesse, ";")(i))
                        Next
                        .Refresh()
                    End With
                End If
            ElseIf bAlleProzesseGeschlossen = bProzesseOFF Then
                NachFensterSuchenUndSchliessen(Languege.KommentareFuerMSGBOX(72))
                ListeDerNichtGeschlossenenProzesse = ""
                MsgboxAngezeigt = False
                TimerSetzen(TimerProzesseGeschlossenPalettenlauf, True)
                TimerRahmenFarbeProzesseUmschalten.Enabled = False
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProgrammEndePalettenlauf_Tick

    Private Sub TimerProzesseGeschlossenPalettenlauf_Tick(sender As Object, e As EventArgs) Handles TimerProzesseGeschlossenPalettenlauf.Tick
        Try
            TimerSetzen(TimerProzesseGeschlossenPalettenlauf, False)
            Dim NaechsteRunde As Boolean = True
            Dim SpannplatzBereich As RowCol
            If APPSetting.KurzberichtAnzeigen = True And PartTerminationType = 1 Then
                AnzeigeVorbereiten()
            End If
            ' When WirdGemessen is False, nothing is marked and no next run is started.
            If WirdGemessen = True Then
                If FicturePlaceResetPalettenlauf = True Then
                    ' Setting the WithEvents fields to Nothing detaches their handlers, so events
                    ' from the finished part no longer reach this form.
                    PCD_Events = Nothing
                    Pcd_EventsMaschine = Nothing
                    ' A failed save is ignored, so the pallet place is still marked and the next
                    ' run still follows.
                    Try
                        PCD_Part.Save()
                    Catch ex As Exception
                    End Try
                    SpannplatzBereich = New RowCol
                    SpannplatzBereich = myMeasurePlaceRowCol(APPSetting.AktuellerLaufPalette)
                    ' GetDimOutTol counts the dimensions out of tolerance. Any count above 0, for
                    ' example 2, shows MessungNOK.png. A count of 0 shows MessungOK.png.
                    AnzahlDerOOTMerkmale = PCD_Part.OldBasic.GetDimOutTol
                    ' A row or column of -1 means the current run has no cell in
                    ' dgvFictureAssignment, so no picture is set.
                    If SpannplatzBereich.Row > -1 And SpannplatzBereich.Col > -1 Then
                        Select Case If(AnzahlDerOOTMerkmale > 0, True, False)
                            Case True
                                ' ShowImageFromFile takes the column before the row.
                                ShowImageFromFile(dgvFictureAssignment, SpannplatzBereich.Col, SpannplatzBereich.Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\MessungNOK.png")
                            Case False
                                ShowImageFromFile(dgvFictureAssignment, SpannplatzBereich.Col, SpannplatzBereich.Row, APPSetting.FolderAlleUserEinstellungen & "Files\PalletPictures\MessungOK.png")
                        End Select
                    End If
                    If APPSetting.ProgrammkopieAnlegen = True Then ProgrammkopieSpeichern()
                    ' ProgrammVerzeichnis is cleared only after the optional program copy has been
                    ' saved.
                    ProgrammVerzeichnis = ""
                    AktuelleWerteUebernahme()
                    ' IF 20140130-1

                    LokaleVariableSpeichern()
                    ' END IF 20140130-1
                End If
                ValueSetzen(PP_Fortschritt, 0)
                ' NaechsteRunde is always True, so the first Case whose condition is True runs.
                ' With AnzahlProgramme = 3, run 2 becomes run 3 and the next measurement starts,
                ' while run 3 ends the job. A run number above AnzahlProgramme matches neither
                ' Case, so nothing follows.
                Select Case NaechsteRunde
                    Case APPSetting.AktuellerLaufPalette < AnzahlProgramme
                        APPSetting.AktuellerLaufPalette += 1
                        tbx_AktuellerLauf.Text = APPSetting.AktuellerLaufPalette
                        HauptleisteAnzeige()
                        TimerMessAblaufStart.Enabled = True
                    Case APPSetting.AktuellerLaufPalette = AnzahlProgramme
                        NachDemLetztenProgrammlaufPalettenlauf()
                        butMessungImPalettenlaufAnhaltenFreigeben.Visible = False
                        APPSetting.MessungImPalettenlaufAngehalten = False
                        butMessungImPalettenlaufAnhaltenFreigeben.BackgroundImage = My.Resources.Anhalten
                        If APPSetting.AufBarCodeFokusSetzen = True Then
                            BCAktivieren()
                        Else
                            tbx_StartOffsetX.Focus()
                        End If
                End Select
            End If
            Exit Sub
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerProzesseGeschlossenPalettenlauf_Tick
#End Region

#Region "Events"


#End Region

#Region "Funktionen"

    ''' <summary>
    ''' Ends a pallet job. It closes the part, restores the inputs to their values at job start,
    ''' clears the run variables, selects all areas again and deletes the program files.
    ''' </summary>
    Private Sub NachDemLetztenProgrammlaufPalettenlauf()
        Try
            WindowState = APPSetting.curAPP_WindowState
            StatusText.Text = MessauftragErgfolgreich
            StatusText.BackColor = Color.LightGreen
            tooStatus.BackColor = Color.LightGreen
            If Not IsNothing(PCD_Part) Then
                ' A hidden PC-DMIS is shown only for Close. It is set back to its previous
                ' visibility afterwards.
                Dim SichtbarkeitVorher As Boolean = PCD_App.Visible
                If SichtbarkeitVorher = False Then PCD_App.Visible = True
                PCD_Part.Close()
                Thread.Sleep(200)
                PCD_App.Visible = SichtbarkeitVorher
            End If
            PCD_Events = Nothing
            Pcd_EventsMaschine = Nothing
            ' This sleep blocks the UI thread for Zeit_ProgrammEnde milliseconds.
            Thread.Sleep(APPSetting.Zeit_ProgrammEnde)
            With GesetzteParameterAmMessauftragStartPalettenlauf
                tbx_AktuellerLauf.Text = .StartPlatz
                tbx_AnzahlDerTeile.Text = .AnzahlDerTeile
            End With
            MessauftragLaeuft = False
            StartSpannplatz = 1
            AnzahlDerTeile = 0
            GesetzteParameterAmMessauftragStartPalettenlauf = New LaufParameter
            With dgvMessauftragPalettenlaufVariablenShow
                ' The grid rows are cleared only when LaufvariablenPalettenlauf has entries.
                If LaufvariablenPalettenlauf.Length > 0 Then
                    For i = 0 To .RowCount - 1
                        .Rows(i).Cells("VariablenWerte").Value = ""
                    Next
                End If
            End With

            With dgvMessauftragPalettenlaufBereiche
                If Not IsNothing(PalettenDeklarierteBereiche) Then
                    If PalettenDeklarierteBereiche.Length > 0 Then
                        For i = 0 To .RowCount - 1
                            ' A value of 1 selects every declared area again for the next job.
                            .Rows(i).Cells("BereicheWahl").Value = 1
                        Next
                    End If
                End If
            End With
            DeletePartProgramAndFiles()

            AktuelleWerteUebernahme()
            ' IF 20140130-1
            LokaleVariableSpeichern()
            ' END IF 20140130-1

            BereicheNachMessungFreigeben()
            ' The status is set again after the reset steps, with the same values as at the start
            ' of this method.
            WindowState = APPSetting.curAPP_WindowState
            StatusText.Text = MessauftragErgfolgreich
            StatusText.BackColor = Color.LightGreen
            tooStatus.BackColor = Color.LightGreen
            HauptleisteAnzeige()
            If APPSetting.AufBarCodeFokusSetzen = True Then
                BCAktivieren()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ' NachDemLetztenProgrammlaufPalettenlauf

    Private Function AlleProcesseGeschlossen() As Boolean
        Const bProzesseOFF As Boolean = True
        Try
            Dim ProcessName As String = ""
            Dim bProzessNochVorhanden As Boolean = False
            ListeDerNichtGeschlossenenProzesse = ""
            If IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl") Then
                ' File number 1 is also used by AusrichtungIDAusDatei, so the two must not have
                ' the file open at the same time.
                FileOpen(1, APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", OpenMode.Input)
                Do While Not EOF(1)
                    ProcessName = LineInput(1)
                    ' The empty If branch skips closed processes. Only names for which
                    ' ProcessGeoeffnet returns True are collected.
                    If ProcessGeoeffnet(ProcessName) <> bProzesseOFF Then
                    Else
                        bProzessNochVorhanden = True
                        If ListeDerNichtGeschlossenenProzesse = "" Then
                            ListeDerNichtGeschlossenenProzesse = ProcessName & ".exe"
                        Else
                            ListeDerNichtGeschlossenenProzesse &= ";" & ProcessName & ".exe"
                        End If
                    End If
                Loop
                FileClose(1)
                If bProzessNochVorhanden = True Then
                    bProzessNochVorhanden = False
                    Return False ' Ein Prozess der in der Liste enthalten ist, ist noch geöffnet
                End If
            End If
            Return True ' Keiner der Prozesse aus der Liste ist geöffnet
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Function
    ' AlleProcesseGeschlossen

    Private Sub TimerRahmenFarbeProzesseUmschalten_Tick(sender As Object, e As EventArgs) Handles TimerRahmenFarbeProzesseUmschalten.Tick
        ' Toggles the process dialog between half-transparent orange and opaque dark blue. Any
        ' color other than orange switches to orange first.
        Try
            With frmAnzeigeDerProzesse
                Select Case .BackColor
                    Case Color.Orange
                        .BackColor = Color.DarkBlue
                        .Opacity = 1.0
                    Case Else
                        .BackColor = Color.Orange
                        .Opacity = 0.5
                End Select
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ' TimerRahmenFarbeProzesseUmschalten_Tick

    Private Sub SprungInBarcodeBereich2_Click(sender As Object, e As EventArgs) Handles SprungInBarcodeBereichMenu2.Click
        Try
            BCAktivieren()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    ' SprungInBarcodeBereich2_Click

    Private Sub SprungInBarcodeBereichMenu_Click(sender As Object, e As EventArgs) Handles SprungInBarcodeBereichMenu.Click
        Try
            BCAktivieren()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the .aln file two characters at a time. The first 8 chunks, which are 16 characters,
    ''' are skipped. From the 9th chunk on, the chunks are appended to WKSFuerPalettenVersatz until
    ''' an empty chunk is read, and that text is returned.
    ''' </summary>
    Private Function AusrichtungIDAusDatei(DateiName As String) As String
        Try
            If DateiName <> "" Then
                Dim VersatzZeile As String = ""
                Dim Counter As Integer = 0
                WKSFuerPalettenVersatz = ""
                ' A missing file is reported through InfoAusrichtungExistiertNichtMehr, and an
                ' empty string is returned.
                If IO.File.Exists(PfadExterneWKS & DateiName & ".aln") Then
                    FileOpen(1, PfadExterneWKS & DateiName & ".aln", OpenMode.Input)
                    Do While Not EOF(1)
                        Counter += 1
                        VersatzZeile = InputString(1, 2)
                        If Counter >= 9 Then
                            If VersatzZeile <> "" Then
                                WKSFuerPalettenVersatz &= VersatzZeile
                            Else
                                FileClose(1)
                                Return WKSFuerPalettenVersatz
                            End If
                        End If
                    Loop
                    ' Reaching end of file without an empty chunk returns an empty string, while
                    ' WKSFuerPalettenVersatz keeps the collected text.
                    FileClose(1)
                Else
                    ' IF 20140120-1 mit Kommentar    
                    InfoAusrichtungExistiertNichtMehr(PfadExterneWKS & DateiName & ".aln")
                    'END IF 20140120-1
                End If
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Hands the end of the program over to the waiting timer of the current run type. A Lauftyp
    ''' other than the three listed starts no waiting timer. The Tasteranzeige monitor is stopped in
    ''' every case.
    ''' </summary>
    Private Sub TimerProgrammLaufEnde_Tick(sender As Object, e As EventArgs) Handles TimerProgrammLaufEnde.Tick
        Try
            TimerSetzen(TimerProgrammLaufEnde, False)
            ' The remote panel is disabled before any waiting starts.
            APPSetting.RemotePanelEnabled = False
            Select Case Lauftyp
                Case "Einfachlauf"
                    If InvokeRequired Then
                        Invoke(Sub() TimerProgrammEndeEinfachlauf.Start())
                    Else
                        TimerProgrammEndeEinfachlauf.Start()
                    End If
                Case "Mehrfachlauf"
                    If InvokeRequired Then
                        Invoke(Sub() TimerProgrammEndeMehrfachlauf.Start())
                    Else
                        TimerProgrammEndeMehrfachlauf.Start()
                    End If
                Case "Palettenlauf"
                    If InvokeRequired Then
                        Invoke(Sub() TimerProgrammEndePalettenlauf.Start())
                    Else
                        TimerProgrammEndePalettenlauf.Start()
                    End If
            End Select
            If InvokeRequired Then
                Invoke(Sub() TimerTasteranzeigeMonitor.Stop())
            Else
                TimerTasteranzeigeMonitor.Stop()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Cross-Thread"


#Region "TextSetzen"

    ''' <summary>
    ''' Called from any thread. Off the UI thread, the call is marshalled back to itself through
    ''' Invoke. The property is then set late-bound, so any object with a Text property works.
    ''' </summary>
    Public Sub TextSetzen(ByVal ObjectID As Object, ByVal sText As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New StrText(AddressOf TextSetzen), New Object() {ObjectID, sText})
            Else
                ObjectID.text = sText
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TextSetzen

    Public Delegate Sub StrText(ByVal ObjectID As Object, ByVal sText As String)

#End Region
#Region "ValueSetzen"

    Public Sub ValueSetzen(ByVal ObjectID As Object, ByVal sText As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New ValueText(AddressOf ValueSetzen), New Object() {ObjectID, sText})
            Else
                ObjectID.Value = sText
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'ValueSetzen

    Public Delegate Sub ValueText(ByVal ObjectID As Object, ByVal sText As String)

#End Region
#Region "EnableObject"

    Public Sub ObjectEnabled(ByVal ObjectID As Object, ByVal bEnable As Boolean)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New OE(AddressOf ObjectEnabled), New Object() {ObjectID, bEnable})
            Else
                ObjectID.Enabled = bEnable
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'ObjectEnabled

    Public Delegate Sub OE(ByVal ObjectID As Object, ByVal bEnable As Boolean)

#End Region
#Region "TimerSetzen"
    ''' <summary>
    ''' Setting Enabled on a Windows Forms timer starts it or stops it. The change is always made on
    ''' the UI thread.
    ''' </summary>
    Public Sub TimerSetzen(ByVal TimerID As Object, ByVal bEnable As Boolean)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New TS(AddressOf TimerSetzen), New Object() {TimerID, bEnable})
            Else
                TimerID.Enabled = bEnable
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'TimerSetzen

    Public Delegate Sub TS(ByVal TimerID As Object, ByVal bEnable As Boolean)
#End Region

#Region "StringSetzen"
    Public Sub sWertSetzen(ByVal ObjektID As Object, ByVal sString As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New sWertSchreiben(AddressOf sWertSetzen), New Object() {ObjektID, sString})
            Else
                ObjektID.Text = sString
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'Setzt den Wert eines Objektes vom Typ String
    Public Delegate Sub sWertSchreiben(ByVal ObjektID As Object, ByVal sString As String)

#End Region
#Region "BooleanSetzen"
    Public Sub bWertSetzen(ByVal ObjektID As Object, ByVal bEnable As Boolean)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New bWertSchreiben(AddressOf bWertSetzen), New Object() {ObjektID, bEnable})
            Else
                ObjektID.Enabled = bEnable
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
    'Setzt den Wert eines Objektes vom Typ Boolean - aktiv/inaktiv
    Public Delegate Sub bWertSchreiben(ByVal ObjektID As Object, ByVal bEnable As Boolean)

#End Region

#End Region

    'Cross Thread
#Region "Farbmonitor"


#End Region
    'Farbmonitor

#Region "Sicherung"


#End Region
    'Sicherung
#Region "GetIDNamen"


#End Region
    'GetIDNamen


#Region "TimerProgrammLaufEnde"

    'TimerProgrammLaufEnde_Tick

    Private Sub ListeMenu_Click(sender As Object, e As EventArgs) Handles ListeMenu.Click
        Try
            ' The menu item is enabled from Freigabe each time the list menu is clicked.
            StartargumentlisteEinrichtenMenu.Enabled = Freigabe
        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
