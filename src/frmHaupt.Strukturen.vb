Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.ComponentModel
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.ComponentModel.Design

Partial Public Class frmHaupt
    Inherits System.Windows.Forms.Form

#Region "Structures"
    ''' <summary>
    ''' RowCol is a value type, so assigning it copies both fields, and changing the copy leaves the
    ''' original unchanged.
    ''' </summary>
    Public Structure RowCol
        Public Col As Integer
        Public Row As Integer
    End Structure
    ''' <summary>
    ''' Holds only a Top and Left position, with no width or height.
    ''' </summary>
    Public Structure BereichLage
        Public Top As Integer
        Public Left As Integer
    End Structure
    ''' <summary>
    ''' The three BereichLage values are stored inside the structure, so a copied Bereiche carries
    ''' its own copies of all three positions.
    ''' </summary>
    Public Structure Bereiche
        Public Variablen As BereichLage
        Public Freigabe As BereichLage
        ' Position of the variables box beside the areas box (set at start, read when the areas
        ' box is shown).
        Public fx As BereichLage
    End Structure

    ''' <summary>
    ''' In a newly declared value, CTRLPresed is False and both positions are 0, because structure
    ''' fields take their type's default.
    ''' </summary>
    Public Structure PressMouseMultiselect
        Public CTRLPresed As Boolean
        Public StartPos As Integer
        Public EndPos As Integer
    End Structure

    ''' <summary>
    ''' Adress_ has the same two Integers as RowCol but declares Row first. The two are separate
    ''' types, so one cannot be assigned to the other without copying the fields one by one.
    ''' </summary>
    Public Structure Adress_
        Public Row As Integer ' Zeile
        Public Col As Integer 'Spalte  
    End Structure

    ''' <summary>
    ''' A new value starts with OI_WindowState as FormWindowState.Normal, the enum's zero value, and
    ''' both flags False.
    ''' </summary>
    Public Structure OnOpenLegacy
        Public PCD_Visible As Boolean
        Public OI_WindowState As FormWindowState
        Public FormIsOpen As Boolean
    End Structure

    ''' <summary>
    ''' This structure and Liste are Private, so only code inside frmHaupt can use them.
    ''' </summary>
    Private Structure LaufParameter
        Public StartPlatz As Integer
        Public AnzahlDerTeile As Integer
    End Structure

    Private Structure Liste
        Public Type As String
        Public File As String
        Public Startkommando As String
    End Structure
#End Region

#Region "Events"


#End Region


#Region "TimerVariablen"

    ''' <summary>
    ''' Without an access modifier, a structure nested in a class is Public. Every flag in a new
    ''' MyTimers value starts False.
    ''' </summary>
    Structure MyTimers
        Public Starttimer As Boolean
        Public ProgrammAbbruchStarten As Boolean
        Public MsgBoxUpdate As Boolean
        Public OIMitArgumentGestartet As Boolean
        Public EingabeFeldTimer As Boolean
        Public RahmenFarbeProzesseUmschalten As Boolean
        Public MessAblaufStart As Boolean
        Public EventsStarter As Boolean
        Public ProgrammAngehaltenEinfachlauf As Boolean
        Public ProgrammEndeEinfachlauf As Boolean
        Public ProzesseGeschlossenEinfachlauf As Boolean
        Public BCProgrammStart As Boolean
        Public BCMessung As Boolean
        Public BCFokus As Boolean
        Public ProgrammEndeMehrfachlauf As Boolean
        Public ProzesseGeschlossenMehrfachlauf As Boolean
        Public CopyBarcodeFromFile As Boolean
        Public ProgrammEndePalettenlauf As Boolean
        Public ProzesseGeschlossenPalettenlauf As Boolean
        Public LaufFreigabePalettenlauf As Boolean
        Public ProgrammAngehalten As Boolean
        Public MonitoringBarcodeFileExists As Boolean
        Public ProgrammLaufEnde As Boolean
        Public TasteranzeigeMonitor As Boolean
        Public SetFilter As Boolean
        Public BarcodeActiviert As Boolean
        Public RunPartProgram As Boolean
    End Structure

#End Region

End Class
