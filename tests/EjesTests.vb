''' <summary>
''' Loads road alignment files into the global list alisteje through cargar_eje and checks them by
''' computing the PK and offset of one fixed point in ComprobarPKRecta, a module shared by the
''' classes here. Every format file describes the same geometry: a 100 m straight from (1000, 2000)
''' to (1060, 2080), then a 50 m right-hand arc of radius 200. Other tests cover an axis typed into
''' the Ficheros dialog, PK marks on the plan, a clothoid, and a DXF background with a sunk box. All
''' loaded state lives in globals, which Quitar clears, restoring CaseCFG.ini as well.
''' </summary>
Public Class EjesTests

    ' abre Ficheros desde Form1; manejador recibe cada diálogo
    Private Sub Ficheros(manejador As Action(Of Form))
        Abrir(Principal().ToolconfigArchivos, manejador)
    End Sub

    ''' <summary>
    ''' This empties the globals that every load fills, so an axis or background from one test
    ''' cannot satisfy another test's assertions.
    ''' </summary>
    Private Sub Quitar()
        oProyecto.nomEje = "" : oProyecto.nomDXF_1 = "" : oProyecto.nomCajonFondeado = ""
        alisteje.Clear() : alist1.Clear()
        ejecargado = False : fondo1cargado = False : cajonfondeadocargado = False
        ReponerIni()
    End Sub

    <Fact>
    Sub Eje_recto_generado_se_carga_y_da_PK_y_distancia()
        Dim mpl As String = Path.Combine(Path.GetTempPath(), "recta" & Guid.NewGuid.ToString("N") & ".mpl")
        Dim generar As Form = Nothing, liberado As Boolean
        Try
            Ficheros(Sub(d)
                         If TypeOf d Is Form_configArchivos Then
                             Dim a As Form_configArchivos = d
                             ' generarFichEje opens Form_entraEje as a further dialog, and Vigilar
                             ' passes it to this same lambda, so generar is set in the other
                             ' branch before this click returns and the next line reads it.
                             a.generarFichEje.PerformClick()
                             ' Generar eje se libera al cerrarse (Mono lo finalizaría sin dueño)
                             liberado = generar.IsDisposed
                             a.Button_Aceptar.PerformClick()
                         ElseIf TypeOf d Is Form_entraEje Then
                             Dim g As Form_entraEje = d
                             generar = g
                             g.txtFicheroEje.Text = mpl
                             ' The two points are 60 east and 80 north apart, giving a straight of
                             ' length 100, the one ComprobarPKRecta expects.
                             g.txtX1.Text = "1000" : g.txtY1.Text = "2000"
                             g.txtX2.Text = "1060" : g.txty2.Text = "2080"
                             g.Button_Aceptar.PerformClick()
                         End If
                     End Sub)
            Assert.True(ejecargado)
            Assert.True(liberado)
            Assert.Equal("Data Convert", oProyecto.eje_formato)
            ComprobarPKRecta()
            ' la extensión del eje llega al final de la recta
            Dim x0, y0, x1, y1 As Double
            ' hallar_minmaxEje fills its four arguments ByRef, and the maxima x1, y1 must equal
            ' the end point of the straight.
            hallar_minmaxEje(alisteje, x0, y0, x1, y1)
            Assert.Equal(1060, x1, 3)
            Assert.Equal(2080, y1, 3)
        Finally
            Quitar()
            File.Delete(mpl)
        End Try
    End Sub

    <Fact>
    Sub PK_maestros_y_normales_se_marcan_sobre_el_eje()
        Dim f As Form1 = Principal()
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "eje" & Guid.NewGuid.ToString("N") & ".eje")
        ' This is the same straight with PK 0 to 100. Its bearing is atan2(60, 80) = 36.869898°,
        ' which times 10/9 gives 40.966553 grads.
        File.WriteAllLines(fichero, {"* eje de prueba", "0.000 1000.000 2000.000 40.966553 0 0", "100.000 1060.000 2080.000 40.966553 0 0"})
        Try
            cargar_eje(fichero, "MDT", alisteje)
            ejecargado = True
            Abrir(f.ToolconfigGraficos, Sub(d)
                Dim g As Form_configGraficos = d
                g.CheckPKmaestro.Checked = True
                g.CheckPKnormal.Checked = True
                Elegir(g.ComboIntervaloMaestro, "50")
                Elegir(g.ComboIntervaloNormal, "10")
                g.Button_Aceptar.PerformClick()
            End Sub)
            f.Toolzoomtot.PerformClick()
            Assert.True(calIntervalPKeje)
            ' una marca cada 10 m a lo largo de la recta, con su punto
            Assert.InRange(numsecmentosPKeje, 9, 11)
            ' Column 0 of matdibupla holds the PK and column 1 the X. At PK 50, X = 1000 + 0.6 ×
            ' 50 = 1030, where 0.6 is the east part of the unit direction (60, 80)/100.
            Assert.Equal(1030, matdibupla(Enumerable.Range(1, numsecmentosPKeje).First(Function(i) matdibupla(i, 0) = 50), 1), 3)
            ' el PK 0, inicio del elemento, también lleva su marca
            Assert.Contains(Enumerable.Range(1, numsecmentosPKeje), Function(i) matdibupla(i, 0) = 0)
        Finally
            File.Delete(fichero)
            Quitar()
        End Try
    End Sub

    ' un formato de eje: recta de (1000, 2000) a (1060, 2080) seguida de un arco
    Private Sub ComprobarEje(formato As String, extension As String, lineas As String())
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "eje" & Guid.NewGuid.ToString("N") & extension)
        File.WriteAllLines(fichero, lineas)
        Try
            alisteje.Clear()
            cargar_eje(fichero, formato, alisteje)
            Dim tipos As List(Of Integer) = alisteje.Cast(Of regismatplanta_proyec).Select(Function(r) r.protipo).ToList()
            ' Whatever the format, the first element must load as protipo 1 (straight) and the
            ' second as protipo 2 (arc).
            Assert.Equal(1, tipos(0))
            Assert.Equal(2, tipos(1))
            ComprobarPKRecta()
        Finally
            alisteje.Clear()
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Sub Formatos_de_eje()
        ' Worked arc: 50/200 = 0.25 rad = 15.915494 grads, so the end bearing is 40.966553 +
        ' 15.915494 = 56.882047. In degrees it is 36.869898 + 14.323945 = 51.193843 for RXL, and
        ' in radians 0.6435011 + 0.25 = 0.8935011 for InRoads. The InRoads centre (1220, 1960)
        ' lies 200 m to the right of (1060, 2080), along (0.8, −0.6).
        Principal()
        ' MDT: PK, X, Y, acimut (grados centesimales), parámetro, radio
        ComprobarEje("MDT", ".eje", {"* eje de prueba",
                                     "0.000 1000.000 2000.000 40.966553 0 0",
                                     "100.000 1060.000 2080.000 40.966553 0 200",
                                     "150.000 1094.663 2115.854 56.882047 0 0"})
        ' CLIP: cabecera *PLT; PK, X, Y, acimut, radio y parámetro del tramo que acaba en el punto
        ComprobarEje("CLIP", ".plt", {"*PLT eje de prueba",
                                      "0.000 1000.000 2000.000 40.966553 0 0",
                                      "100.000 1060.000 2080.000 40.966553 0 0",
                                      "150.000 1094.663 2115.854 56.882047 200 0"})
        ' CARTOMAP: PK con +, X, Y, Z, acimut, longitud, tipo, radio, parámetro
        ComprobarEje("CARTOMAP", ".txt", {"0+000.000 1000.000 2000.000 0 40.966553 100.000 RECTA 0 0",
                                          "0+100.000 1060.000 2080.000 0 40.966553 50.000 CURVA 200 0",
                                          "0+150.000 1094.663 2115.854 0 56.882047 0 FIN 0 0"})
        ' PROTOPO: bloques A(1..7) = PK, X, Y, acimut, radio, parámetro, tipo; el último solo el PK
        ComprobarEje("PROTOPO", ".asc", {"A(1)=0", "A(2)=1000", "A(3)=2000", "A(4)=40.966553", "A(5)=0", "A(6)=0", "A(7)=1",
                                         "A(1)=100", "A(2)=1060", "A(3)=2080", "A(4)=40.966553", "A(5)=200", "A(6)=0", "A(7)=2",
                                         "A(1)=150"})
        ' SIERRASOFT: tipo (0 recta, 1 arco), X, Y, acimut, longitud, radio, parámetro
        ComprobarEje("SIERRASOFT", ".gdx", {"START_STATION 0", "HORIZONTAL_ALIGNMENT",
                                            "0 1000.000 2000.000 40.966553 100.000 0 0",
                                            "1 1060.000 2080.000 40.966553 50.000 200 0",
                                            "0 1094.663 2115.854 56.882047 0 0 0",
                                            "END HORIZONTAL_ALIGNMENT"})
        ' MXROAD: nº, X, Y, Z, PK, acimut, radio, x0, y0, tipo de tramo, z; 999 acaba
        ComprobarEje("MXROAD", ".txt", {"1 1000.000 2000.000 0 0.000 40.966553 0 0 0 ST 0",
                                        "2 1060.000 2080.000 0 100.000 40.966553 200 0 0 PC 0",
                                        "3 1094.663 2115.854 0 150.000 56.882047 0 0 0 ST 0",
                                        "999"})
        ' HTRAZADO: nº, tipo, PK, longitud, X, Y, acimut, radio; cada elemento lleva una línea más
        ComprobarEje("HTRAZADO", ".sal", {"1 RECTA 0.000 100.000 1000.000 2000.000 40.966553", "  -",
                                          "2 CIRC. 100.000 50.000 1060.000 2080.000 40.966553 200", "  -",
                                          "3 RECTA 150.000 0.000 1094.663 2115.854 56.882047", "  -"})
        ' ISPOL: PK inicial; tipo (1 recta, 2 curva), longitud, X, Y, -, -, acimut, radio
        ComprobarEje("ISPOL", ".ali", {"# eje de prueba", "0",
                                       "1 100.000 1000.000 2000.000 0 0 40.966553 0",
                                       "2 50.000 1060.000 2080.000 0 0 40.966553 200"})
        ' INROADS: XML con sangrías fijas, direcciones en radianes
        ComprobarEje("INROADS", ".xml", {"<?xml version=""1.0""?>", "<InRoads>", "  <GeometryProject>", "    <HorizontalAlignment name=""Eje"">",
            "      <HorizontalElements>",
            "        <HorizontalLine length=""100"" direction=""0.6435011"">",
            "          <Start style=""a"" northing=""2000"" easting=""1000"">",
            "            <station internalStation=""0"" />",
            "          </Start>",
            "          <End style=""a"" northing=""2080"" easting=""1060"">",
            "            <station internalStation=""100"" />",
            "          </End>",
            "        </HorizontalLine>",
            "        <HorizontalCircle rotationDirection=""cw"" radius=""200"" length=""50"" tangentialDirectionStart=""0.6435011"" tangentialDirectionEnd=""0.8935011"">",
            "          <Start style=""a"" northing=""2080"" easting=""1060"">",
            "            <station internalStation=""100"" />",
            "          </Start>",
            "          <Center style=""a"" northing=""1960"" easting=""1220"" />",
            "          <End style=""a"" northing=""2115.854"" easting=""1094.663"">",
            "            <station internalStation=""150"" />",
            "          </End>",
            "        </HorizontalCircle>",
            "      </HorizontalElements>",
            "    </HorizontalAlignment>", "  </GeometryProject>", "</InRoads>"})
        ' TRIMBLE ROADS (RXL): acimutes en grados sexagesimales decimales
        ComprobarEje("TRIMBLE ROADS (RXL)", ".rxl", {"<?xml version=""1.0""?>", "<TrimbleRoad>", "<HorizontalAlignment>",
            "<Straight>", "<StartStation>0</StartStation>", "<StartAzimuth>36.869898</StartAzimuth>",
            "<StartCoordinate>", "<North>2000</North>", "<East>1000</East>", "</StartCoordinate>",
            "<Length>100</Length>", "<EndStation>100</EndStation>", "<EndAzimuth>36.869898</EndAzimuth>",
            "<EndCoordinate>", "<North>2080</North>", "<East>1060</East>", "</EndCoordinate>", "</Straight>",
            "<Arc>", "<StartStation>100</StartStation>", "<StartAzimuth>36.869898</StartAzimuth>",
            "<StartCoordinate>", "<North>2080</North>", "<East>1060</East>", "</StartCoordinate>",
            "<Direction>Right</Direction>", "<Length>50</Length>", "<Radius>200</Radius>",
            "<EndStation>150</EndStation>", "<EndAzimuth>51.193842</EndAzimuth>",
            "<EndCoordinate>", "<North>2115.854</North>", "<East>1094.663</East>", "</EndCoordinate>", "</Arc>",
            "</HorizontalAlignment>", "</TrimbleRoad>"})
    End Sub

    <Fact>
    Sub Punto_de_PK_sobre_una_clotoide()
        Principal()
        ' recta, clotoide A = 100 de 50 m a la derecha y arco R = 200 (MDT: PK, X, Y, acimut, parámetro, radio)
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "clotoide" & Guid.NewGuid.ToString("N") & ".eje")
        ' A clothoid with A = 100 over 50 m ends at radius A²/L = 10000/50 = 200, matching the arc
        ' that follows. It turns L²/(2A²) = 0.125 rad = 7.957747 grads, giving 48.924259, and the
        ' arc's further 0.25 rad gives 64.839753.
        File.WriteAllLines(fichero, {"0.000 1000.000 2000.000 40.966553 0 0",
                                     "100.000 1060.000 2080.000 40.966553 100 0",
                                     "150.000 1091.61797 2118.68894 48.924259 0 200",
                                     "200.000 1130.48500 2149.93600 64.839753 0 0"})
        Try
            alisteje.Clear()
            cargar_eje(fichero, "MDT", alisteje)
            ' The second element, the clothoid, must be loaded as protipo 3.
            Assert.Equal(3, alisteje.Cast(Of regismatplanta_proyec)().ElementAt(1).protipo)
            ' a 25 m del origen de la clotoide: x = s - s^5/40A^4, y = s^3/6A^2 - s^7/336A^6,
            ' girado al acimut de la recta y hacia la derecha
            Dim x, y, az As Double
            ' Worked example: PK 125 is s = 25 into the clothoid, so x = 24.99756 and y = 0.26040.
            ' Laid from (1060, 2080) along (0.6, 0.8) with the right normal (0.8, −0.6), this
            ' gives X = 1075.20686 and Y = 2099.84181. The bearing is 40.966553 plus 625/20000 rad
            ' (1.989437 grads), which is 42.95599.
            rutlocaliza_X_Y_Az_sobreEje(alisteje, 125, x, y, az)
            Assert.Equal(1075.20686, x, 3)
            Assert.Equal(2099.84181, y, 3)
            Assert.Equal(42.95599, az, 3)
            ' INROADS: una clotoide a la derecha cuya dirección pasa por cero (6.25 a 0.05 rad)
            Dim xml As String = Path.ChangeExtension(fichero, ".xml")
            ' 6.25 + 50/(2 × 300) = 6.333333, and less 2π that is 0.050148, the end direction
            ' given. aConstant is √(300 × 50) = 122.474.
            File.WriteAllLines(xml, {"<?xml version=""1.0""?>", "<InRoads>", "  <GeometryProject>", "    <HorizontalAlignment name=""Eje"">",
                "      <HorizontalElements>",
                "        <HorizontalLine length=""100"" direction=""6.25"">",
                "          <Start style=""a"" northing=""2000"" easting=""1000"">", "            <station internalStation=""0"" />", "          </Start>",
                "          <End style=""a"" northing=""2099.945"" easting=""996.682"">", "            <station internalStation=""100"" />", "          </End>",
                "        </HorizontalLine>",
                "        <HorizontalSpiral startRadius=""0"" endRadius=""300"" length=""50"" aConstant=""122.474"" tangentialDirectionStart=""6.25"" tangentialDirectionEnd=""0.050148"">",
                "          <Start style=""a"" northing=""2099.945"" easting=""996.682"">", "            <station internalStation=""100"" />", "          </Start>",
                "          <End style=""a"" northing=""2149.929"" easting=""996.412"">", "            <station internalStation=""150"" />", "          </End>",
                "        </HorizontalSpiral>",
                "      </HorizontalElements>",
                "    </HorizontalAlignment>", "  </GeometryProject>", "</InRoads>"})
            alisteje.Clear()
            cargar_eje(xml, "INROADS", alisteje)
            Dim espiral As regismatplanta_proyec = alisteje.Cast(Of regismatplanta_proyec)().First(Function(r) r.protipo = 3)
            ' Even though the direction wraps past 2π, the spiral must keep the non-zero
            ' endRadius, 300, as its radius.
            Assert.Equal(300, espiral.proradio, 3)
        Finally
            alisteje.Clear()
            File.Delete(fichero) : File.Delete(Path.ChangeExtension(fichero, ".xml"))
        End Try
    End Sub

    <Fact>
    Sub Fondo_DXF_y_cajon_fondeado_se_cargan()
        Dim dxf As String = Path.Combine(Path.GetTempPath(), "fondo" & Guid.NewGuid.ToString("N") & ".dxf")
        Dim fondeado As String = Path.Combine(Path.GetTempPath(), "fondeado" & Guid.NewGuid.ToString("N") & ".txt")
        ' In DXF group codes, 0 is the entity type, 8 the layer, 10/20 and 11/21 points, 90 the
        ' vertex count, and 40 a width, height or radius depending on the entity. Code 70 = 129 =
        ' 128 + 1, and bit 1 means closed, so the polyline vertices (0, 10), (20, 10) and (40, 30)
        ' give three segments.
        File.WriteAllLines(dxf, {"0", "SECTION", "2", "ENTITIES",
                                 "0", "LINE", "8", "MUELLE", "10", "0", "20", "0", "11", "250", "21", "50",
                                 "0", "LWPOLYLINE", "8", "MUELLE", "90", "3", "70", "129", "10", "0", "20", "10", "10", "20", "20", "10", "40", "1", "41", "1", "10", "40", "20", "30",
                                 "0", "TEXT", "8", "TEXTOS", "10", "5", "20", "5", "40", "2", "1", "Dique",
                                 "0", "CIRCLE", "8", "MUELLE", "10", "200", "20", "300", "40", "7.5",
                                 "0", "ENDSEC", "0", "EOF"})
        ' V1 to V4 form a rectangle 10 m east by 20 m north.
        File.WriteAllLines(fondeado, {"* cajón fondeado", "V1 0 440000.0 4475000.0", "V2 0 440000.0 4475020.0", "V3 0 440010.0 4475020.0", "V4 0 440010.0 4475000.0"})
        Try
            ' Only the last-used file names are set and the loaded flags cleared, and accepting
            ' Ficheros unchanged is then expected to load both files.
            oProyecto.ultimoFich_fondosDXF1 = dxf : fondo1cargado = False
            oProyecto.ultimoFich_cajonfondeado = fondeado : cajonfondeadocargado = False
            Ficheros(Sub(d)
                         If TypeOf d Is Form_configArchivos Then CType(d, Form_configArchivos).Button_Aceptar.PerformClick()
                     End Sub)
            Assert.True(fondo1cargado)
            Dim tipos As List(Of String) = alist1.Cast(Of regisfondo).Select(Function(r) Trim(r.ftipo)).ToList()
            Assert.Contains("recta", tipos)
            Assert.Contains("texto", tipos)
            ' la línea y la polilínea cerrada (bit 1 de 70) de tres vértices: 1 + 3 tramos; 40 y 41 no añaden tramos
            Assert.Equal(4, tipos.Where(Function(t) t = "recta").Count())
            ' la última entidad antes de ENDSEC también se carga
            Dim circulo As regisfondo = alist1.Cast(Of regisfondo).Single(Function(r) Trim(r.ftipo) = "circulo")
            Assert.Equal(7.5, circulo.fx2)
            ' The extents use the circle's centre, so ymax is 300 and not 307.5, while xmax, 250,
            ' comes from the line's end point.
            Assert.Equal(300, ymaxDXF1, 3)
            Assert.Equal(250, xmaxDXF1, 3)
            Assert.True(cajonfondeadocargado)
            ' mat_Vfonde(2, 2) is the northing of V2, 4475020.
            Assert.Equal(4475020.0, CDbl(oCajon.mat_Vfonde(2, 2)))
            Assert.True(Principal().tlp5checkCajonFondeado.Enabled)
        Finally
            Quitar()
            File.Delete(dxf)
            File.Delete(fondeado)
        End Try
    End Sub

End Class

''' <summary>
''' A LandXML file with more than one alignment makes cargar_eje ask which one to load through
''' Form_selec_Eje.
''' </summary>
Public Class LandXmlTests

    Private Shared Function Fichero() As String
        Dim xml As String = Path.Combine(Path.GetTempPath(), "ejes" & Guid.NewGuid.ToString("N") & ".xml")
        ' Eje A is only a second choice. Eje B lists northing before easting, giving the straight
        ' from (1000, 2000) that ComprobarPKRecta expects, and 53.13010235 = 90 − 36.86989765, the
        ' same bearing taken from the east axis.
        File.WriteAllLines(xml, {
            "<?xml version=""1.0""?>",
            "<LandXML version=""1.2"">",
            "  <Units>",
            "    <Metric linearUnit=""meter"" angularUnit=""decimal degrees""/>",
            "  </Units>",
            "  <Alignments>",
            "    <Alignment name=""Eje A"" length=""50"" staStart=""0"">",
            "      <CoordGeom>",
            "        <Line dir=""0"" length=""50"">",
            "          <Start>0 0</Start>",
            "          <End>0 50</End>",
            "        </Line>",
            "      </CoordGeom>",
            "    </Alignment>",
            "    <Alignment name=""Eje B"" length=""100"" staStart=""0"">",
            "      <CoordGeom>",
            "        <Line dir=""53.13010235"" length=""100"">",
            "          <Start>2000 1000</Start>",
            "          <End>2080 1060</End>",
            "        </Line>",
            "      </CoordGeom>",
            "    </Alignment>",
            "  </Alignments>",
            "</LandXML>"})
        Return xml
    End Function

    ' carga el LandXML como Ficheros (cargar_eje) eligiendo en Form_selec_Eje
    Private Function Cargar(xml As String, eleccion As String) As String
        Dim lista As String = ""
        ' Vigilar keeps watching until Parar, so any other dialog shown during the load is closed
        ' instead of blocking cargar_eje.
        Dim reloj As Timer = Vigilar(Sub(d)
                                         If TypeOf d Is Form_selec_Eje Then
                                             Dim s As Form_selec_Eje = d
                                             lista = String.Join("|", s.listaEjes.Items.Cast(Of String))
                                             If eleccion = "" Then
                                                 s.Button_Cancelar.PerformClick()
                                             Else
                                                 s.listaEjes.SelectedItem = eleccion
                                                 s.Button_Aceptar.PerformClick()
                                             End If
                                         Else
                                             d.Close()
                                         End If
                                     End Sub)
        Try
            alisteje.Clear()
            cargar_eje(xml, "LANDXML", alisteje)
        Finally
            Parar(reloj)
        End Try
        Return lista
    End Function

    <Fact>
    Sub LandXML_con_dos_ejes_pregunta_cual()
        Principal()
        Dim xml As String = Fichero()
        Try
            ' The names are offered in file order, and choosing Eje B must load the straight that
            ' ComprobarPKRecta checks.
            Assert.Equal("Eje A|Eje B", Cargar(xml, "Eje B"))
            ComprobarPKRecta()
            ' cancelar deja el eje sin cargar
            Cargar(xml, "")
            ' Cancelling must leave no selected name and no element loaded.
            Assert.Equal("", ejeseleccionado)
            Assert.Equal(0, alisteje.Count)
        Finally
            alisteje.Clear()
            File.Delete(xml)
        End Try
    End Sub

End Class

''' <summary>
''' Shared by EjesTests and LandXmlTests, so every loaded straight is checked against the same
''' point.
''' </summary>
Module Ejes

    ' el punto (1038, 2034) cae en la recta de (1000, 2000) a (1060, 2080): PK 50 y +10 a la derecha
    Public Sub ComprobarPKRecta()
        Dim dist, pk, x, y As Double, proyectado As Boolean
        ' Worked example: from (1000, 2000) the point is (38, 34) away. Along the axis that is 38
        ' × 0.6 + 34 × 0.8 = 50, and across it 38 × 0.8 − 34 × 0.6 = 10, positive to the right of
        ' travel.
        rut_calcula_DistPK(alisteje, 1038, 2034, dist, pk, x, y, proyectado)
        ' proyectado must be True, meaning the point's foot falls on the loaded axis.
        Assert.True(proyectado)
        Assert.Equal(50, pk, 3)
        Assert.Equal(10, dist, 3)
    End Sub

End Module
