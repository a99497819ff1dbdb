''' <summary>
''' Holds a column number, a row number and a Double value, with no behaviour.
''' </summary>
Public Class cElemMatriz
    Public NumCol As Integer
    Public NumFil As Integer
    Public Valor As Double

End Class
