''' <summary>
''' Punto 3D del cajón (vértices) o punto de control: coordenadas locales, transformadas al
''' sistema de las antenas, UTM, y su PK y distancia al eje.
''' </summary>
Public Class cPunto3D

    Public nombre As String = ""
    Public activado As Boolean = True

    Public X_local As Double
    Public Y_local As Double
    Public Z_local As Double
    Public X_trans As Double
    Public Y_trans As Double
    Public Z_trans As Double
    Public X_utm As Double
    Public Y_utm As Double
    Public Z_utm As Double

    Public pk As Double
    Public disteje As Double
    Public proyectado As Boolean
    Public X_proyec As Double
    Public Y_proyec As Double

    ' PK y distancia al eje teóricos del punto de control
    Public PK_Final As Double
    Public DistEje_Final As Double

    Public Radio As Double
    Public Color As Double
    Public grosor As Integer
    Public tipo As Integer

    Sub New(ByVal X As Double, ByVal Y As Double, ByVal Z As Double)
        X_local = X
        Y_local = Y
        Z_local = Z
    End Sub

    ' punto de control: los offsets son sus coordenadas locales
    Sub New(ByVal nombreTmp As String, ByVal activadoTmp As Boolean, ByVal offX As Double, ByVal offY As Double, ByVal offZ As Double, _
            ByVal pkTmp As Double, ByVal distEjeTmp As Double, ByVal radioTmp As Double, ByVal colorTmp As Double, _
            ByVal grosorTmp As Integer, ByVal tipoTmp As Integer)
        Me.New(offX, offY, offZ)
        nombre = nombreTmp
        activado = activadoTmp
        PK_Final = pkTmp
        DistEje_Final = distEjeTmp
        Radio = radioTmp
        Color = colorTmp
        grosor = grosorTmp
        tipo = tipoTmp
    End Sub

End Class
