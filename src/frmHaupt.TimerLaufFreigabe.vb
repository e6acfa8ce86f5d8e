' Adds a timer field to this partial form class.
Imports Microsoft.Office.Interop
Imports Engine

Partial Public Class FrmHaupt
  Inherits Form

#Region "Declarations"
  ''' <summary>
  ''' WithEvents lets methods bind to its events through Handles clauses.
  ''' </summary>
  Public WithEvents TimerLaufFreigabePalettenlauf As Timer
#End Region

End Class
