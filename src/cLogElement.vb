''' <summary>
''' One log record: SaveLog writes Tipus alone or as Tipus,Cadena.
''' </summary>
Public Class cLogElement
    Public Tipus As String
    Public Cadena As String
End Class
