Imports System.IO

''' <summary>
''' Zeigt das Gruppenbild (die Datei in BildGruppe, gesetzt beim Laden einer Liste oder beim
''' Speichern mit Bild) randlos und maximiert. Ein Klick auf das Bild schließt das Fenster und
''' zeigt das vom Aufrufer versteckte Hauptfenster wieder an.
''' </summary>
Public Class frmAnzeigeBildGruppe

    Private Sub FrmAnzeigeBildGruppe_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If File.Exists(BildGruppe) Then
                pic_Anzeige.Image = Image.FromFile(BildGruppe)
            End If
            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub Pic_Anzeige_Click(sender As Object, e As EventArgs) Handles pic_Anzeige.Click
        Try
            ' Erst schließen: das Fenster ist TopMost und maximiert und würde sonst das
            ' Hauptfenster verdecken.
            Me.Close()
            With FrmHaupt
                .Show()
                .BringToFront()
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
