Imports PCDMIS_OI.mdlGlobaleVariablen
Imports PCDMIS_OI.mdlFunktionenBerechnungen
Imports PCDMIS_OI.mdlRegAustausch

Partial Public Class FrmVariablePalettenlaufEinrichten

    ''' <summary>
    ''' Übernimmt die eingegebenen Werte aus der Tabelle nach LaufvariablenPalettenlauf (Spannplatz,
    ''' Variable; Spalte n gehört zu Spannplatz n) und die Auswahl der Bereiche nach
    ''' AuflistungDerAuswahlDerChckBoxen. Beim Übernehmen für einen Lauf (AlsStandard = False)
    ''' werden die Werte auch als zuletzt verwendete Werte in LastUsedValues.dat geschrieben, unter
    ''' der angezeigten Bezeichnung wie im Einzel- und Mehrfachlauf; als Wert einer Variablen gilt
    ''' der erste sichtbare Spannplatz. Beim Setzen der Standardwerte bleibt LastUsedValues.dat
    ''' unverändert.
    ''' </summary>
    Private Sub SaveLastUsedValues(ByVal AlsStandard As Boolean)
        Try
            With dgvVariablePalettenlaufEinrichten
                Dim AnzahlPlaetze As Integer = .ColumnCount - 1
                Dim AnzahlWerte As Integer = .RowCount

                If AnzahlPlaetze > 0 And AnzahlWerte > 0 Then
                    ReDim LaufvariablenPalettenlauf(AnzahlPlaetze - 1, AnzahlWerte - 1)
                    For Spalte As Integer = 1 To AnzahlPlaetze
                        For Zeile As Integer = 0 To AnzahlWerte - 1
                            LaufvariablenPalettenlauf(Spalte - 1, Zeile) = CStr(.Rows(Zeile).Cells(Spalte).Value)
                        Next
                    Next
                Else
                    LaufvariablenPalettenlauf = New String(-1, -1) {}
                End If
            End With

            BelegungDerCheckBoxenErmitteln()

            If AlsStandard Then Exit Sub

            Dim DateiLetzteWerte As String = APPSetting.FolderAlleUserEinstellungen & "LastUsedValues.dat"

            With dgvVariablePalettenlaufEinrichten
                Dim Spalte As Integer = If(FirstVisibleColumn > 0, FirstVisibleColumn, 1)
                If Spalte < .ColumnCount Then
                    For Zeile As Integer = 0 To .RowCount - 1
                        IniWrite("Values", CStr(.Rows(Zeile).Cells("Variablen").Value), CStr(.Rows(Zeile).Cells(Spalte).Value), DateiLetzteWerte)
                    Next
                End If
            End With

            With dgvMessauftragPalettenlaufBereiche
                For Zeile As Integer = 0 To .RowCount - 1
                    IniWrite("Areas", CStr(.Rows(Zeile).Cells("Bereiche").Value), CStr(.Rows(Zeile).Cells("BereicheWahl").Value), DateiLetzteWerte)
                Next
            End With

        Catch ex As Exception
            DebugdateiSchreibenUndSchliessen(ex.StackTrace, True, True)
        End Try
    End Sub

End Class
