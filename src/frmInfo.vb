''' <summary>
''' Info über: zeigt Programmname, Version und Copyright aus den Assembly-Angaben
''' (My.Application.Info). Das Hauptfenster wird vom Aufrufer versteckt und beim Schließen wieder
''' angezeigt.
''' </summary>
Public Class frmInfo

    Private Sub FrmInfo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            FrmHaupt.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub FrmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            With My.Application.Info
                lbl_Programm.Text = .Title
                lbl_Version.Text = "Version " & .Version.ToString
                lbl_Copyright.Text = .Copyright
            End With

            Me.Text = Languege.Menu(20)
            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_OK_Click(sender As Object, e As EventArgs) Handles but_OK.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
