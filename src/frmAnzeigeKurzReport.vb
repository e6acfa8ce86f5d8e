Imports System.IO

''' <summary>
''' Kurzbericht nach einem Lauf: zeigt je Block "New Part" der Datei LastRunFile.dat eine Zeile mit
''' Name, Anzahl OK, OOT und Critical sowie den Dateien für OK und OOT.
''' </summary>
Public Class frmAnzeigeKurzReport

    Private Sub FrmAnzeigeKurzReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Der Bericht wird bei jedem Öffnen neu gelesen; die aufrufenden Stellen schließen das
            ' Fenster vor jedem Lauf, so dass jeder Show eine neue Instanz lädt.
            KurzReportLesen()
            Me.Refresh()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    ''' <summary>
    ''' Liest LastRunFile.dat. Das Format schreibt AnzeigeVorbereiten (und der Ergebniskonverter):
    ''' eine Zeile "New Part" beginnt einen Block, danach folgen Zeilen Schlüssel=Wert
    ''' (Name, OOT, OK, Critical, File OK, File OOT).
    ''' </summary>
    Private Sub KurzReportLesen()
        Try
            Dim Datei As String = APPSetting.FolderForErgebnisKonverterInfos & "LastRunFile.dat"
            Dim Zeile As String
            Dim Schluessel As String
            Dim Wert As String
            Dim fileNo As Integer

            dgvKurzReport.Rows.Clear()

            If File.Exists(Datei) Then
                fileNo = FreeFile()
                FileOpen(fileNo, Datei, OpenMode.Input)

                With dgvKurzReport
                    Do While Not EOF(fileNo)
                        Zeile = LineInput(fileNo)
                        If Zeile = "New Part" Then
                            .Rows.Add()
                        ElseIf Zeile.Contains("=") And .RowCount > 0 Then
                            ' Nur am ersten "=" trennen, der Wert (z.B. ein Pfad) bleibt ganz.
                            Schluessel = Split(Zeile, "=", 2)(0)
                            Wert = Split(Zeile, "=", 2)(1)
                            Select Case Schluessel
                                Case "Name" : .Rows(.RowCount - 1).Cells("Teilname").Value = Wert
                                Case "OK" : .Rows(.RowCount - 1).Cells("AnzahlOK").Value = Wert
                                Case "OOT" : .Rows(.RowCount - 1).Cells("AnzahlOOT").Value = Wert
                                Case "Critical" : .Rows(.RowCount - 1).Cells("AnzahlKritisch").Value = Wert
                                Case "File OK" : .Rows(.RowCount - 1).Cells("DateiOK").Value = Wert
                                Case "File OOT" : .Rows(.RowCount - 1).Cells("DateiOOT").Value = Wert
                            End Select
                        End If
                    Loop
                End With

                FileClose(fileNo)
            End If
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

    Private Sub But_Schliessen_Click(sender As Object, e As EventArgs) Handles but_Schliessen.Click
        Try
            Me.Close()
        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub
End Class
