''' <summary>
''' On load, the wait form takes its label text from Languege.AnzeigeWarten, centres itself in the
''' screen's working area and puts the assembly name in its title bar.
''' </summary>
Public Class frmWarten
    Private Sub frm_Warten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lbl_WartenBitte.Text = Languege.AnzeigeWarten(1)    'als anzeige warten

            '****************************************************
            'dieses teil positioniert das fenster mittig im arbeitsbereich des bildschirms
            Dim r As Rectangle = SystemInformation.WorkingArea
            ' Centring example: a work area 1000 wide at Left 0 and a form 400 wide give x = 300;
            ' CInt rounds any half-pixel to even.
            Dim x As Integer = CInt(r.Left + (r.Width - Width) / 2)
            Dim y As Integer = CInt(r.Top + (r.Height - Height) / 2)
            Location = New System.Drawing.Point(x, y)
            '****************************************************
            Me.Text = My.Application.Info.AssemblyName
            ' Refresh repaints the form at once instead of waiting for the message loop.
            Me.Refresh()
        Catch ex As Exception
            ' Only the stack trace is passed on, and nothing is rethrown, so the load still
            ' finishes.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

End Class
