''' <summary>
''' Eine Meldung des Messprogramms (Meldungsfenster während der Ausführung): Titel und Text.
''' </summary>
Public Class ClsPcdMsg
    Public Caption As String
    Public Message As String
End Class
