' Stand-in for the Windows function SendDlgItemMessage of user32 that the program declares, which
' doesn't exist under Mono. It reaches the host stand-in's execution dialog by its handle: BM_CLICK
' presses the button with that id there. Any other handle or message has no effect.

Public Module User32

    Private Const BM_CLICK As Integer = &HF5

    ''' <summary>Returns 0, as BM_CLICK does.</summary>
    Public Function SendDlgItemMessage(ByVal hDlg As Integer, ByVal nIDDlgItem As Integer, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
        Dim Programm As PCDLRN.PartProgram = Nothing
        If wMsg = BM_CLICK AndAlso PCDLRN.PartProgram.Ausfuehrungsdialoge.TryGetValue(hDlg, Programm) Then Programm.Ausfuehrungsknopf(nIDDlgItem)
        Return 0
    End Function
End Module
