''' <summary>
''' Fortschrittsbalken, der eine Beschriftung in die Mitte zeichnet: nach DisplayStyle den
''' Fortschritt in Prozent ("42 %") oder CustomText.
''' </summary>
Public Class ProgressBarWithCaption
    Inherits ProgressBar

    Public Property DisplayStyle As ProgressBarDisplayText = ProgressBarDisplayText.Percentage
    Public Property CustomText As String = ""

    Public Sub New()
        ' Selbst zeichnen, damit die Beschriftung über dem Balken steht.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim Rahmen As Rectangle = ClientRectangle

        g.Clear(SystemColors.Control)
        If Maximum > Minimum AndAlso Value > Minimum Then
            Dim Breite As Integer = CInt((Rahmen.Width - 2) * (Value - Minimum) / (Maximum - Minimum))
            Using Pinsel As New SolidBrush(ForeColor)
                g.FillRectangle(Pinsel, Rahmen.X + 1, Rahmen.Y + 1, Breite, Rahmen.Height - 2)
            End Using
        End If
        ControlPaint.DrawBorder(g, Rahmen, SystemColors.ControlDark, ButtonBorderStyle.Solid)

        Dim Beschriftung As String = If(DisplayStyle = ProgressBarDisplayText.Percentage, Prozent() & " %", CustomText)
        TextRenderer.DrawText(g, Beschriftung, Font, Rahmen, Color.Black,
                              TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
    End Sub

    ''' <summary>
    ''' Fortschritt in ganzen Prozent, 0 bei Maximum = Minimum.
    ''' </summary>
    Private Function Prozent() As Integer
        If Maximum <= Minimum Then Return 0
        Return CInt((Value - Minimum) * 100 / (Maximum - Minimum))
    End Function

End Class
