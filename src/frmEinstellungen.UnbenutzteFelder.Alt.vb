' Adds private fields to the partial form class frmEinstellungen, compiled with strict, explicit
' typing and no type inference; the four strings start as Nothing.
Option Explicit On
Option Infer Off
Option Strict On
Imports System.Windows.Forms.VisualStyles
Imports System.Windows
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Rebar
Imports PCDLRN

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEinstellungen
    Inherits System.Windows.Forms.Form

    'Das ist für den Windows Form-Designer erforderlich.

    Private a1 As String, a2 As String, a3 As String, a4 As String
    ''' <summary>
    ''' At class level, Dim makes this Boolean field private, and it starts as False.
    ''' </summary>
    Dim ListeWirdAktualisiert As Boolean
End Class
