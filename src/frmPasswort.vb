''' <summary>
''' Extras › Sicherheit. Fragt das Einstellungspasswort ab und setzt bei richtiger Eingabe die
''' Freigabe, die Einstellungen und das Löschen von Zeilen erlaubt.
''' Das Hauptfenster wird vom Aufrufer versteckt und beim Schließen wieder angezeigt.
''' </summary>
Public Class frmPasswort

    Private Sub FrmPasswort_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            FrmHaupt.Show()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub FrmPasswort_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Languege.Menu(17)
            lbl_Passwort.Text = Languege.Passwort(1)
            but_Uebernehmen.Text = Languege.Menu(32)
            but_Abbrechen.Text = Languege.Menu(33)
            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub FrmPasswort_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            tbx_Passwort.Focus()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Uebernehmen_Click(sender As Object, e As EventArgs) Handles but_Uebernehmen.Click
        Try
            If tbx_Passwort.Text = APPSetting.EinstellungenPasswort Then
                Freigabe = True
                FreigabeUebernehmen()
                Me.Close()
            Else
                InfoPasswortFalsch()
                tbx_Passwort.Text = ""
                tbx_Passwort.Focus()
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Abbrechen_Click(sender As Object, e As EventArgs) Handles but_Abbrechen.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Überträgt die Freigabe auf das Hauptfenster, wie es der Start (StarteinstellungenHauptForm
    ''' und Load) tut: Einstellungsmenü, Löschen von Zeilen, "Programm am Ende schließen" und das
    ''' Menü zum Sperren/Entsperren von Programmen.
    ''' </summary>
    Private Sub FreigabeUebernehmen()
        Try
            With FrmHaupt
                .EinstellungenMenu.Enabled = Freigabe
                .dgvMessauftragEinzell.AllowUserToDeleteRows = Freigabe
                .dgvMessauftragListen.AllowUserToDeleteRows = Freigabe
                .dgvMessauftragListenPalettenlauf.AllowUserToDeleteRows = Freigabe
                .cbx_ProgrammAmEndeSchliessen.Enabled = Freigabe
                .ProgrammSperrenEndsperrenMenu.Enabled = If(Freigabe Or APPSetting.EinstellungenPasswort = "", True, False)
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
