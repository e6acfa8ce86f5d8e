''' <summary>
''' Shows the image currently held by FrmHaupt's pic_Teil in this form, sharing the same Image
''' object rather than a copy. Clicking it closes this form and brings FrmHaupt back to the front.
''' Exceptions are logged with their stack trace.
''' </summary>
Public Class FrmAnzeigeBildPalette

    Private Sub FrmAnzeigeBildPalette_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            pic_Anzeige.Image = FrmHaupt.pic_Teil.Image
            Me.Refresh()
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Pic_Anzeige_Click(sender As Object, e As EventArgs) Handles pic_Anzeige.Click
        Try
            ' Close does not end this handler, so the statements below still run and show FrmHaupt
            ' after this form is gone.
            Me.Close()
            With FrmHaupt
                .Show()
                .BringToFront()
                .Refresh()
            End With
        Catch ex As Exception
            mdlFunktionenBerechnungen.DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
