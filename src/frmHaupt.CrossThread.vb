' Part of the main form: it checks whether processes named in a list file are still running, reads
' an alignment file into a shared offset string, and starts the end-of-run timer that matches the
' run type. It also alternates the process display's colour and supplies helpers that set Text,
' Value or Enabled on any control from any thread. Each helper calls itself again on the UI thread
' through Invoke when InvokeRequired, then sets the member by late binding. Every routine catches
' its exceptions and writes the stack trace through DebugdateiSchreibenUndSchliessen. The two file
' readers both use file number 1.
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


#End Region

#Region "Events"


#End Region

#Region "Funktionen"


    ''' <summary>
    ''' Reads ProcessList.prl one process name per line and asks ProcessGeoeffnet about each name.
    ''' Running names gain ".exe" and are joined with ";", so if "a" and "b" are both running the
    ''' list becomes "a.exe;b.exe" and the result is False. A missing list file gives True. An
    ''' exception ends in the Catch without a Return, so the result is the Boolean default, False.
    ''' </summary>
    Private Function AlleProcesseGeschlossen() As Boolean
        Const ProzessLaeuft As Boolean = True
        Try
            Dim ProcessName As String = ""
            Dim bProzessNochVorhanden As Boolean = False
            ' Clears the list first, so names from an earlier call are not reported again.
            ListeDerNichtGeschlossenenProzesse = ""
            If IO.File.Exists(APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl") Then
                FileOpen(1, APPSetting.FolderAlleUserEinstellungen & "ProcessList.prl", OpenMode.Input)
                Do While Not EOF(1)
                    ProcessName = LineInput(1)
                    ' The empty Then branch skips names that are not running; only the Else branch
                    ' records a name.
                    If ProcessGeoeffnet(ProcessName) <> ProzessLaeuft Then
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
            ' Closes number 1 after a failure, so a later FileOpen(1) here or in
            ' AusrichtungIDAusDatei does not find the number still open.
            FileClose(1)
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Function
    ' AlleProcesseGeschlossen

    Private Sub TimerRahmenFarbeProzesseUmschalten_Tick(sender As Object, e As EventArgs) Handles TimerRahmenFarbeProzesseUmschalten.Tick
        Try
            ' Each tick switches between orange at half opacity and dark blue at full opacity. Any
            ' colour other than orange counts as the dark state, so the first tick from a
            ' different start colour turns the form orange.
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
            ' Both barcode menu entries do the same thing: they call BCAktivieren.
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
    ''' Reads PfadExterneWKS &amp; DateiName &amp; ".aln" in two-character chunks and skips the
    ''' first eight chunks (16 characters). Each later chunk is appended to WKSFuerPalettenVersatz
    ''' until an empty chunk ends the read. With a 20-character file, chunk 9 holds characters 17–18
    ''' and chunk 10 holds 19–20. The collected text is returned only when an empty chunk ends the
    ''' read. Every other path reaches the final Return "".
    ''' </summary>
    Private Function AusrichtungIDAusDatei(DateiName As String) As String
        Try
            If DateiName <> "" Then
                Dim VersatzZeile As String = ""
                Dim Counter As Integer = 0
                ' Clears the shared field before reading, so a new file's characters are not added
                ' to an earlier result.
                WKSFuerPalettenVersatz = ""
                If IO.File.Exists(PfadExterneWKS & DateiName & ".aln") Then
                    FileOpen(1, PfadExterneWKS & DateiName & ".aln", OpenMode.Input)
                    Do While Not EOF(1)
                        Counter += 1
                        VersatzZeile = InputString(1, 2)
                        ' Chunks 1 to 8 only move the read position forward; nothing from them is
                        ' kept.
                        If Counter >= 9 Then
                            If VersatzZeile <> "" Then
                                WKSFuerPalettenVersatz &= VersatzZeile
                            Else
                                FileClose(1)
                                Return WKSFuerPalettenVersatz
                            End If
                        End If
                    Loop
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
    ''' Runs once per end of a program run. It stops its own timer first so it does not fire again,
    ''' then disables the remote panel. Next it starts the end timer that matches
    ''' APPSetting.Lauftyp; a value other than the three listed starts none. Finally it stops the
    ''' probe display monitor.
    ''' </summary>
    Private Sub TimerProgrammLaufEnde_Tick(sender As Object, e As EventArgs) Handles TimerProgrammLaufEnde.Tick
        Try
            TimerSetzen(TimerProgrammLaufEnde, False)
            APPSetting.RemotePanelEnabled = False
            Select Case APPSetting.Lauftyp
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
    ''' Off the UI thread, Invoke runs this same method again on the UI thread with the same
    ''' arguments and blocks the caller until it finishes. On the UI thread it sets the property
    ''' directly.
    ''' </summary>
    Public Sub TextSetzen(ByVal ObjectID As Object, ByVal sText As String)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New StrText(AddressOf TextSetzen), New Object() {ObjectID, sText})
            Else
                ' ObjectID is typed Object, so Text is resolved at run time. An object without
                ' that member throws, and the exception is only logged.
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

    ''' <summary>
    ''' The string goes to a late-bound Value property and is converted at run time to that
    ''' property's type. A string that cannot be converted throws, and the exception is logged.
    ''' </summary>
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

    ''' <summary>
    ''' Same marshalling pattern as TextSetzen, but it sets the late-bound Enabled property.
    ''' </summary>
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
    ''' On a timer, setting Enabled to True starts it and False stops it. TimerProgrammLaufEnde_Tick
    ''' relies on this to stop itself.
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
    ''' <summary>
    ''' Has the same effect as TextSetzen, but goes through its own delegate type.
    ''' </summary>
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
    ''' <summary>
    ''' Has the same effect as ObjectEnabled, but goes through its own delegate type.
    ''' </summary>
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
            ' Reads Freigabe again on every click, so the submenu's enabled state follows the
            ' current value.
            StartargumentlisteEinrichtenMenu.Enabled = Freigabe
        Catch ex As Exception

            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
#End Region

End Class
