''' <summary>
''' Checks the geometry of cCajon: antenna offsets in the box frame plus three receiver fixes must
''' place every vertex, and degenerate antenna layouts must give no frame. Boxes are built by
''' CajonDeSerie, except in one test that swaps the global oCajon and restores it, with the project
''' settings, in Finally. The tests always prepare a box in the same order: CalcularMatInicio, then
''' CalculaBloque3D_Inicio and CalculaPuntosControl3D_Inicio, then Calcular_Cajon for each set of
''' fixes.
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
        c.ConfigurarPuntosControl(Path.Combine(Carpeta, "no_hay_puntos.ini"))
        ' a holds x, y, z of antenna 1, then antenna 2, then antenna 3.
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
        ' Vertex 3, local (10, 20, 0), turns to (−20, 10) and lands at (439980, 4475010, 5).
        ' Vertices 5 to 8 repeat 1 to 4 ten metres lower, and 9 is local (5, 10, 0), the middle of
        ' the top face.
        Dim esperado(,) As Double = {{440000, 4475000, 5}, {439980, 4475000, 5}, {439980, 4475010, 5}, {440000, 4475010, 5},
                                     {440000, 4475000, -5}, {439980, 4475000, -5}, {439980, 4475010, -5}, {440000, 4475010, -5}, {439990, 4475005, 5}}
        For i As Integer = 1 To 9
            Assert.Equal(esperado(i - 1, 0), c.ListaPuntos(i).X_utm, 6)
            Assert.Equal(esperado(i - 1, 1), c.ListaPuntos(i).Y_utm, 6)
            Assert.Equal(esperado(i - 1, 2), c.ListaPuntos(i).Z_utm, 6)
        Next
    End Sub

    <Fact>
    Sub Sentido_contrario_con_retranqueo_da_la_misma_distancia_en_todo_el_cajon()
        Principal()
        Dim previo As cCajon = oCajon
        Dim sentido As Integer = oProyecto.referen_SentidoPK, retranqueo As Double = oProyecto.cajon_retranqueo
        Dim puntos As String = Path.Combine(Path.GetTempPath(), "pc" & Guid.NewGuid.ToString("N") & ".ini")
        Dim eje As String = Path.Combine(Path.GetTempPath(), "eje" & Guid.NewGuid.ToString("N") & ".eje")
        File.WriteAllLines(puntos, {"[General]", "total=1", "[PC_1]", "ver=true", "nombre=P1"})
        ' The axis runs due east along northing 4475000 from PK 0 to PK 200, so the box, lying
        ' north of it, is on its left.
        File.WriteAllLines(eje, {"0.000 439900.000 4475000.000 100 0 0", "200.000 440100.000 4475000.000 100 0 0"})
        Try
            ' el cajón del programa, paralelo a un eje hacia el este, a su izquierda como en sentido contrario
            oCajon = CajonDeSerie({1, 1, 0, 1, 19, 0, 9, 10, 0})
            oCajon.ConfigurarPuntosControl(puntos)
            oCajon.CalcularMatInicio()
            oCajon.CalculaBloque3D_Inicio()
            oCajon.CalculaPuntosControl3D_Inicio()
            cargar_eje(eje, "MDT", alisteje)
            oProyecto.referen_SentidoPK = 1 : oProyecto.cajon_retranqueo = 0.5
            oCajon.Calcular_Cajon(Receptor(439999, 4475001, 5), Receptor(439981, 4475001, 5), Receptor(439990, 4475009, 5), oProyecto)
            ' un cajón rígido desplazado 0.5: vértices, centro y punto de control dan lo mismo
            For Each i As Integer In {1, 4, 9}
                Assert.Equal(0.5, oCajon.ListaPuntos(i).disteje, 3)
            Next
            Assert.Equal(0.5, oCajon.ListaPuntosControl(1).disteje, 3)
        Finally
            oCajon = previo
            oProyecto.referen_SentidoPK = sentido : oProyecto.cajon_retranqueo = retranqueo
            alisteje.Clear()
            File.Delete(puntos) : File.Delete(eje)
        End Try
    End Sub

    <Fact>
    Sub Dos_antenas_en_el_mismo_punto_no_dan_sistema()
        Principal()
        Dim c As cCajon = CajonDeSerie({1, 1, 0, 1, 1, 0, 9, 10, 0})
        ' Antennas 1 and 2 coincide, so the three offsets span no frame and CalcularMatInicio
        ' returns False.
        Assert.False(c.CalcularMatInicio())
        ' el arranque sigue (sin CaseCFG.ini todas las antenas están en 0): sin sistema no hay _trans
        c.CalculaBloque3D_Inicio()
        c.CalculaPuntosControl3D_Inicio()
        Assert.Equal(0, c.ListaPuntos(3).X_trans)
        Dim b As cCajon = CajonDeSerie({1, 1, 0, 1, 19, 0, 9, 10, 0})
        b.CalcularMatInicio()
        b.CalculaBloque3D_Inicio()
        ' The layout is good here, but two receivers report the same position, so Calcular_Cajon
        ' must mark the box not valid.
        b.Calcular_Cajon(Receptor(1, 1, 0), Receptor(1, 1, 0), Receptor(9, 10, 0), oProyecto)
        Assert.False(b.Valido)
    End Sub

End Class
