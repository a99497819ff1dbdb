''' <summary>
''' Keeps the program's settings as public fields, moves them to and from an INI file, and then
''' loads the files and geodesy data those settings point to. LeerConfiguracion and
''' GuardarConfiguracion mirror each other: each setting uses the same section and key in both, so
''' any new setting has to be added to both. The constructor only fixes the INI path in the startup
''' folder. CargarConfiguracion works from the last-file fields, so it only makes sense after
''' LeerConfiguracion has filled them. It reloads up to two DXF backgrounds, an axis and a
''' cajonfondeado file, enables the Form1 checkboxes for what loaded, shows one warning if any named
''' file is missing, and ends by calling CargarGeodesia, which turns the stored geodesy choices into
''' the shared values used by later calculations.
''' </summary>
Public Class cProyecto

    'inicializa carga de variables 
#Region "Variables INI"
    ''' <summary>
    ''' A single CIniArray instance does every read and write below, always with a file path passed
    ''' in by the caller.
    ''' </summary>
    Dim mINI As New CIniArray

    'lee el INI 
    Public Sub LeerConfiguracion(ByVal iniFile As String)
        ' The last argument of each IniGet call is the default text passed along for the key.
        ' Numeric settings go through Val, which reads a leading number and ignores the rest, so
        ' text such as "abc" becomes 0 and the default "500" becomes 500.
        Timer_Tick = Val(mINI.IniGet(iniFile, "Config", "Timer", "500"))
        Decimales = Val(mINI.IniGet(iniFile, "Config", "Decimales", "3"))

        ' Flags such as this one are kept as the text "true" or "false", not as Boolean, and are
        ' written back unchanged.
        GPS_mostrar = mINI.IniGet(iniFile, "Config", "GPS_mostrar", "true")

        ' Connection settings for each of the three GPS units are kept as raw text. Empty defaults
        ' leave IP, ports and baud rate blank until configured.
        GPS1_tipoConexion = mINI.IniGet(iniFile, "Config", "tipoConexion_GPS1", "0")
        GPS1_IP = mINI.IniGet(iniFile, "Config", "IP_GPS1", "")
        GPS1_PuertoTCP = mINI.IniGet(iniFile, "Config", "Port_GPS1", "")
        GPS1_PuertoSerie = mINI.IniGet(iniFile, "Config", "PortSerie_GPS1", "")
        GPS1_Baudios = mINI.IniGet(iniFile, "Config", "Baudios_GPS1", "")
        ' Val turns the text into a number before it is stored in the Integer field; a missing key
        ' gives the default 2.
        GPS1_modo = Val(mINI.IniGet(iniFile, "Config", "Modo_GPS1", "2"))

        GPS2_tipoConexion = mINI.IniGet(iniFile, "Config", "tipoConexion_GPS2", "0")
        GPS2_IP = mINI.IniGet(iniFile, "Config", "IP_GPS2", "")
        GPS2_PuertoTCP = mINI.IniGet(iniFile, "Config", "Port_GPS2", "")
        GPS2_PuertoSerie = mINI.IniGet(iniFile, "Config", "PortSerie_GPS2", "")
        GPS2_Baudios = mINI.IniGet(iniFile, "Config", "Baudios_GPS2", "")
        GPS2_modo = Val(mINI.IniGet(iniFile, "Config", "Modo_GPS2", "2"))

        GPS3_tipoConexion = mINI.IniGet(iniFile, "Config", "tipoConexion_GPS3", "0")
        GPS3_IP = mINI.IniGet(iniFile, "Config", "IP_GPS3", "")
        GPS3_PuertoTCP = mINI.IniGet(iniFile, "Config", "Port_GPS3", "")
        GPS3_PuertoSerie = mINI.IniGet(iniFile, "Config", "PortSerie_GPS3", "")
        GPS3_Baudios = mINI.IniGet(iniFile, "Config", "Baudios_GPS3", "")
        GPS3_modo = Val(mINI.IniGet(iniFile, "Config", "Modo_GPS3", "2"))

        ' This flag is read from the "Graficos" section, while the other cajon_ settings come from
        ' "Cajon". GuardarConfiguracion writes each key back to the same section it is read from
        ' here.
        cajon_mostrar = mINI.IniGet(iniFile, "Graficos", "cajon_mostrar", "true")
        cajon_verlineasdireccion = Val(mINI.IniGet(iniFile, "Cajon", "cajon_verlineasdireccion", "1"))
        cajon_verBloqueDatos = Val(mINI.IniGet(iniFile, "Cajon", "cajon_verBloqueDatos", "0"))
        cajon_verPKinfsup = Val(mINI.IniGet(iniFile, "Cajon", "cajon_verPKinfsup", "1"))
        cajon_verDinfsup = Val(mINI.IniGet(iniFile, "Cajon", "cajon_verDinfsup", "1"))
        cajon_verVertices = Val(mINI.IniGet(iniFile, "Cajon", "cajon_verVertices", "1"))

        cajon_Ancho = Val(mINI.IniGet(iniFile, "Cajon", "cajon_Ancho", "10"))
        cajon_Largo = Val(mINI.IniGet(iniFile, "Cajon", "cajon_Largo", "20"))
        cajon_Alto = Val(mINI.IniGet(iniFile, "Cajon", "cajon_Alto", "10"))

        ' Offsets and GPS numbers for the four points A to D default to empty text, and Val("")
        ' gives 0, so any missing key becomes zero.
        cajon_AoffsetX = Val(mINI.IniGet(iniFile, "Cajon", "cajon_AoffsetX", ""))
        cajon_AoffsetY = Val(mINI.IniGet(iniFile, "Cajon", "cajon_AoffsetY", ""))
        cajon_AoffsetZ = Val(mINI.IniGet(iniFile, "Cajon", "cajon_AoffsetZ", ""))
        ' The nomGPS values go through Val into Integer fields, so a fractional entry such as
        ' "2.5" is rounded when it is assigned.
        cajon_AnomGPS = Val(mINI.IniGet(iniFile, "Cajon", "cajon_AnomGPS", ""))
        cajon_BoffsetX = Val(mINI.IniGet(iniFile, "Cajon", "cajon_BoffsetX", ""))
        cajon_BoffsetY = Val(mINI.IniGet(iniFile, "Cajon", "cajon_BoffsetY", ""))
        cajon_BoffsetZ = Val(mINI.IniGet(iniFile, "Cajon", "cajon_BoffsetZ", ""))
        cajon_BnomGPS = Val(mINI.IniGet(iniFile, "Cajon", "cajon_BnomGPS", ""))
        cajon_CoffsetX = Val(mINI.IniGet(iniFile, "Cajon", "cajon_CoffsetX", ""))
        cajon_CoffsetY = Val(mINI.IniGet(iniFile, "Cajon", "cajon_CoffsetY", ""))
        cajon_CoffsetZ = Val(mINI.IniGet(iniFile, "Cajon", "cajon_CoffsetZ", ""))
        cajon_CnomGPS = Val(mINI.IniGet(iniFile, "Cajon", "cajon_CnomGPS", ""))
        cajon_DoffsetX = Val(mINI.IniGet(iniFile, "Cajon", "cajon_DoffsetX", ""))
        cajon_DoffsetY = Val(mINI.IniGet(iniFile, "Cajon", "cajon_DoffsetY", ""))
        cajon_DoffsetZ = Val(mINI.IniGet(iniFile, "Cajon", "cajon_DoffsetZ", ""))
        cajon_DnomGPS = Val(mINI.IniGet(iniFile, "Cajon", "cajon_DnomGPS", ""))
        cajon_distCentroFaseGPS = Val(mINI.IniGet(iniFile, "Cajon", "cajon_distCentroFaseGPS", ""))

        ' Both tolerances default to empty text, so they read as 0 unless the file sets them.
        cajon_toleranciaInt = Val(mINI.IniGet(iniFile, "Cajon", "cajon_toleranciaInt", ""))
        cajon_toleranciaExt = Val(mINI.IniGet(iniFile, "Cajon", "cajon_toleranciaExt", ""))
        cajon_retranqueo = Val(mINI.IniGet(iniFile, "Cajon", "cajon_retranqueo", "0"))
        cajon_unidadesPitch = Val(mINI.IniGet(iniFile, "Cajon", "cajon_unidadesPitch", "1"))
        cajon_unidadesRoll = Val(mINI.IniGet(iniFile, "Cajon", "cajon_unidadesRoll", "0"))
        cajon_verTablasVertices = Val(mINI.IniGet(iniFile, "Cajon", "cajon_verTablasVertices", "1"))

        cajonteorico_mostrar = mINI.IniGet(iniFile, "Graficos", "cajonteorico_mostrar", "true")
        ' The line type and width are returned as text but stored in Integer fields, so they
        ' depend on implicit conversion and must hold whole-number text.
        cajonteorico_tipolinea = mINI.IniGet(iniFile, "Graficos", "cajonteorico_tipolinea", "2")
        cajonteorico_ancholinea = mINI.IniGet(iniFile, "Graficos", "cajonteorico_ancholinea", "1")

        cajonfondeado_mostrar = mINI.IniGet(iniFile, "Graficos", "cajonfondeado_mostrar", "true")
        cajonfondeado_tipolinea = mINI.IniGet(iniFile, "Graficos", "cajonfondeado_tipolinea", "0")
        cajonfondeado_ancholinea = mINI.IniGet(iniFile, "Graficos", "cajonfondeado_ancholinea", "1")


        ' Program name and language settings are plain text with empty defaults.
        programa = mINI.IniGet(iniFile, "Config", "programa", "")
        idioma = mINI.IniGet(iniFile, "Config", "idioma", "")
        Fichidioma = mINI.IniGet(iniFile, "Config", "Fichidioma", "")

        eje_mostrar = mINI.IniGet(iniFile, "Graficos", "eje_mostrar", "true")
        ' eje_formato is later passed to cargar_eje in CargarConfiguracion, so it controls how the
        ' axis file is parsed.
        eje_formato = mINI.IniGet(iniFile, "Graficos", "eje_formato", "MDT")
        eje_verPKsingular = mINI.IniGet(iniFile, "Graficos", "eje_verPKsingular", "true")
        eje_fuentePKsingular = mINI.IniGet(iniFile, "Graficos", "eje_fuentePKsingular", "Arial")
        ' Font sizes and PK intervals go through Val, so only the leading numeric part counts:
        ' "8pt" gives 8.
        eje_sizePKsingular = Val(mINI.IniGet(iniFile, "Graficos", "eje_sizePKsingular", "8"))
        eje_verPKmaestro = mINI.IniGet(iniFile, "Graficos", "eje_verPKmaestro", "false")
        eje_fuentePKmaestro = mINI.IniGet(iniFile, "Graficos", "eje_fuentePKmaestro", "Arial")
        eje_sizePKmaestro = Val(mINI.IniGet(iniFile, "Graficos", "eje_sizePKmaestro", "8"))
        eje_intervaloPKmaestro = Val(mINI.IniGet(iniFile, "Graficos", "eje_intervaloPKmaestro", "20"))
        eje_verPKnormal = mINI.IniGet(iniFile, "Graficos", "eje_verPKnormal", "false")
        eje_intervaloPKnormal = Val(mINI.IniGet(iniFile, "Graficos", "eje_intervaloPKnormal", "1"))
        color_PKeje = Val(mINI.IniGet(iniFile, "Graficos", "color_PKeje", "-1"))

        ' Reference defaults: the bottom level is -15, the vertex is 0 and the PK direction is 1.
        ' referen_PKdestino has no default and reads as 0 when it is absent.
        referen_CotaFondo = Val(mINI.IniGet(iniFile, "Referencias", "referen_CotaFondo", "-15"))
        referen_VerticeReferencia = Val(mINI.IniGet(iniFile, "Referencias", "referen_VerticeReferencia", "0"))
        referen_PKdestino = Val(mINI.IniGet(iniFile, "Referencias", "referen_PKdestino", ""))
        referen_SentidoPK = Val(mINI.IniGet(iniFile, "Referencias", "referen_SentidoPK", "1"))
        ' Val always treats "." as the decimal separator, whatever the regional settings, so ".5"
        ' gives 0.5 and ".2" gives 0.2.
        referen_ToleranciaFondo = Val(mINI.IniGet(iniFile, "Referencias", "referen_ToleranciaFondo", ".5"))
        referen_ToleranciaPK = Val(mINI.IniGet(iniFile, "Referencias", "referen_ToleranciaPK", ".2"))

        ' The geodesy indices default to 0 when absent. CargarGeodesia uses geo_Pais,
        ' geo_Proyeccion and geo_Datum as positions in lists it rebuilds, so they must stay within
        ' those lists.
        geo_Pais = Val(mINI.IniGet(iniFile, "Geodesia", "geo_Pais", ""))
        geo_Proyeccion = Val(mINI.IniGet(iniFile, "Geodesia", "geo_Proyeccion", ""))
        geo_Datum = Val(mINI.IniGet(iniFile, "Geodesia", "geo_Datum", ""))
        geo_Geoide = Val(mINI.IniGet(iniFile, "Geodesia", "geo_Geoide", ""))
        geo_checkConstante = Val(mINI.IniGet(iniFile, "Geodesia", "geo_checkConstante", ""))
        geo_Constante = Val(mINI.IniGet(iniFile, "Geodesia", "geo_Constante", ""))
        ' These text copies of the country, projection and datum are what CargarGeodesia compares
        ' against the table rows when it sets orientation and hemisphere. They are separate from
        ' the numeric indices above.
        geo_txtPais = mINI.IniGet(iniFile, "Geodesia", "geo_txtPais", "")
        geo_txtProyeccion = mINI.IniGet(iniFile, "Geodesia", "geo_txtProyeccion", "")
        geo_txtDatum = mINI.IniGet(iniFile, "Geodesia", "geo_txtDatum", "")


        ' Default folders used when files are chosen. They are only read and written here.
        ruta_fondosDXF = mINI.IniGet(iniFile, "Ficheros", "ruta_fondosDXF", "")
        ruta_ejes = mINI.IniGet(iniFile, "Ficheros", "ruta_ejes", "")
        ruta_cajonfondeado = mINI.IniGet(iniFile, "Ficheros", "ruta_cajonfondeado", "")


        ' The last files opened. CargarConfiguracion reloads each one that is not empty and
        ' reports an error for each one that no longer exists.
        ultimoFich_fondosDXF1 = mINI.IniGet(iniFile, "Ficheros", "ultimoFich_fondosDXF1", "")
        ultimoFich_fondosDXF2 = mINI.IniGet(iniFile, "Ficheros", "ultimoFich_fondosDXF2", "")
        ultimoFich_eje = mINI.IniGet(iniFile, "Ficheros", "ultimoFich_eje", "")
        ultimoFich_cajonfondeado = mINI.IniGet(iniFile, "Ficheros", "ultimoFich_cajonfondeado", "")

        ' Orientation mode and fixed value default to 0.
        orientacion_opcion = Val(mINI.IniGet(iniFile, "Graficos", "orientacion_opcion", "0"))
        orientacion_valorfijo = Val(mINI.IniGet(iniFile, "Graficos", "orientacion_valorfijo", "0"))
        orientacion_margen = Val(mINI.IniGet(iniFile, "Graficos", "orientacion_margen", "1"))
        ' The margin is forced to be at least 1, so a stored 0 or a negative value such as -3
        ' becomes 1 before it is used.
        If orientacion_margen < 1 Then orientacion_margen = 1
        ' Colors are read as signed numbers through Val and stored as Double. GuardarConfiguracion
        ' writes them back without Str.
        color_fondo = Val(mINI.IniGet(iniFile, "Graficos", "color_fondo", "-16777216"))
        color_rejilla = Val(mINI.IniGet(iniFile, "Graficos", "color_rejilla", "-13619152"))
        color_GPS1 = Val(mINI.IniGet(iniFile, "Graficos", "color_GPS1", "-32768"))
        color_GPS2 = Val(mINI.IniGet(iniFile, "Graficos", "color_GPS2", "-32768"))
        color_GPS3 = Val(mINI.IniGet(iniFile, "Graficos", "color_GPS3", "-32768"))
        color_Cajon = Val(mINI.IniGet(iniFile, "Graficos", "color_Cajon", "-32768"))
        grosorlinea_Cajon = Val(mINI.IniGet(iniFile, "Graficos", "grosorlinea_Cajon", "1"))
        color_CajonTeorico = Val(mINI.IniGet(iniFile, "Graficos", "color_CajonTeorico", "-65408"))
        color_CajonFondeado = Val(mINI.IniGet(iniFile, "Graficos", "color_CajonFondeado", "-16744193"))
        color_Eje = Val(mINI.IniGet(iniFile, "Graficos", "color_Eje", "0"))

        ' grid_mostrar and grid_modo stay as text. The two line counts are assigned from text to
        ' Integer fields by implicit conversion.
        grid_mostrar = mINI.IniGet(iniFile, "Graficos", "grid_mostrar", "true")
        grid_modo = mINI.IniGet(iniFile, "Graficos", "grid_modo", "true")
        grid_lineasfijas = mINI.IniGet(iniFile, "Graficos", "grid_lineasfijas", "5")
        grid_lineasintervalo = mINI.IniGet(iniFile, "Graficos", "grid_lineasintervalo", "50")

        ' Each background has its own flags and color. The first background is shown by default,
        ' and the second ("fondo2_mostrar") is hidden by default.
        fondo1_mostrar = mINI.IniGet(iniFile, "Graficos", "fondo1_mostrar", "true")
        ' Visibility defaults to "100" and is converted implicitly into an Integer field.
        fondo_visibilidad1 = mINI.IniGet(iniFile, "Graficos", "fondo_visibilidad1", "100")
        fondo_vertexto1 = mINI.IniGet(iniFile, "Graficos", "fondo_vertexto1", "false")
        fondo_modocolor1 = mINI.IniGet(iniFile, "Graficos", "fondo_modocolor1", "true")
        color_trazofijo1 = Val(mINI.IniGet(iniFile, "Graficos", "color_trazofijo1", "-32768"))

        fondo2_mostrar = mINI.IniGet(iniFile, "Graficos", "fondo2_mostrar", "false")
        fondo_visibilidad2 = mINI.IniGet(iniFile, "Graficos", "fondo_visibilidad2", "100")
        fondo_vertexto2 = mINI.IniGet(iniFile, "Graficos", "fondo_vertexto2", "false")
        fondo_modocolor2 = mINI.IniGet(iniFile, "Graficos", "fondo_modocolor2", "true")
        color_trazofijo2 = Val(mINI.IniGet(iniFile, "Graficos", "color_trazofijo2", "-8323073"))


        ' Log folder and last log file are plain text with empty defaults.
        ruta_ficherosLOG = mINI.IniGet(iniFile, "Ficheros", "ruta_ficherosLOG", "")
        ultimoFich_LOG = mINI.IniGet(iniFile, "Ficheros", "ultimoFich_LOG", "")

        ' The key name "ruta_ficheroSimulacion" differs from the field name. The same key is used
        ' when saving.
        Simulacion_Fichero = mINI.IniGet(iniFile, "Simulacion", "ruta_ficheroSimulacion", "")

    End Sub
    'graba INI
    Public Sub GuardarConfiguracion(ByVal iniFile As String)
        ' Str puts a leading space before non-negative numbers, so 500 is written as " 500". Val
        ' skips that space when the value is read back.
        mINI.IniWrite(iniFile, "Config", "Timer", Str(Timer_Tick))
        mINI.IniWrite(iniFile, "Config", "Decimales", Str(Decimales))
        ' Text-valued settings are written exactly as they are held.
        mINI.IniWrite(iniFile, "Config", "GPS_mostrar", GPS_mostrar)

        mINI.IniWrite(iniFile, "Config", "tipoConexion_GPS1", GPS1_tipoConexion)
        mINI.IniWrite(iniFile, "Config", "IP_GPS1", GPS1_IP)
        mINI.IniWrite(iniFile, "Config", "Port_GPS1", GPS1_PuertoTCP)
        mINI.IniWrite(iniFile, "Config", "PortSerie_GPS1", GPS1_PuertoSerie)
        mINI.IniWrite(iniFile, "Config", "Baudios_GPS1", GPS1_Baudios)
        ' The mode is written through Str so that it reads back through Val in LeerConfiguracion.
        mINI.IniWrite(iniFile, "Config", "Modo_GPS1", Str(GPS1_modo))

        mINI.IniWrite(iniFile, "Config", "tipoConexion_GPS2", GPS2_tipoConexion)
        mINI.IniWrite(iniFile, "Config", "IP_GPS2", GPS2_IP)
        mINI.IniWrite(iniFile, "Config", "Port_GPS2", GPS2_PuertoTCP)
        mINI.IniWrite(iniFile, "Config", "PortSerie_GPS2", GPS2_PuertoSerie)
        mINI.IniWrite(iniFile, "Config", "Baudios_GPS2", GPS2_Baudios)
        mINI.IniWrite(iniFile, "Config", "Modo_GPS2", Str(GPS2_modo))

        mINI.IniWrite(iniFile, "Config", "tipoConexion_GPS3", GPS3_tipoConexion)
        mINI.IniWrite(iniFile, "Config", "IP_GPS3", GPS3_IP)
        mINI.IniWrite(iniFile, "Config", "Port_GPS3", GPS3_PuertoTCP)
        mINI.IniWrite(iniFile, "Config", "PortSerie_GPS3", GPS3_PuertoSerie)
        mINI.IniWrite(iniFile, "Config", "Baudios_GPS3", GPS3_Baudios)
        mINI.IniWrite(iniFile, "Config", "Modo_GPS3", Str(GPS3_modo))

        ' Written to "Graficos", to match the section it is read from.
        mINI.IniWrite(iniFile, "Graficos", "cajon_mostrar", cajon_mostrar)
        mINI.IniWrite(iniFile, "Cajon", "cajon_verlineasdireccion", Str(cajon_verlineasdireccion))
        mINI.IniWrite(iniFile, "Cajon", "cajon_verBloqueDatos", Str(cajon_verBloqueDatos))
        mINI.IniWrite(iniFile, "Cajon", "cajon_verPKinfsup", Str(cajon_verPKinfsup))
        mINI.IniWrite(iniFile, "Cajon", "cajon_verDinfsup", Str(cajon_verDinfsup))
        mINI.IniWrite(iniFile, "Cajon", "cajon_verVertices", Str(cajon_verVertices))
        mINI.IniWrite(iniFile, "Cajon", "cajon_Ancho", Str(cajon_Ancho))
        mINI.IniWrite(iniFile, "Cajon", "cajon_Largo", Str(cajon_Largo))
        mINI.IniWrite(iniFile, "Cajon", "cajon_Alto", Str(cajon_Alto))

        ' Offsets and GPS numbers for A to D are written in the same order and under the same keys
        ' as they are read.
        mINI.IniWrite(iniFile, "Cajon", "cajon_AoffsetX", Str(cajon_AoffsetX))
        mINI.IniWrite(iniFile, "Cajon", "cajon_AoffsetY", Str(cajon_AoffsetY))
        mINI.IniWrite(iniFile, "Cajon", "cajon_AoffsetZ", Str(cajon_AoffsetZ))
        mINI.IniWrite(iniFile, "Cajon", "cajon_AnomGPS", Str(cajon_AnomGPS))
        mINI.IniWrite(iniFile, "Cajon", "cajon_BoffsetX", Str(cajon_BoffsetX))
        mINI.IniWrite(iniFile, "Cajon", "cajon_BoffsetY", Str(cajon_BoffsetY))
        mINI.IniWrite(iniFile, "Cajon", "cajon_BoffsetZ", Str(cajon_BoffsetZ))
        mINI.IniWrite(iniFile, "Cajon", "cajon_BnomGPS", Str(cajon_BnomGPS))
        mINI.IniWrite(iniFile, "Cajon", "cajon_CoffsetX", Str(cajon_CoffsetX))
        mINI.IniWrite(iniFile, "Cajon", "cajon_CoffsetY", Str(cajon_CoffsetY))
        mINI.IniWrite(iniFile, "Cajon", "cajon_CoffsetZ", Str(cajon_CoffsetZ))
        mINI.IniWrite(iniFile, "Cajon", "cajon_CnomGPS", Str(cajon_CnomGPS))
        mINI.IniWrite(iniFile, "Cajon", "cajon_DoffsetX", Str(cajon_DoffsetX))
        mINI.IniWrite(iniFile, "Cajon", "cajon_DoffsetY", Str(cajon_DoffsetY))
        mINI.IniWrite(iniFile, "Cajon", "cajon_DoffsetZ", Str(cajon_DoffsetZ))
        mINI.IniWrite(iniFile, "Cajon", "cajon_DnomGPS", Str(cajon_DnomGPS))
        mINI.IniWrite(iniFile, "Cajon", "cajon_distCentroFaseGPS", Str(cajon_distCentroFaseGPS))

        mINI.IniWrite(iniFile, "Cajon", "cajon_toleranciaInt", Str(cajon_toleranciaInt))
        mINI.IniWrite(iniFile, "Cajon", "cajon_toleranciaExt", Str(cajon_toleranciaExt))
        mINI.IniWrite(iniFile, "Cajon", "cajon_retranqueo", Str(cajon_retranqueo))
        mINI.IniWrite(iniFile, "Cajon", "cajon_unidadesPitch", Str(cajon_unidadesPitch))
        mINI.IniWrite(iniFile, "Cajon", "cajon_unidadesRoll", Str(cajon_unidadesRoll))
        mINI.IniWrite(iniFile, "Cajon", "cajon_verTablasVertices", Str(cajon_verTablasVertices))

        ' These Integer fields are passed straight to IniWrite, so their text comes from implicit
        ' conversion rather than Str.
        mINI.IniWrite(iniFile, "Graficos", "cajonteorico_mostrar", cajonteorico_mostrar)
        mINI.IniWrite(iniFile, "Graficos", "cajonteorico_tipolinea", cajonteorico_tipolinea)
        mINI.IniWrite(iniFile, "Graficos", "cajonteorico_ancholinea", cajonteorico_ancholinea)

        mINI.IniWrite(iniFile, "Graficos", "cajonfondeado_mostrar", cajonfondeado_mostrar)
        mINI.IniWrite(iniFile, "Graficos", "cajonfondeado_tipolinea", cajonfondeado_tipolinea)
        mINI.IniWrite(iniFile, "Graficos", "cajonfondeado_ancholinea", cajonfondeado_ancholinea)

        mINI.IniWrite(iniFile, "Config", "programa", programa)
        mINI.IniWrite(iniFile, "Config", "idioma", idioma)
        mINI.IniWrite(iniFile, "Config", "Fichidioma", Fichidioma)

        mINI.IniWrite(iniFile, "Graficos", "eje_mostrar", eje_mostrar)
        mINI.IniWrite(iniFile, "Graficos", "eje_formato", eje_formato)
        mINI.IniWrite(iniFile, "Graficos", "eje_verPKsingular", eje_verPKsingular)
        mINI.IniWrite(iniFile, "Graficos", "eje_fuentePKsingular", eje_fuentePKsingular)
        ' Integer sizes and intervals are also passed without Str, so no leading space is added.
        mINI.IniWrite(iniFile, "Graficos", "eje_sizePKsingular", eje_sizePKsingular)
        mINI.IniWrite(iniFile, "Graficos", "eje_verPKmaestro", eje_verPKmaestro)
        mINI.IniWrite(iniFile, "Graficos", "eje_fuentePKmaestro", eje_fuentePKmaestro)
        mINI.IniWrite(iniFile, "Graficos", "eje_sizePKmaestro", eje_sizePKmaestro)
        mINI.IniWrite(iniFile, "Graficos", "eje_intervaloPKmaestro", eje_intervaloPKmaestro)
        mINI.IniWrite(iniFile, "Graficos", "eje_verPKnormal", eje_verPKnormal)
        mINI.IniWrite(iniFile, "Graficos", "eje_intervaloPKnormal", eje_intervaloPKnormal)
        mINI.IniWrite(iniFile, "Graficos", "color_PKeje", color_PKeje)

        ' Each reference value uses Str, and LeerConfiguracion reads each one back with Val.
        mINI.IniWrite(iniFile, "Referencias", "referen_CotaFondo", Str(referen_CotaFondo))
        mINI.IniWrite(iniFile, "Referencias", "referen_VerticeReferencia", Str(referen_VerticeReferencia))
        mINI.IniWrite(iniFile, "Referencias", "referen_PKdestino", Str(referen_PKdestino))
        mINI.IniWrite(iniFile, "Referencias", "referen_SentidoPK", Str(referen_SentidoPK))
        mINI.IniWrite(iniFile, "Referencias", "referen_ToleranciaFondo", Str(referen_ToleranciaFondo))
        mINI.IniWrite(iniFile, "Referencias", "referen_ToleranciaPK", Str(referen_ToleranciaPK))

        ' The geodesy indices are passed directly, while geo_Constante uses Str. Both forms read
        ' back through Val.
        mINI.IniWrite(iniFile, "Geodesia", "geo_Pais", geo_Pais)
        mINI.IniWrite(iniFile, "Geodesia", "geo_Proyeccion", geo_Proyeccion)
        mINI.IniWrite(iniFile, "Geodesia", "geo_Datum", geo_Datum)
        mINI.IniWrite(iniFile, "Geodesia", "geo_Geoide", geo_Geoide)
        mINI.IniWrite(iniFile, "Geodesia", "geo_checkConstante", geo_checkConstante)
        ' Str writes the constant with "." as the decimal separator, which is the form Val expects
        ' when the value is read back.
        mINI.IniWrite(iniFile, "Geodesia", "geo_Constante", Str(geo_Constante))
        mINI.IniWrite(iniFile, "Geodesia", "geo_txtPais", geo_txtPais)
        mINI.IniWrite(iniFile, "Geodesia", "geo_txtProyeccion", geo_txtProyeccion)
        mINI.IniWrite(iniFile, "Geodesia", "geo_txtDatum", geo_txtDatum)

        ' Paths and last-file names are written as they are held. CargarConfiguracion overwrites
        ' the last-file fields only after a file loads successfully.
        mINI.IniWrite(iniFile, "Ficheros", "ruta_fondosDXF", ruta_fondosDXF)
        mINI.IniWrite(iniFile, "Ficheros", "ruta_ejes", ruta_ejes)
        mINI.IniWrite(iniFile, "Ficheros", "ruta_cajonfondeado", ruta_cajonfondeado)

        mINI.IniWrite(iniFile, "Ficheros", "ultimoFich_fondosDXF1", ultimoFich_fondosDXF1)
        mINI.IniWrite(iniFile, "Ficheros", "ultimoFich_fondosDXF2", ultimoFich_fondosDXF2)
        mINI.IniWrite(iniFile, "Ficheros", "ultimoFich_eje", ultimoFich_eje)
        mINI.IniWrite(iniFile, "Ficheros", "ultimoFich_cajonfondeado", ultimoFich_cajonfondeado)

        ' The orientation option is passed directly, while the fixed value and the margin go
        ' through Str.
        mINI.IniWrite(iniFile, "Graficos", "orientacion_opcion", orientacion_opcion)
        mINI.IniWrite(iniFile, "Graficos", "orientacion_valorfijo", Str(orientacion_valorfijo))
        mINI.IniWrite(iniFile, "Graficos", "orientacion_margen", Str(orientacion_margen))
        ' Colors held as Double are passed directly to IniWrite.
        mINI.IniWrite(iniFile, "Graficos", "color_fondo", color_fondo)
        mINI.IniWrite(iniFile, "Graficos", "color_rejilla", color_rejilla)
        mINI.IniWrite(iniFile, "Graficos", "color_GPS1", color_GPS1)
        mINI.IniWrite(iniFile, "Graficos", "color_GPS2", color_GPS2)
        mINI.IniWrite(iniFile, "Graficos", "color_GPS3", color_GPS3)
        mINI.IniWrite(iniFile, "Graficos", "color_Cajon", color_Cajon)
        mINI.IniWrite(iniFile, "Graficos", "grosorlinea_Cajon", grosorlinea_Cajon)
        mINI.IniWrite(iniFile, "Graficos", "color_CajonTeorico", color_CajonTeorico)
        mINI.IniWrite(iniFile, "Graficos", "color_CajonFondeado", color_CajonFondeado)
        mINI.IniWrite(iniFile, "Graficos", "color_Eje", color_Eje)

        mINI.IniWrite(iniFile, "Graficos", "grid_mostrar", grid_mostrar)
        mINI.IniWrite(iniFile, "Graficos", "grid_modo", grid_modo)
        mINI.IniWrite(iniFile, "Graficos", "grid_lineasfijas", grid_lineasfijas)
        mINI.IniWrite(iniFile, "Graficos", "grid_lineasintervalo", grid_lineasintervalo)

        mINI.IniWrite(iniFile, "Graficos", "fondo1_mostrar", fondo1_mostrar)
        mINI.IniWrite(iniFile, "Graficos", "fondo_visibilidad1", fondo_visibilidad1)
        mINI.IniWrite(iniFile, "Graficos", "fondo_vertexto1", fondo_vertexto1)
        mINI.IniWrite(iniFile, "Graficos", "fondo_modocolor1", fondo_modocolor1)
        mINI.IniWrite(iniFile, "Graficos", "color_trazofijo1", color_trazofijo1)

        mINI.IniWrite(iniFile, "Graficos", "fondo2_mostrar", fondo2_mostrar)
        mINI.IniWrite(iniFile, "Graficos", "fondo_visibilidad2", fondo_visibilidad2)
        mINI.IniWrite(iniFile, "Graficos", "fondo_vertexto2", fondo_vertexto2)
        mINI.IniWrite(iniFile, "Graficos", "fondo_modocolor2", fondo_modocolor2)
        mINI.IniWrite(iniFile, "Graficos", "color_trazofijo2", color_trazofijo2)

        mINI.IniWrite(iniFile, "Ficheros", "ruta_ficherosLOG", ruta_ficherosLOG)
        mINI.IniWrite(iniFile, "Ficheros", "ultimoFich_LOG", ultimoFich_LOG)

        ' Stored under the "Simulacion" section with the key name that LeerConfiguracion reads.
        mINI.IniWrite(iniFile, "Simulacion", "ruta_ficheroSimulacion", Simulacion_Fichero)
    End Sub

    'variables de Configuración 
    Public PGMversion As String = "1.0.0.0"

    ''' <summary>
    ''' Read from "Timer" in the Config section, with a default of 500.
    ''' </summary>
    Public Timer_Tick As Integer
    ''' <summary>
    ''' Read from "Decimales", with a default of 3.
    ''' </summary>
    Public Decimales As Integer

    Public idioma As String
    Public Fichidioma As String
    ''' <summary>
    ''' Text flag "true" or "false", like the other _mostrar fields below.
    ''' </summary>
    Public GPS_mostrar As String

    Public eje_mostrar As String
    Public grid_mostrar As String
    Public fondo1_mostrar As String
    Public fondo2_mostrar As String
    Public cajon_mostrar As String
    Public cajonteorico_mostrar As String
    Public cajonfondeado_mostrar As String

    Public GPS1_tipoConexion As String
    Public GPS1_IP As String
    Public GPS1_PuertoTCP As String
    Public GPS1_PuertoSerie As String
    Public GPS1_Baudios As String
    Public GPS1_modo As Integer
    ''' <summary>
    ''' The _pk, _distancia and _proyectado fields of each GPS are never read from or written to the
    ''' INI here, so they only hold values while the program runs.
    ''' </summary>
    Public GPS1_pk As Double
    Public GPS1_distancia As Double
    Public GPS1_proyectado As Boolean

    Public GPS2_tipoConexion As String
    Public GPS2_IP As String
    Public GPS2_PuertoTCP As String
    Public GPS2_PuertoSerie As String
    Public GPS2_Baudios As String
    Public GPS2_modo As Integer
    Public GPS2_pk As Double
    Public GPS2_distancia As Double
    Public GPS2_proyectado As Boolean

    Public GPS3_tipoConexion As String
    Public GPS3_IP As String
    Public GPS3_PuertoTCP As String
    Public GPS3_PuertoSerie As String
    Public GPS3_Baudios As String
    Public GPS3_modo As Integer
    Public GPS3_pk As Double
    Public GPS3_distancia As Double
    Public GPS3_proyectado As Boolean

    ''' <summary>
    ''' Caisson dimensions, read from the Cajon section with defaults 10, 20 and 10.
    ''' </summary>
    Public cajon_Ancho As Double
    Public cajon_Largo As Double
    Public cajon_Alto As Double
    Public cajon_verlineasdireccion As Integer
    Public cajon_verTablasVertices As Integer

    ''' <summary>
    ''' Point A offsets on three axes plus an Integer GPS number. Points B, C and D below repeat the
    ''' same pattern and share the same empty defaults.
    ''' </summary>
    Public cajon_AoffsetX As Double
    Public cajon_AoffsetY As Double
    Public cajon_AoffsetZ As Double
    Public cajon_AnomGPS As Integer
    Public cajon_BoffsetX As Double
    Public cajon_BoffsetY As Double
    Public cajon_BoffsetZ As Double
    Public cajon_BnomGPS As Integer
    Public cajon_CoffsetX As Double
    Public cajon_CoffsetY As Double
    Public cajon_CoffsetZ As Double
    Public cajon_CnomGPS As Integer
    Public cajon_DoffsetX As Double
    Public cajon_DoffsetY As Double
    Public cajon_DoffsetZ As Double
    Public cajon_DnomGPS As Integer
    Public cajon_distCentroFaseGPS As Double
    ''' <summary>
    ''' The caisson color is kept as Double, like the other color fields, and is filled by Val.
    ''' </summary>
    Public color_Cajon As Double
    Public grosorlinea_Cajon As Integer

    Public cajon_toleranciaInt As Double
    Public cajon_toleranciaExt As Double
    Public cajon_retranqueo As Double
    Public cajon_unidadesPitch As Integer
    Public cajon_unidadesRoll As Integer
    Public cajon_verBloqueDatos As Integer
    Public cajon_verPKinfsup As Integer
    Public cajon_verDinfsup As Integer
    Public cajon_verVertices As Integer

    ''' <summary>
    ''' Line type and width for the theoretical caisson outline; these are Integer fields filled
    ''' from text.
    ''' </summary>
    Public cajonteorico_tipolinea As Integer
    Public cajonteorico_ancholinea As Integer
    Public color_CajonTeorico As Double

    Public cajonfondeado_tipolinea As Integer
    Public cajonfondeado_ancholinea As Integer
    Public color_CajonFondeado As Double

    ''' <summary>
    ''' Set in the constructor to the application startup folder.
    ''' </summary>
    Public direccionbase As String
    ''' <summary>
    ''' The full INI path built in the constructor. LeerConfiguracion and GuardarConfiguracion
    ''' receive their path as a parameter, so callers choose whether to pass this value.
    ''' </summary>
    Public archivoini As String

    Public programa As String
    Public ruta_fondosDXF As String
    Public ruta_ejes As String
    Public ruta_cajonfondeado As String

    ''' <summary>
    ''' Filled by LeerConfiguracion and used by CargarConfiguracion as the names to reload.
    ''' </summary>
    Public ultimoFich_fondosDXF1 As String
    Public ultimoFich_fondosDXF2 As String
    Public ultimoFich_eje As String
    Public ultimoFich_cajonfondeado As String

    ''' <summary>
    ''' Orientation mode and fixed value. The margin is Single and is held at 1 or more by
    ''' LeerConfiguracion.
    ''' </summary>
    Public orientacion_opcion As Integer
    Public orientacion_valorfijo As Double
    Public orientacion_margen As Single
    Public color_fondo As Double
    Public color_rejilla As Double
    Public color_GPS1 As Double
    Public color_GPS2 As Double
    Public color_GPS3 As Double
    Public color_Eje As Double
    Public grid_modo As String
    ''' <summary>
    ''' Integer fields assigned from INI text by implicit conversion.
    ''' </summary>
    Public grid_lineasfijas As Integer
    Public grid_lineasintervalo As Integer
    Public fondo_visibilidad1 As Integer
    Public fondo_vertexto1 As String
    Public fondo_modocolor1 As String
    Public color_trazofijo1 As Double
    Public fondo_visibilidad2 As Integer
    Public fondo_vertexto2 As String
    Public fondo_modocolor2 As String
    Public color_trazofijo2 As Double

    ''' <summary>
    ''' Format name passed to cargar_eje; the default is "MDT".
    ''' </summary>
    Public eje_formato As String
    Public eje_verPKsingular As String
    Public eje_fuentePKsingular As String
    Public eje_sizePKsingular As Integer
    Public eje_verPKmaestro As String
    Public eje_fuentePKmaestro As String
    Public eje_sizePKmaestro As Integer
    Public eje_intervaloPKmaestro As Integer
    Public eje_verPKnormal As String
    Public eje_intervaloPKnormal As Integer
    Public color_PKeje As Double

    ''' <summary>
    ''' Names of the files being loaded in CargarConfiguracion. They are copied from the last-file
    ''' fields and are not stored in the INI.
    ''' </summary>
    Public nomDXF_1 As String
    Public nomDXF_2 As String
    Public nomEje As String
    Public nomCajonFondeado As String

    ''' <summary>
    ''' Positions in the country, projection and datum lists that CargarGeodesia rebuilds.
    ''' geo_Geoide chooses between the values 0, 1 and 2.
    ''' </summary>
    Public geo_Pais As Integer
    Public geo_Proyeccion As Integer
    Public geo_Datum As Integer
    Public geo_Geoide As Integer
    Public geo_checkConstante As Integer
    Public geo_Constante As Double
    Public geo_txtPais As String
    Public geo_txtProyeccion As String
    Public geo_txtDatum As String

    Public ruta_ficherosLOG As String
    Public ultimoFich_LOG As String
    ''' <summary>
    ''' nomfichLOG and grabar are not persisted here. The constructor starts grabar as False.
    ''' </summary>
    Public nomfichLOG As String
    Public grabar As Boolean

    ''' <summary>
    ''' Starts as True in the constructor and is not persisted.
    ''' </summary>
    Public tablelayout1activado As Boolean

    ''' <summary>
    ''' Starts as False in the constructor. Only the simulation file path is saved.
    ''' </summary>
    Public Simulacion_Activada As Boolean
    Public Simulacion_Fichero As String

    ''' <summary>
    ''' Reference values read from and written to the "Referencias" section.
    ''' </summary>
    Public referen_CotaFondo As Double
    Public referen_VerticeReferencia As Integer
    Public referen_PKdestino As Double
    Public referen_SentidoPK As Integer
    Public referen_ToleranciaFondo As Double
    Public referen_ToleranciaPK As Double

#End Region

    'carga las variables cuando se inicia el programa 
    Sub New()
        ' The constructor only sets runtime state and paths. Settings stay empty until
        ' LeerConfiguracion is called.
        grabar = False
        tablelayout1activado = True
        direccionbase = Application.StartupPath
        ' The INI file name is fixed and placed directly under the startup folder.
        archivoini = direccionbase & "\CaseCFG.ini"

        Simulacion_Activada = False
    End Sub

    'carga la configuracion 
    Sub CargarConfiguracion()

        Dim iFinArray As Integer
        Dim Err_p_Hyst As String
        Dim strPrompt As String
        Dim resultadoBuscar As Integer
        Dim Titulo1Error As String
        Dim Titulo1Aviso As String
        Dim msgAviso As String

        ' A shared string buffer of indices 0 to 2000, passed to cargar_fondoDXF_matcapas for both
        ' DXF loads together with iFinArray.
        Dim adim(2000) As String

        Dim c1 As New cMoviles
        Dim eq1 As New cEquipo
        Dim eq2 As New cEquipo
        Dim eq3 As New cEquipo


        ' Set by any file that is named but missing, so one warning covers every failure,
        ' whichever file caused it.
        Dim Hay_Error_Fichero = False


        ' All four checkboxes start disabled and are enabled again only for files that actually
        ' load.
        Form1.tlp5checkFondo1.Enabled = False
        Form1.tlp5checkFondo2.Enabled = False
        Form1.tlp5checkEje.Enabled = False
        Form1.tlp5checkCajonFondeado.Enabled = False


        ' Each background starts marked as not loaded, with an empty list and zero bounds, so a
        ' file that is missing or not named leaves nothing from an earlier load.
        oProyecto.nomDXF_1 = ultimoFich_fondosDXF1
        fondo1cargado = False
        alist1.Clear()

        oProyecto.nomDXF_2 = ultimoFich_fondosDXF2
        fondo2cargado = False
        alist2.Clear()

        xminDXF1 = 0
        yminDXF1 = 0
        xmaxDXF1 = 0
        ymaxDXF1 = 0

        xminDXF2 = 0
        yminDXF2 = 0
        xmaxDXF2 = 0
        ymaxDXF2 = 0

        ' An empty name means no file was chosen and is not an error. Only a name whose file is
        ' missing sets the error flag.
        If oProyecto.nomDXF_1 <> "" Then
            If Not System.IO.File.Exists(oProyecto.nomDXF_1) Then
                Hay_Error_Fichero = True
            Else
                alist1.Clear()
                ' The order matters: geometry is read into alist1 first, then rut_obtener_colorVB
                ' works on that list, then the bounds are computed from the same list.
                Call cargar_fondoDXF_matcapas(oProyecto.nomDXF_1, alist1, iFinArray, adim)
                Call rut_obtener_colorVB(alist1)
                Call hallar_minmaxDXF(alist1, xminDXF1, yminDXF1, xmaxDXF1, ymaxDXF1)

                fondo1cargado = True
                Form1.tlp5checkFondo1.Enabled = True

                ' The last-file name is saved again only after a successful load.
                oProyecto.ultimoFich_fondosDXF1 = oProyecto.nomDXF_1 'actualiza nombre del nuevo fichero cargado
            End If
        End If
        ' Same steps for the second background, using alist2 and its own bounds.
        If oProyecto.nomDXF_2 <> "" Then
            If Not System.IO.File.Exists(oProyecto.nomDXF_2) Then
                Hay_Error_Fichero = True
            Else
                alist2.Clear()
                Call cargar_fondoDXF_matcapas(oProyecto.nomDXF_2, alist2, iFinArray, adim)
                Call rut_obtener_colorVB(alist2)
                Call hallar_minmaxDXF(alist2, xminDXF2, yminDXF2, xmaxDXF2, ymaxDXF2)

                fondo2cargado = True
                Form1.tlp5checkFondo2.Enabled = True

                oProyecto.ultimoFich_fondosDXF2 = oProyecto.nomDXF_2 'actualiza nombre del nuevo fichero cargado
            End If
        End If


        ' The axis follows the same pattern: reset the flag, list and bounds, then load only if
        ' the file exists.
        oProyecto.nomEje = ultimoFich_eje
        ejecargado = False
        alisteje.Clear()

        xminEje = 0
        yminEje = 0
        xmaxEje = 0
        ymaxEje = 0

        If oProyecto.nomEje <> "" Then
            If Not System.IO.File.Exists(oProyecto.nomEje) Then
                Hay_Error_Fichero = True
            Else
                alisteje.Clear()
                ' The parser is selected by eje_formato, so that setting must be read before this
                ' call.
                Call cargar_eje(oProyecto.nomEje, oProyecto.eje_formato, alisteje)
                Call hallar_minmaxEje(alisteje, xminEje, yminEje, xmaxEje, ymaxEje)

                ejecargado = True
                Form1.tlp5checkEje.Enabled = True

                oProyecto.ultimoFich_eje = oProyecto.nomEje 'actualiza nombre del nuevo fichero cargado
            End If
        End If


        oProyecto.nomCajonFondeado = ultimoFich_cajonfondeado
        cajonfondeadocargado = False

        ' The array is re-created with indices 0 to 8 by 0 to 2 even when no file is named, so
        ' earlier vertices are discarded.
        ReDim oCajon.mat_Vfonde(8, 2)

        If oProyecto.nomCajonFondeado <> "" Then
            If Not System.IO.File.Exists(oProyecto.nomCajonFondeado) Then
                Hay_Error_Fichero = True
            Else
                ReDim oCajon.mat_Vfonde(8, 2)
                ' cargar_cajonfondeado fills oCajon.mat_Vfonde from the file.
                oCajon.cargar_cajonfondeado(oProyecto.nomCajonFondeado, oCajon.mat_Vfonde)
                cajonfondeadocargado = True
                Form1.tlp5checkCajonFondeado.Enabled = True

                oProyecto.ultimoFich_cajonfondeado = oProyecto.nomCajonFondeado    'actualiza nombre del nuevo fichero cargado
            End If
        End If

        ' The texts come from leeretiqueta under "cfgArchivos", so the warning follows the
        ' language files. They are read even when no warning is shown.
        Titulo1Error = leeretiqueta("cfgArchivos", "frase0")
        msgAviso = leeretiqueta("cfgArchivos", "frase17")
        strPrompt = leeretiqueta("cfgArchivos", "frase18")

        If Hay_Error_Fichero Then

            ' The warning is the notice phrase followed by the prompt phrase on a new line. "A" is
            ' passed as the kind of message to mensaje.
            Err_p_Hyst = msgAviso & vbCrLf & strPrompt
            Titulo1Aviso = "A"
            Call mensaje(Err_p_Hyst, Titulo1Aviso, Titulo1Error, resultadoBuscar)
        End If

        ' Geodesy is loaded last, whether or not the file loads succeeded.
        Call CargarGeodesia()

    End Sub

    'carga la geodesia elegida (pais, proyeccion, datum, geoide) para los siguientes calculos
    Sub CargarGeodesia()

        Dim iii As Integer
        Dim iFinPaises As Integer
        Dim fich_elipsoides As String
        Dim Pais1 As String
        Dim Proyeccion1 As String
        Dim Datum1 As String
        Dim Datum2 As String
        Dim Valor As Double
        Dim hemi1 As String

        'fichero elipsoides
        fich_elipsoides = ""
        ' The country list is rebuilt first, because geo_Pais is used below as a position in
        ' mat_listaPaises.
        Call actualizar_ListaPaises(mat_listaPaises, iFinPaises) 'refresca el array mat_listaPaises
        'actualiza el valor de Latitud_Positiva y Longitud_positiva 
        Pais1 = ""
        ' The first row of mattabla whose column 1 matches the selected country supplies columns
        ' 13 and 14. If no row matches, LatitudPositiva and LongitudPositiva keep their previous
        ' values.
        For iii = 1 To totmattabla

            Pais1 = Trim(mattabla(iii, 1))
            If Pais1 = Trim(mat_listaPaises(geo_Pais)) Then
                LatitudPositiva = Trim(mattabla(iii, 13))
                LongitudPositiva = Trim(mattabla(iii, 14))
                Exit For
            End If
        Next iii

        ' Each list is rebuilt for the choice made before it: projections for the country, then
        ' datums for the country and projection. Each stored index then picks a name from the
        ' fresh list.
        Pais1 = Trim(mat_listaPaises(geo_Pais))
        Call actualizar_ListaProyecciones(mat_listaProyecciones, Pais1, geo_Pais)
        Proyeccion1 = Trim(mat_listaProyecciones(geo_Proyeccion))
        Call actualizar_ListaDatums(mat_listaDatums, Pais1, Proyeccion1, geo_Pais)
        Datum1 = Trim(mat_listaDatums(geo_Datum))
        ' Values 0, 1 and 2 select the geoid. Any other value leaves TipoGeoide as it was.
        If geo_Geoide = 0 Then
            TipoGeoide = "ninguno"
        End If
        If geo_Geoide = 1 Then
            TipoGeoide = "EGM96"
        End If
        If geo_Geoide = 2 Then
            TipoGeoide = "EGM08"
        End If


        ' This and the two calls after it receive the country, projection and datum names found
        ' above. rut_buscardatos_proyectada fills the projection parameters through its arguments.
        Call rut_halla_Metodo(Pais1, Proyeccion1, Datum1)

        'busca los datos de la proyeccion en el array , si encuentra la proyeccion en proyectadas 
        Call rut_buscardatos_proyectada(Pais1, Datum1, tipoproyectadas, latcentragrad, latcentramin, latcentraseg, loncentragrad, loncentramin, loncentraseg, falsonorte, falsoeste, factorescala, paralelo1grad, paralelo1min, paralelo1seg, paralelo2grad, paralelo2min, paralelo2seg)
        ' actualizar_valor_elipsoide returns an ellipsoid name in fich_elipsoides, which is then
        ' looked up in column 1 of mattablaelipsoides.
        Call actualizar_valor_elipsoide(Pais1, Proyeccion1, Datum1, fich_elipsoides)
        For iii = 1 To totmattablaelipsoides
            If mattablaelipsoides(iii, 1) = fich_elipsoides Then
                ' Columns 2 and 3 of the first matching row are converted with Val. If nothing
                ' matches, facElipALocal and facElipBLocal keep their previous values.
                facElipALocal = Val(mattablaelipsoides(iii, 2))
                facElipBLocal = Val(mattablaelipsoides(iii, 3))
                Exit For
            End If
        Next iii
        'actualiza los valores de Orientacionew y Orientacionns 
        For iii = 1 To totmattabla
            Pais1 = Trim(mattabla(iii, 1))
            Datum2 = Trim(mattabla(iii, 5)) & "/" & Trim(mattabla(iii, 18))
            If Pais1 = Trim(geo_txtPais) And Datum2 = Trim(geo_txtDatum) Then
                ' In column 9, "E" maps to E, and both "O" and "W" map to W. Any other value
                ' leaves OrientaEW unchanged.
                If Trim(mattabla(iii, 9)) = "E" Then
                    OrientaEW = "E"
                End If
                If Trim(mattabla(iii, 9)) = "O" Or Trim(mattabla(iii, 9)) = "W" Then
                    OrientaEW = "W"
                End If
                hemi1 = Trim(mattabla(iii, 2))
                ' Only the first letter of column 2 counts. A value starting with S gives S, and
                ' an empty value or one starting with N gives N.
                If hemi1 <> "" Then hemi1 = Mid(hemi1, 1, 1)
                If hemi1 = "N" Or hemi1 = "" Then
                    OrientaNS = "N"
                End If
                If hemi1 = "S" Then
                    OrientaNS = "S"
                End If
                Exit For
            End If
        Next iii


        ' The country name is taken again from the list, because Pais1 was reused as a loop
        ' variable above.
        Pais1 = Trim(mat_listaPaises(geo_Pais))
        Call busca_LongitudCentral(Pais1, Proyeccion1, Datum1, Valor)
        ' Uses the usual 6-degree zone numbering from the central longitude. For example, Valor =
        ' -3 gives Fix(177 / 6) + 1 = 29 + 1 = 30, and Valor = 3 gives Fix(183 / 6) + 1 = 31.
        usocen = Fix((180 + Valor) / 6) + 1
        Huso1 = usocen
        For iii = 1 To totmattabla
            Pais1 = Trim(mattabla(iii, 1))
            Datum2 = Trim(mattabla(iii, 5)) & "/" & Trim(mattabla(iii, 18))
            ' Uses the same text-based match as the orientation loop to find the hemisphere row.
            If Pais1 = Trim(geo_txtPais) And Datum2 = Trim(geo_txtDatum) Then
                hemi1 = Trim(mattabla(iii, 2))
                If hemi1 <> "" Then
                    ' Hemi11 takes the first character of column 2 as it is, without the N/S check
                    ' used for OrientaNS, and becomes "N" when the column is blank.
                    Hemi11 = Mid(mattabla(iii, 2), 1, 1)
                Else
                    Hemi11 = "N"
                End If
                Exit For
            End If
        Next iii

    End Sub

End Class
