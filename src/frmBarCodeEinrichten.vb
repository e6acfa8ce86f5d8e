' Lets the user enter or edit the barcode of one row in one of three grids on the main form. The
' grid is chosen by the shared value GestartetAus, and the row by BarcodeZeile. On load the main
' form is hidden, the cell's current value is copied into the text box and fully selected, and the
' dialog is placed relative to the stored mouse position. Confirming with the OK button or the
' Enter key runs OkClicked, which checks the other rows for the same code, writes either the
' entered text or an empty string into the cell, and closes the dialog. Closing clears
' GestartetAus and shows the main form again, so GestartetAus has to be set before each opening.
Option Explicit On
Option Infer Off

Imports System.Text.Encoding
Imports Microsoft.VisualBasic.CompilerServices
Imports Microsoft.Office.Interop


Public Class frmBarCodeEinrichten

    Private Sub frm_BarCodeEinrichten_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try
            ' The main form stays hidden while the dialog is open; OkClicked and FormClosing show
            ' it again.
            FrmHaupt.Hide()

            Dim zeichenketteX As String
            ' Each case reads the grid and column of that caller; the Palettenlauf grid also uses
            ' the column named Barcode_Liste. With any other value, nothing is read and the dialog
            ' is not positioned.
            Select Case GestartetAus
                Case "Barcode_Einzell"
                    'Inhalt der Zelle wird im textfeld angeziegt
                    tbx_BarCodeEinrichten.Text = FrmHaupt.dgvMessauftragEinzell.Rows(BarcodeZeile).Cells("Barcode_Einzell").Value
                    'position des messfeldes, in dem die maus steht
                    Me.Top = FrmHaupt.Top + FrmHaupt.dgvMessauftragEinzell.Top + curMausPosY + Me.Height / 2.8 + 10
                    ' Top adds the grid offset, the stored mouse Y and Me.Height / 2.8 + 10; a
                    ' height of 140 gives 50 + 10 = 60 pixels below the pointer. Left is shifted
                    ' back by but_OK.Left, so the OK button's left edge sits near the pointer's X.
                    Me.Left = FrmHaupt.Left + FrmHaupt.dgvMessauftragEinzell.Left + curMausPosX - but_OK.Left
                Case "Barcode_Liste"
                    'Inhalt der Zelle wird im textfeld angeziegt
                    tbx_BarCodeEinrichten.Text = FrmHaupt.dgvMessauftragListen.Rows(BarcodeZeile).Cells("Barcode_Liste").Value
                    'position des messfeldes, in dem die maus steht
                    Me.Top = FrmHaupt.Top + FrmHaupt.dgvMessauftragListen.Top + curMausPosY + Me.Height / 2.8 + 10
                    Me.Left = FrmHaupt.Left + FrmHaupt.dgvMessauftragListen.Left + curMausPosX - but_OK.Left
                Case "Barcode_PalettenlaufListe"
                    'Inhalt der Zelle wird im textfeld angeziegt
                    tbx_BarCodeEinrichten.Text = FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(BarcodeZeile).Cells("Barcode_Liste").Value
                    'position des messfeldes, in dem die maus steht
                    Me.Top = FrmHaupt.Top + FrmHaupt.dgvMessauftragListenPalettenlauf.Top + curMausPosY + Me.Height / 2.8 + 10
                    Me.Left = FrmHaupt.Left + FrmHaupt.dgvMessauftragListenPalettenlauf.Left + curMausPosX - but_OK.Left
            End Select


            'Sprache
            Me.Text = Languege.BarCode(1)

            'TEXT Selektieren
            zeichenketteX = tbx_BarCodeEinrichten.Text
            ' Selecting the whole text lets a typed or scanned code replace the old value at once.
            tbx_BarCodeEinrichten.SelectionStart = 0
            tbx_BarCodeEinrichten.SelectionLength = zeichenketteX.Length
            tbx_BarCodeEinrichten.Focus()

            Me.Refresh()
        Catch ex As Exception
            ' Only the stack trace is passed on to the log routine.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

    End Sub


    Private Sub But_OK_Click(sender As Object, e As EventArgs) Handles but_OK.Click
        OkClicked()
    End Sub

    ''' <summary>
    ''' Shared by the OK button and the Enter key. The duplicate check and the Select both depend on
    ''' GestartetAus. They must run before Me.Close, because Close raises FormClosing, which empties
    ''' that value.
    ''' </summary>
    Private Sub OkClicked()
        Try

            Dim istCodeSchonVorhanden As Boolean = PrueffungObSchonVorhanden(tbx_BarCodeEinrichten.Text)

            Select Case GestartetAus
                Case "Barcode_Einzell"
                    ' The grid is writable only around the assignment and is set back to ReadOnly
                    ' right after it.
                    FrmHaupt.dgvMessauftragEinzell.ReadOnly = False
                    ' A duplicate empties the cell, so neither the old code nor the new one is
                    ' kept.
                    If istCodeSchonVorhanden = True Then
                        FrmHaupt.dgvMessauftragEinzell.Rows(BarcodeZeile).Cells("Barcode_Einzell").Value = ""
                    Else
                        FrmHaupt.dgvMessauftragEinzell.Rows(BarcodeZeile).Cells("Barcode_Einzell").Value = tbx_BarCodeEinrichten.Text
                    End If
                    FrmHaupt.dgvMessauftragEinzell.ReadOnly = True

                Case "Barcode_Liste"
                    FrmHaupt.dgvMessauftragListen.ReadOnly = False
                    If istCodeSchonVorhanden = True Then
                        FrmHaupt.dgvMessauftragListen.Rows(BarcodeZeile).Cells("Barcode_Liste").Value = ""
                    Else
                        FrmHaupt.dgvMessauftragListen.Rows(BarcodeZeile).Cells("Barcode_Liste").Value = tbx_BarCodeEinrichten.Text
                    End If
                    FrmHaupt.dgvMessauftragListen.ReadOnly = True

                Case "Barcode_PalettenlaufListe"
                    FrmHaupt.dgvMessauftragListenPalettenlauf.ReadOnly = False
                    If istCodeSchonVorhanden = True Then
                        FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(BarcodeZeile).Cells("Barcode_Liste").Value = ""
                    Else
                        FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(BarcodeZeile).Cells("Barcode_Liste").Value = tbx_BarCodeEinrichten.Text
                    End If
                    FrmHaupt.dgvMessauftragListenPalettenlauf.ReadOnly = True
            End Select
            Me.Close()
            FrmHaupt.Show()
        Catch ex As Exception
            ' If the exception comes before Me.Close, the dialog stays open and the cell may be
            ' left unchanged.
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when another row of the active grid already holds the same non-empty code,
    ''' after passing that row's index to CodeSchonVorhanden. A caught exception is logged and
    ''' yields False, so OkClicked then writes the entered text.
    ''' </summary>
    Private Function PrueffungObSchonVorhanden(barcode As String) As Boolean
        Try
            Dim codeIstVorhanden As Boolean = False
            Dim AnzahlZeilen As Integer = 0

            Select Case GestartetAus
                Case "Barcode_Einzell"
                    ' The loop covers rows 0 to RowCount - 2, so the last row is left out. With 5
                    ' rows it scans rows 0 to 3; with 1 row the bound is -1 and nothing is
                    ' scanned.
                    AnzahlZeilen = FrmHaupt.dgvMessauftragEinzell.RowCount - 2
                Case "Barcode_Liste"
                    AnzahlZeilen = FrmHaupt.dgvMessauftragListen.RowCount - 2
                Case "Barcode_PalettenlaufListe"
                    AnzahlZeilen = FrmHaupt.dgvMessauftragListenPalettenlauf.RowCount - 2
            End Select

            For zeile As Integer = 0 To AnzahlZeilen
                Select Case GestartetAus
                    Case "Barcode_Einzell"
                        ' An empty barcode never counts as a duplicate, and the edited row BarcodeZeile
                        ' is not compared with itself. Only the first match is reported.
                        If FrmHaupt.dgvMessauftragEinzell.Rows(zeile).Cells("Barcode_Einzell").Value = (barcode) And (barcode) <> ("") And (zeile <> BarcodeZeile) Then
                            codeIstVorhanden = True
                            ' Only the index of the matching row is handed over.
                            CodeSchonVorhanden(zeile)
                            Exit For
                        End If

                    Case "Barcode_Liste"
                        If FrmHaupt.dgvMessauftragListen.Rows(zeile).Cells("Barcode_Liste").Value = (barcode) And (barcode) <> ("") And (zeile <> BarcodeZeile) Then
                            codeIstVorhanden = True
                            CodeSchonVorhanden(zeile)
                            Exit For
                        End If

                    Case "Barcode_PalettenlaufListe"
                        If FrmHaupt.dgvMessauftragListenPalettenlauf.Rows(zeile).Cells("Barcode_Liste").Value = (barcode) And (barcode) <> ("") And (zeile <> BarcodeZeile) Then
                            codeIstVorhanden = True
                            CodeSchonVorhanden(zeile)
                            Exit For
                        End If

                End Select

            Next

            Return codeIstVorhanden
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try

        ' Reached only after a caught exception.
        Return False
    End Function

    'Wenn Fenster Geschlossen wird, soll auch das Hauptfenster wieder sichtbar sein
    Private Sub Frm_BarCodeEinrichten_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            'Werte löschen
            GestartetAus = ""
            With FrmHaupt
                .Show()
                .Refresh()
            End With
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub FrmBarCodeEinrichten_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyData includes modifier keys, so only Enter pressed alone confirms; Shift+Enter does
        ' not.
        If e.KeyData = Keys.Enter Then
            OkClicked()
        End If

    End Sub
End Class
