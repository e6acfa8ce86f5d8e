''' <summary>
''' Dialog for choosing a program number, then copying the grid column LetzteSpalte into that
''' program's column in the variable pallet run form. Loading fills the combo box with one entry per
''' program; Weiter stores the choice in AusgewaehlteSpalte, closes the dialog and copies the values
''' row by row.
''' </summary>
Public Class frmSpaltenauswahl

    Private Sub frm_Spaltenauswahl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.Text = Languege.Spaltenauswahl(1)
            Me.Left = FrmPalettenlaufKonfigurieren.Left
            Me.Top = FrmPalettenlaufKonfigurieren.Top

            Me.cbx_Spaltenauswahl.ForeColor = Color.White

            ' Entries are numbered from 1, so list index 0 stands for program 1.
            For i = 1 To AnzahlProgramme
                Me.cbx_Spaltenauswahl.Items.Add(Languege.PalettenlaufWerteDerVariablen(5) & " " & i)
            Next

            Me.cbx_Spaltenauswahl.SelectedIndex = 0
            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub but_Weiter_Click(sender As Object, e As EventArgs) Handles but_Weiter.Click
        Try
            ' Turns the zero-based list index into a grid column, e.g. the third entry (index 2)
            ' gives column 3.
            AusgewaehlteSpalte = Me.cbx_Spaltenauswahl.SelectedIndex + 1

            Me.Close()

            With FrmVariablePalettenlaufEinrichten.dgvVariablePalettenlaufEinrichten

                For i = 0 To .RowCount - 1
                    ' Overwrites the chosen column in every row.
                    .Rows(i).Cells(AusgewaehlteSpalte).Value = .Rows(i).Cells(LetzteSpalte).Value
                Next

            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
