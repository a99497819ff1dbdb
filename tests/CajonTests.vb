''' <summary>
''' Computes the drawer geometry from three GPS antennas, with no dialog involved. A cCajon is set
''' up as Form1_Load does, and its local model is built with CalcularMatInicio and the two Inicio
''' calculations. Calcular_Cajon then places every point in UTM from three receiver positions.
''' </summary>
Public Class CajonTests

    ' receptor con una posición UTM y fijo RTK
    Private Function Receptor(e As Double, n As Double, z As Double) As cEquipo
        Dim eq As New cEquipo
        eq.UTM_Este = e : eq.UTM_Norte = n : eq.UTM_CotaOrtometrica = z : eq.Estado = 4
        Return eq
    End Function

    ' cajón 20 x 10 x 10 con las antenas de CaseCFG.ini, como lo prepara Form1_Load
    Private Function CajonDeSerie(a As Double()) As cCajon
        Dim c As New cCajon
        c.ConfigurarCajon(20, 10, 10)
        ' This points at a file the tests never create, so the drawer has no control points.
        c.ConfigurarPuntosControl(Path.Combine(Carpeta, "no_hay_puntos.ini"))
        c.ConfigurarOffsetGPS(1, a(0), a(1), a(2))
        c.ConfigurarOffsetGPS(2, a(3), a(4), a(5))
        c.ConfigurarOffsetGPS(3, a(6), a(7), a(8))
        c.ConfigurarCentroFase(0)
        Return c
    End Function

    <Fact>
    Sub Tres_antenas_dan_los_vertices_del_cajon_girado_y_trasladado()
        Principal()
        Dim c As cCajon = CajonDeSerie({1, 1, 0, 1, 19, 0, 9, 10, 0})
        Assert.True(c.CalcularMatInicio())
        c.CalculaBloque3D_Inicio()
        c.CalculaPuntosControl3D_Inicio()
        ' girado 90º a la izquierda: (x, y) -> (-y, x), y trasladado a (440000, 4475000, 5)
        c.Calcular_Cajon(Receptor(439999, 4475001, 5), Receptor(439981, 4475001, 5), Receptor(439990, 4475009, 5), oProyecto)
        Assert.True(c.Valido)
        Dim esperado(,) As Double = {{440000, 4475000, 5}, {439980, 4475000, 5}, {439980, 4475010, 5}, {440000, 4475010, 5},
                                     {440000, 4475000, -5}, {439980, 4475000, -5}, {439980, 4475010, -5}, {440000, 4475010, -5}, {439990, 4475005, 5}}
        For i As Integer = 1 To 9
            Assert.Equal(esperado(i - 1, 0), c.ListaPuntos(i).X_utm, 6)
            Assert.Equal(esperado(i - 1, 1), c.ListaPuntos(i).Y_utm, 6)
            Assert.Equal(esperado(i - 1, 2), c.ListaPuntos(i).Z_utm, 6)
        Next
    End Sub

    <Fact>
    Sub Dos_antenas_en_el_mismo_punto_no_dan_sistema()
        Principal()
        Dim c As cCajon = CajonDeSerie({1, 1, 0, 1, 1, 0, 9, 10, 0})
        ' GPS 1 and GPS 2 share local (1, 1, 0), so no axis system can be built from them.
        Assert.False(c.CalcularMatInicio())
        ' el arranque sigue (sin CaseCFG.ini todas las antenas están en 0): sin sistema no hay _trans
        c.CalculaBloque3D_Inicio()
        c.CalculaPuntosControl3D_Inicio()
        Assert.Equal(0, c.ListaPuntos(3).X_trans)
        Dim b As cCajon = CajonDeSerie({1, 1, 0, 1, 19, 0, 9, 10, 0})
        b.CalcularMatInicio()
        b.CalculaBloque3D_Inicio()
        ' Two coincident receivers cause the same failure at run time, and Valido stays False.
        b.Calcular_Cajon(Receptor(1, 1, 0), Receptor(1, 1, 0), Receptor(9, 10, 0), oProyecto)
        Assert.False(b.Valido)
    End Sub

End Class
