' Declares the state of the main window that runs measurement programs through the PCDLRN
' automation library: event-bound references to the PCDLRN machine and application objects, run
' and loop counters, pallet-run flags and designer controls. Timer fields come in two kinds, and
' the kind sets the thread their handlers run on. The message-box part keeps a window handle and
' button ids next to user32 declarations that find a dialog child by id and read its text. Only
' fields and declarations are shown, so no call order between them is fixed here.
Imports PCDLRN
Imports System.Threading
Imports System.ComponentModel

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmHaupt
    Inherits System.Windows.Forms.Form

    Private Const SchliessenZeit As Integer = 100
    ''' <summary>
    ''' A Boolean Const is fixed at compile time, so any branch that tests it always takes the same
    ''' path.
    ''' </summary>
    Private Const Entwicklungsoberflaeche As Boolean = True

    ''' <summary>
    ''' A class-level Dim is Private, the same as the Private fields around it.
    ''' </summary>
    Dim WennPrueffungAus As Boolean

    ''' <summary>
    ''' With WithEvents, assigning a new object moves every Handles-bound handler from the old
    ''' object to the new one, and assigning Nothing detaches them all.
    ''' </summary>
    Private WithEvents Pcd_EventsMaschine As PCDLRN.Machine
    Private WithEvents PCD_Events As PCDLRN.ApplicationObjectEvents

    Private StartLoop As Integer
    Private LoopStatus As String
    Private AnzahlDerLaeufe As Integer
    Private LoopAnfangBei As Integer
    Private AnzahlLoopSteps As Integer
    Private StartLaufLoop As Integer
    Private ObjektWeitergeben As Object
    Private PCDMISVersion As String

    'Pallettenlauf auswahl
    Private PalettenLaufErstesProgramm As Boolean

    ''' <summary>
    ''' Both lists are Nothing until code assigns them, so calling Add or Count before that throws
    ''' NullReferenceException.
    ''' </summary>
    Private DimenCmd As List(Of Engine_PCDLRN.ClassDimension)
    Private DimenCmds As List(Of Engine_PCDLRN.ClassDimension)
    Private PallettComplited As Boolean
    Private FormIsLoaded As Boolean
    Private FirstMrEndMulti As Boolean
    Private AlteListeDerNichtGeschlossenenProzesse As String

#Region "Timer"

    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set. Handlers that touch controls must therefore marshal to the UI thread, for example with
    ''' Invoke.
    ''' </summary>
    Private WithEvents TimerPcdMessage As System.Timers.Timer
    Private WithEvents TimerPcdAutoContinueMsg As System.Timers.Timer
    Private WithEvents TimerShowLblTimeRemaining As System.Timers.Timer
    Private WithEvents TimerGrabPcdExecuteWindow As System.Timers.Timer
    Private WithEvents TimerActivateMachineEvents As System.Timers.Timer
    ''' <summary>
    ''' Holds a manually created thread. The field is Nothing until assigned and keeps the reference
    ''' after the thread ends.
    ''' </summary>
    Private ThreadDisableStartButtons As Thread
#End Region
#Region "Enumerationen"

    ''' <summary>
    ''' The array is Nothing until it is assigned or ReDim'd.
    ''' </summary>
    Private Listen As Liste()

    Private GesetzteParameterAmMessauftragStartPalettenlauf As LaufParameter
    Private AnzeigeStartPosition As Bereiche
#End Region
#Region "Definition eigene Objekte"

    ''' <summary>
    ''' Unlike the System.Timers fields above, a Windows.Forms.Timer raises Tick on the UI thread,
    ''' so its handler can use controls directly.
    ''' </summary>
    Private ObjektTimerMsgBoxUpdate As System.Windows.Forms.Timer

    ' ReSharper disable once InconsistentNaming
    Private OnOpenForm As OnOpenLegacy

    Private WithEvents TimerEndProgram As System.Timers.Timer

#End Region
    Private MessauftragAusgeloest As Boolean
    Private curPlace As Integer
    Private ToolTipTextVisible As Boolean


#Region "Code für PcdMsg"

    Const IDD_EXECUTE_OPTIONS As Integer = 338

    ''' <summary>
    ''' The handle is stored as a 32-bit integer to match the hDlg and hwnd parameters of the user32
    ''' declarations below.
    ''' </summary>
    Private pcdMsgBoxHWnd As Int32

    'Button ids for PcdMsg	
    Dim myBtnCancel As Int32
    ''' <summary>
    ''' These ids are Int32 like the nIDDlgItem parameter of GetDlgItem and stay 0 until assigned.
    ''' </summary>
    Dim myBtnContinue As Int32
    Dim myBtnStop As Int32
    Dim myBtnEraseHit As Int32


    'use this constant to help "click" buttons on dialog	
    Public Const BM_CLICK As Int32 = &HF5
    Private StopPressed As Boolean
#End Region

    Private StartFarbe As Color
    Private Pic As Integer

    Private StartRowSingleType As Integer
    Private PressMultiselection As PressMouseMultiselect
    Private TempPalettenProgramm As String
    Public Timer As MyTimers
    Private AddOnIsRunning As Boolean

    ''' <summary>
    ''' The list is Nothing until it is created. A For Each over it before then throws instead of
    ''' running zero times.
    ''' </summary>
    Private window As List(Of mdlAPI.ApiWindow)

    Private PcdAutoContinueMsg As Boolean

#Region "Events"

    Private PCD_MessageBox As PCDMessageBox

    Private Pcd_InputDialog As PCDLRN.CommentInputDialog

    Private PressPcdMsgButton As ENUM_PRESS_BUTTON_RESULTS

#End Region

#Region "API"

    ''' <summary>
    ''' Sends wMsg to the child control nIDDlgItem of dialog hDlg and returns that control's result.
    ''' For BM_CLICK, wParam and lParam are 0, and the button acts as if the user had clicked it.
    ''' </summary>
    ' SendDlgItemMessage comes from user32 (here the stand-in in stubs/User32.vb).
    ''' <summary>
    ''' Returns 0 when hDlg is not a valid window or has no child with that id. Check for 0 before
    ''' using the handle.
    ''' </summary>
    Private Declare Ansi Function GetDlgItem Lib "user32.dll" (ByVal hDlg As Integer, ByVal nIDDlgItem As Integer) As Integer
    ''' <summary>
    ''' The ByVal String is passed as an ANSI buffer that the call fills, so it must already hold at
    ''' least cch characters. cch counts the terminating null. Example: length 5 from
    ''' GetWindowTextLength, buffer Space(6), cch 6, returns 5, then Left(buffer, 5) is the text.
    ''' </summary>
    Private Declare Ansi Function GetWindowText Lib "user32.dll" Alias "GetWindowTextA" (ByVal hwnd As Integer, ByVal lpString As String, ByVal cch As Integer) As Integer
    ''' <summary>
    ''' Returns the character count without the terminating null, and 0 when the window has no text
    ''' or the handle is invalid. Allocate one more character than this for GetWindowText.
    ''' </summary>
    Private Declare Ansi Function GetWindowTextLength Lib "user32.dll" Alias "GetWindowTextLengthA" (ByVal hwnd As Integer) As Integer

#End Region

#Region "Windows-Formular-Designer generierter Code"

    ''' <summary>
    ''' Container for non-visual components that the designer creates with the form. It is Nothing
    ''' if the designer added none.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents rbtAuflistungPalettenlauf As System.Windows.Forms.RadioButton
    Friend WithEvents tbxBarkodeProgrammListePalettenlauf As System.Windows.Forms.TextBox
    Friend WithEvents PalettenprogrammStartenMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents RemotePanelRegister As System.Windows.Forms.TabPage
    Friend WithEvents PictureBoxLogo As System.Windows.Forms.PictureBox
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents lblPCDMISMessageBox As System.Windows.Forms.Label
    Friend WithEvents butStop As System.Windows.Forms.Button
    Friend WithEvents butEraseHit As System.Windows.Forms.Button
    ''' <summary>
    ''' This and the other Windows.Forms timers below tick on the UI thread, so a long Tick handler
    ''' blocks the window until it returns.
    ''' </summary>
    Friend WithEvents TimerMsgBoxUpdate As System.Windows.Forms.Timer
    Friend WithEvents tbxMeinKommentar As System.Windows.Forms.TextBox
    Friend WithEvents TimerEingabeFeldTimer As System.Windows.Forms.Timer
    Friend WithEvents TimerOIMitArgumentGestartet As System.Windows.Forms.Timer
    Friend WithEvents TimerTasteranzeigeMonitor As System.Windows.Forms.Timer
    Friend WithEvents SprungInBarcodeBereichMenu2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerBarcodeActiviert As System.Windows.Forms.Timer
    Friend WithEvents TimerEventsStarter As System.Windows.Forms.Timer
    Friend WithEvents ListenSpeichernMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerSetFilter As System.Windows.Forms.Timer
    Friend WithEvents TimerCopyBarcodeFromFile As System.Windows.Forms.Timer
    Friend WithEvents TimerMonitoringBarcodeFileExists As System.Windows.Forms.Timer
    Friend WithEvents butPause As System.Windows.Forms.Button
    Friend WithEvents TimerRunPartProgram As System.Windows.Forms.Timer
    ''' <summary>
    ''' DoWork runs on a thread-pool thread. ProgressChanged and RunWorkerCompleted are raised
    ''' through the synchronization context of the thread that called RunWorkerAsync, which is the
    ''' UI thread when started from the form.
    ''' </summary>
    Friend WithEvents AsyncWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents MenueBarcodeFileReadingActivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbxBarkodeStart As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents RegisterKarten As System.Windows.Forms.TabControl
    ''' <summary>
    ''' The type is a ToolStripStatusLabel, not a Button, so a start action reaches it only through
    ''' its Click event and it has no PerformClick.
    ''' </summary>
    Friend WithEvents butStartPalletRun As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuSpanisch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStartMessungErneut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewImageColumn3 As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NummerEinzell As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Bild As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ProgrammEinzell As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PfadEinzell As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BildPfad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NummerListe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BildListe As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ListeListe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PfadListe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BildPfadListe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BCListe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MnuManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuFlash As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipPallet As System.Windows.Forms.ToolTip
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VariablenWert As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grb_BereicheTabelle As System.Windows.Forms.GroupBox
    Friend WithEvents dgvMessauftragPalettenlaufBereiche As System.Windows.Forms.DataGridView
    Friend WithEvents BereichsName As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check-box column holds Boolean or Nothing values per cell. A click changes the value only
    ''' after the edit is committed, for example when the cell loses focus.
    ''' </summary>
    Friend WithEvents PPBreiche As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LblStop As System.Windows.Forms.Label
    Friend WithEvents LblPause As System.Windows.Forms.Label
    Friend WithEvents LblCancel As System.Windows.Forms.Label
    Friend WithEvents LblContinue As System.Windows.Forms.Label
    Friend WithEvents LblEraseHit As System.Windows.Forms.Label
    Friend WithEvents LblTimeRemaining As System.Windows.Forms.Label
    Friend WithEvents BtDeselectAllPlaces As System.Windows.Forms.Button
    Friend WithEvents BtSelectAllPlaces As System.Windows.Forms.Button
    Friend WithEvents ChkAllPlaces As System.Windows.Forms.CheckBox
    Friend WithEvents LblCurrentPlace As System.Windows.Forms.Label
    Friend WithEvents but_Palettenprogramm_AuswahlOld As System.Windows.Forms.Button
    Friend WithEvents Platzhalter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents PanStartOffsets As System.Windows.Forms.Panel
    Friend WithEvents butContinue As System.Windows.Forms.Button
    Friend WithEvents TlpExecutionDialog As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents PanPcdMsg As System.Windows.Forms.Panel
    Friend WithEvents LblPcdMsg As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a custom progress bar type rather than the standard ProgressBar, so its caption
    ''' behaviour comes from ProgressBarWithCaption.
    ''' </summary>
    Friend WithEvents PP_Fortschritt As ProgressBarWithCaption

#End Region

End Class
