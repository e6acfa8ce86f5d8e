Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Threading

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Deklaration von Konstanten, Variablen und Objekte"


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

    Dim ListenTyp As String = ""
    Dim BCProgrammStartGestartet As Boolean = False
    Dim ForTestReleased As New List(Of Boolean)
    Dim PCDMISErrorMsgBoxText As String = ""
    Dim MsgBoxType As String = ""
    Dim PCDMISMsgBoxText As String = ""
    Dim CFGDateiname As String = ""

#End Region

    'Wird vom Windows Form-Designer benötigt.

End Class
