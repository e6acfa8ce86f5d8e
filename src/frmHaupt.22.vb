Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Deklaration von Konstanten, Variablen und Objekte"

    '
    'Diese Konstante stellt die Zeit dar in Milisekunden, wo die erste
    'Bildschirm nach dem Klick beim letzten OiButton geschlossen wird.
    Private Const SchliessenZeit As Integer = 1500
    ''' <summary>
    ''' Under Option Strict Off the Integer 1 is widened to Boolean, so this constant is True. Any
    ''' nonzero value gives True and only 0 gives False. With Option Strict On this line would not
    ''' compile.
    ''' </summary>
    Private Const Entwicklungsoberflaeche As Boolean = 1

    'Den Objektwert vom Startbildschirm wird als Übergabeparameter
    'im Hauptbildschirm gespeichert.

    Dim MitArgumentGestartet As Boolean
    'Die Deklarierung für PC-DMIS und den OnLoad Objekts
    '

    '
    'Eine Objekt für die Messprogramm Stopp nach der aktuallen Laufparametern
    'wird definiert.
    '
    Dim ObjectNummer As Integer
    Dim LoopAnzahl As Integer
    ''' <summary>
    ''' Arrays declared without bounds are Nothing until ReDim or assignment. Reading Length or an
    ''' element before that throws a NullReferenceException. The same holds for UniqueID_High and
    ''' Listen.
    ''' </summary>
    Dim UniqueID_Low As Integer()
    Dim UniqueID_High As Integer()
    Dim LoopCounter As Integer
    Dim EndeLoop As Integer
    Dim curZeile As String
    'Version von PCDMIS
    ''Existiert der Dongle?
    'Ist das Palettenlauf oder nur Einzel- bzw Mehrfach Messauftragslauf?
    'Diese Variable speichert, ob es ein Vorgangsart "InProgress_OnStart" Event war.
    '
    'Die neuen Deklarierungen für die Palettenlauf Anzeige
    '
    'Deklaration des Objektes für den Timer zum Update der PCDMIS Msgbox
    'Diese Variable wird als Objekt benutzt, um die Aufrufstiefe im Oeffnen Event
    'zu verhindern
    'Diese Variable enthaelt den Status, ob die PCDMIS Msgbox aktiv ist.
    'Speichert die nicht geschlossenen Prozesse in dieser Variable
    'Diese Flag kennzeichnet, wenn die Messung nach Barcode Auswahl
    'schon einmal gestarted worden ist
    'Diese Flag kennzeichnet, ob das Barcode Programm von Hand gestartet worden ist.
    'Das ist als Sperre für den Tooltip wegen
    'da ein ToolTip wird 2 mal aufgerufen
    Dim MitTasterkombinationGestartet As Boolean
    '
    ''' <summary>
    ''' Integer matches the parameter types of SendDlgItemMessage below, so these values can be
    ''' passed to it without conversion.
    ''' </summary>
    Dim myhWnd As Integer, myBtn1 As Integer, myBtn2 As Integer, myBtn3 As Integer, myBtn4 As Integer
    ''' <summary>
    ''' Win32 button message. A button that receives it handles it as a mouse click, including the
    ''' click notification to its owning dialog. It is Public, so other classes can pass it to
    ''' SendDlgItemMessage.
    ''' </summary>
    Public Const BM_CLICK As Integer = &HF5
    ''' <summary>
    ''' Declare makes this a Shared method of the form, bound to the ANSI export of user32. It sends
    ''' wMsg to the child control with ID nIDDlgItem inside dialog hDlg and returns that control's
    ''' result for the message. With BM_CLICK the button behaves as if the user had clicked it, so
    ''' the dialog runs its normal click handling.
    ''' </summary>
    Public Declare Function SendDlgItemMessage Lib "user32" Alias "SendDlgItemMessageA" (ByVal hDlg As Integer, ByVal nIDDlgItem As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    '**** Neue Zusätze *********
    '
    'Definition der Strings und die Form von der PCDMISMsgBox
    'Die Namen sind immer die Gleichen wie auf der Form mit dem aktuallen Stil.
    Dim Comment_InputDialog As PCDLRN.CommentInputDialog
    'Prüft, ob die ListeBox zum ersten mal gelöscht wird.
    'Erst dann, kann man diese Datei aufmachen.
    'Ab diesem Zeile wird die nächste Programm in der Listebox gestartet.
    '
    '
    'Hier wird die Klasse, die für Mehrfachmarkierung
    'in der ListBox benutzt wird.
    'temp Palettenprogramm

#End Region

    'Wird vom Windows Form-Designer benötigt.

End Class
