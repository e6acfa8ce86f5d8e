' Shows the image currently held by frmHaupt.pic_Teil in its own window. Clicking that picture
' closes the window and shows frmHaupt again. In both handlers, an exception only has its stack
' trace passed to DebugdateiSchreibenUndSchliessen.
Imports System.Windows.Forms

Public Class frmAnzeigeBildPalette
    Private Sub frmAnzeigeBildPalette_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Assigning the Image property shares the same Image object as pic_Teil rather than
            ' drawing a copy.
            pic_Anzeige.Image = frmHaupt.pic_Teil.Image
            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub

    Private Sub pic_Anzeige_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_Anzeige.Click
        Try
            Me.Close()
            With frmHaupt
                .Show()
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace)
        End Try
    End Sub
End Class
