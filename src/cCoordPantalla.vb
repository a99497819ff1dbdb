''' <summary>
''' Plain data holder for a named item with an enabled flag, an X/Y position, a Double colour and
''' radius, and integer thickness and type. It has no behaviour beyond its two constructors.
''' </summary>
Public Class cCoordPantalla

    Public nombre As String
    Public activado As Boolean
    Public coordX As Double
    Public coordY As Double

    Public Color As Double
    Public Radio As Double
    Public Grosor As Integer
    Public Tipo As Integer
    ''' <summary>
    ''' The empty constructor leaves the item enabled and sets every number to zero.
    ''' </summary>
    Sub New()
        nombre = ""
        activado = True
        coordX = 0.0#
        coordY = 0.0#
        Color = 0.0#
        Radio = 0.0#
        Grosor = 0
        Tipo = 0
    End Sub
    ''' <summary>
    ''' Takes every field except the coordinates, which start at 0 as in the empty constructor, so
    ''' coordX and coordY must be set separately.
    ''' </summary>
    Sub New(ByVal nombreTMP As String, ByVal activadoTmp As Boolean, ByVal colorTmp As Double, _
            ByVal radioTmp As Double, ByVal grosorTmp As Integer, ByVal tipoTmp As Integer)
        nombre = nombreTMP
        activado = activadoTmp
        coordX = 0.0#
        coordY = 0.0#
        Color = colorTmp
        Radio = radioTmp
        Grosor = grosorTmp
        Tipo = tipoTmp

    End Sub
End Class
