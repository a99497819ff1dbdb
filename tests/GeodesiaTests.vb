''' <summary>
''' Tests the projection, datum and geoid code by changing the shared geodesy state and checking the
''' projected coordinates and heights that come back. AñadirFila appends a user row to the global
''' table mattabla, selects it through oProyecto and reloads. Restaurar undoes that row, the geoid
''' choice and the configuration, which is why every test that touches this state calls it or
''' ReponerIni in Finally. Each geoid test writes a small grid file of its own, with known values in
''' only the cells around the test point, and deletes it afterwards.
''' </summary>
Public Class GeodesiaTests

    ' fila de usuario al final de la tabla, como las de Geodesica2.tab
    Private Sub AñadirFila(pais As String, proyeccion As String, elipsoide As String, zona As String, latCentral As String, lonCentral As String, EW As String,
                           falsoNorte As String, falsoEste As String, escala As String, p1 As String, p2 As String, datum As String, metodo As String, parametros As String())
        ' The row goes one past the current last row; Restaurar later sets totmattabla back to
        ' totmattablaori, which drops the row.
        totmattabla += 1
        Dim c() As String = {pais, "N", proyeccion, elipsoide, zona, latCentral, "N", lonCentral, EW, falsoNorte, falsoEste, escala, "N", "E", "N", p1, p2, datum, metodo}
        ' Columns 1 to 38 are cleared first, so a row left at this index by an earlier test cannot
        ' leave old parameters behind.
        For i As Integer = 1 To 38
            mattabla(totmattabla, i) = ""
        Next
        ' The c array fills columns 1 to 19, with fixed "N" and "E" markers between the fields:
        ' pais goes to column 1, proyeccion to 3 and metodo to 19.
        For i As Integer = 0 To c.Length - 1
            mattabla(totmattabla, i + 1) = c(i)
        Next
        ' Parameters start at column 20, so seven values fill columns 20 to 26; an empty array
        ' leaves them all blank.
        For i As Integer = 0 To parametros.Length - 1
            mattabla(totmattabla, 20 + i) = parametros(i)
        Next
        ' lista de paises: UTM, separador, paises de usuario
        oProyecto.geo_Pais = 2 : oProyecto.geo_Proyeccion = 0 : oProyecto.geo_Datum = 0
        ' The datum text is zona and datum joined by "/", for example "Lambert-93/RGF93", in the
        ' same form as "30 North/WGS84" in the dialog test. CargarGeodesia runs last so that it
        ' applies the fields set here.
        oProyecto.geo_txtPais = pais : oProyecto.geo_txtDatum = zona & "/" & datum
        oProyecto.CargarGeodesia()
    End Sub

    ''' <summary>
    ''' The ini file is read again before CargarGeodesia, so the reload uses the saved configuration
    ''' rather than the test row.
    ''' </summary>
    Private Sub Restaurar()
        totmattabla = totmattablaori
        TipoGeoide = "ninguno"
        oProyecto.LeerConfiguracion(oProyecto.archivoini)
        oProyecto.CargarGeodesia()
    End Sub

    ''' <summary>
    ''' Coordinates are given as degrees and minutes, so "00341.2500" is 3º 41.25' = 3.6875º. The
    ''' result holds x, y and z; the hp and n outputs are discarded.
    ''' </summary>
    Private Function Proyectar(lon As String, lat As String, Optional h As Double = 0) As Double()
        Dim x, y, hp, z, n As Double
        calcular_Proyectadas(lon, lat, h, 0, x, y, hp, z, n)
        Return {x, y, z}
    End Function

    <Fact>
    Sub UTM_30N_sobre_WGS84()
        Principal()
        ' With zone 30 the central meridian is 3º W, so a point at 3.6875º W gives an easting
        ' below 500000.
        Dim p() As Double = Proyectar("00341.2500", "4025.5000")
        Assert.Equal(441680.42, p(0), 2)
        Assert.Equal(4475156.69, p(1), 2)
        ' la misma proyección desde grados decimales, con dos cifras de grados (huso 33)
        Dim x, y As Double
        ' The result 306763.2 is below 500000 because 12.6875º lies west of the 15º central
        ' meridian of zone 33.
        calcular_ProyectadasUTM(12.6875, 41.425, x, y)
        Assert.Equal(306763.2, x, 2)
        Assert.Equal(4588518.71, y, 2)
    End Sub

    <Fact>
    Sub Lambert_2SP_Lambert93()
        Principal()
        Try
            ' Northing is passed before easting, so 6600000 is the false northing and 700000 the
            ' false easting. The standard parallels are 44 N and 49 N.
            AñadirFila("Prueba", "Lambert (2SP)", "GRS80", "Lambert-93", "46º 30'", "3", "E", "6600000", "700000", "1", "44 N", "49 N", "RGF93", "Sin transformación", {})
            Dim p() As Double = Proyectar("00200.0000", "4500.0000")
            Assert.Equal(621202.73, p(0), 2)
            Assert.Equal(6433917.95, p(1), 2)
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Sub Cambio_de_datum_con_siete_parametros()
        Principal()
        Try
            ' The seven values go to columns 20 to 26. The check allows 0.02 m either way instead
            ' of an exact match to two decimals.
            AñadirFila("Prueba", "Transversal Mercator", "Internacional 1924", "30", "0", "3", "W", "0", "500000", "0.9996", "", "", "ED50", "Siete parámetros",
                       {"-131.0", "-100.3", "-163.4", "1.244", "0.020", "1.144", "9.39"})
            Dim p() As Double = Proyectar("00341.2500", "4025.5000")
            Assert.InRange(p(0) - 441567.45, -0.02, 0.02)
            Assert.InRange(p(1) - 4475284.04, -0.02, 0.02)
        Finally
            Restaurar()
        End Try
    End Sub

    <Fact>
    Sub Ondulacion_del_geoide_EGM96_interpolada_en_la_malla()
        Principal()
        Dim fichero As String = Path.Combine(Carpeta, "Geoides", "EGM96.asc")
        ' malla de 15': el punto 40.425N 3.6875W cae entre las filas 199 (40.5º) y 200 (40.25º) y
        ' las columnas 1426 (356.25º) y 1427 (356.5º)
        Dim lineas(720) As String
        For i As Integer = 0 To 720
            lineas(i) = "0"
        Next
        lineas(198) = String.Join(" ", Enumerable.Repeat("0", 1425)) & " 50.0 52.0"
        lineas(199) = String.Join(" ", Enumerable.Repeat("0", 1425)) & " 54.0 56.0"
        File.WriteAllLines(fichero, lineas)
        Try
            TipoGeoide = "EGM96"
            Dim p() As Double = Proyectar("00341.2500", "4025.5000", 100)
            ' lon: 0.25 del paso -> 50.5 y 54.5; lat: 0.3 del paso -> 51.7
            Assert.Equal(100 - 51.7, p(2), 6)
            ' con EGM96 elegido, la cota de un fijo es la elipsoidal menos la ondulación (la antena 1
            ' está a un metro del punto)
            Dim f As Form1 = Principal()
            ' Selecting geoid 1 here gives the same undulation, 51.7, in the live data path that
            ' the first half of the test found through TipoGeoide.
            oProyecto.geo_Geoide = 1
            oProyecto.CargarGeodesia()
            ' One recorded block is enough, because the explicit Timer1_Tick call reads it. The
            ' inner Finally disconnects before the outer one deletes the grid and restores the
            ' state.
            Dim log As String = Reproducir(1)
            Try
                f.Toolconectar.PerformClick()
                Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
                Dim eq1 As cEquipo = Campo(f, "oEquipo")
                ' 3 m is the GGA altitude that Antenas writes for every antenna when there is no
                ' slope.
                Assert.Equal(3, eq1.UTM_CotaElipsoidal, 3)
                Assert.Equal(3 - 51.7, eq1.UTM_CotaOrtometrica, 2)
            Finally
                TerminarReproduccion(f, log)
            End Try
        Finally
            File.Delete(fichero)
            Restaurar()
        End Try
    End Sub

    <Fact>
    Sub Ondulacion_del_geoide_EGM08_en_su_banda()
        Principal()
        ' malla de 1': 40.425N cae entre las filas 2975 y 2976 (las 168 y 169 de EGM08_14.asc, tras
        ' su cabecera) y 356.3125E entre las columnas 21379 (356.3º) y 21380
        Dim fichero As String = Path.Combine(Carpeta, "Geoides", "EGM08_14.asc")
        Dim lineas As New List(Of String) From {"cabecera"}
        lineas.AddRange(Enumerable.Repeat("0", 167))
        Dim ceros As String = String.Join(" ", Enumerable.Repeat("0", 21378))
        lineas.Add(ceros & " 50.0 52.0")
        lineas.Add(ceros & " 54.0 56.0")
        File.WriteAllLines(fichero, lineas)
        Try
            TipoGeoide = "EGM08"
            Dim p() As Double = Proyectar("00341.2500", "4025.5000", 100)
            ' lon: 0.75 del paso -> 51.5 y 55.5; lat: 0.5 del paso -> 53.5
            Assert.Equal(100 - 53.5, p(2), 6)
        Finally
            File.Delete(fichero)
            Restaurar()
        End Try
    End Sub

    <Fact>
    Sub Correccion_OSTN15_interpolada_en_la_celda()
        Principal()
        ' Each line holds a node number, easting, northing and three shifts; the node number is
        ' e/1000 + (n/1000)·701 + 1.
        Dim fichero As String = Path.Combine(Carpeta, "Geoides", "OSTN15_NTv2-Redu.txt")
        ' celda (123, 45): nodos 123+45·701+1, 124+..., 124+46·701+1, 123+46·701+1
        File.WriteAllLines(fichero, {"31669,123000,45000,100.0,-80.0,50.0", "31670,124000,45000,102.0,-80.0,50.0",
                                     "32371,124000,46000,102.0,-78.0,52.0", "32370,123000,46000,100.0,-78.0,52.0"})
        Try
            rut_cargarMatUK()
            Dim x, y, h As Double
            ' Fractions are 0.456 east and 0.678 north. x: 100 + 0.456·2 = 100.912; y: −80 +
            ' 0.678·2 = −78.644; height: 50 + 0.678·2 = 51.356, which is subtracted.
            rut_CalculosAdicionales_UK(123456, 45678, 60, x, y, h)
            Assert.Equal(123456 + 100.912, x, 6)
            Assert.Equal(45678 - 78.644, y, 6)
            Assert.Equal(60 - 51.356, h, 6)
            ' fuera de la malla no cambia
            rut_CalculosAdicionales_UK(500000, 500000, 60, x, y, h)
            ' No nodes are loaded for this cell, so x comes back unchanged.
            Assert.Equal(500000, x)
        Finally
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Sub Dialogo_Geodesia_guarda_la_zona_y_la_aplica()
        Dim f As Form1 = Principal()
        Try
            ' The handler runs when the dialog opens: it checks the current zone, picks zone 31
            ' and accepts. The saved geo_Datum value is "30" for that choice.
            AlAbrirse(Sub(d)
                          Dim g As Form_configGeodesia = d
                          Assert.Equal("UTM", g.ComboPais.Text)
                          Assert.Equal("30 North/WGS84", g.ComboDatum.Text)
                          g.ComboDatum.SelectedItem = "31 North/WGS84"
                          g.Button_Aceptar.PerformClick()
                      End Sub)
            f.ToolconfigGeodesia.PerformClick()
            Dim ini As New CIniArray
            Assert.Equal("31 North/WGS84", ini.IniGet(oProyecto.archivoini, "Geodesia", "geo_txtDatum", ""))
            Assert.Equal("30", ini.IniGet(oProyecto.archivoini, "Geodesia", "geo_Datum", ""))
            ' un punto en el meridiano central del huso 31 da E = 500000
            Dim p() As Double = Proyectar("00300.0000", "4025.5000")
            Assert.Equal(500000, p(0), 3)
        Finally
            ' The ini is restored first, then CargarGeodesia reloads from it.
            ReponerIni()
            oProyecto.CargarGeodesia()
        End Try
    End Sub

End Class
