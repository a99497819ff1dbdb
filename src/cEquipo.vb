''' <summary>
''' Keeps one positioning receiver's connection, over a TCP socket or a serial port, and the latest
''' values read from its NMEA sentences. Text from either transport, or passed to
''' Cargar_NMEA_Buffer, goes to the shared oBuffer parser. CopiarDatos is polled to copy the GGA,
''' VTG, GST, HDT and VGK fields out of that buffer, marking each group stale after 5 seconds.
''' Conectar needs IP and Puerto, or ComPort and Baudrate, set beforehand. Desconectar and both
''' ConexionTerminada handlers set EstadoConnexion to "Desconectado", Estado to -1 and clear the
''' position, track and precision flags.
''' </summary>
Public Class cEquipo



    ''' <summary>
    ''' The handlers below attach to these objects through Handles, and both transports feed the
    ''' same oBuffer, so only one parser state exists per instance.
    ''' </summary>
    Private WithEvents socketCliente As New ClaseClienteSocket
    Private WithEvents puertoSerie As New cSerialcommunication
    Private WithEvents oBuffer As New ClaseBufferDevice

    Event Datos_NMEA_Recibidos(ByVal datos As String)



    ''' <summary>
    ''' Read only when TipoComunicacion is 0; Conectar converts Puerto with CInt, so non-numeric
    ''' text ends in the Catch and Conectar returns False.
    ''' </summary>
    Public IP As String
    Public Puerto As String

    ''' <summary>
    ''' 0 selects the socket in Conectar and Desconectar; any other value selects the serial port.
    ''' </summary>
    Private m_TipoComunicacion As Integer
    Private m_ComPort As String
    Private m_Baudrate As String

    Public nombreSensor As String
    Public tipoSensor As String
    ''' <summary>
    ''' Takes the values "Desconectado", "Conectando..." and "Conectado" as set in Conectar,
    ''' Desconectar and the termination handlers.
    ''' </summary>
    Public EstadoConnexion As String = "Desconectado"

    ''' <summary>
    ''' Set by CopiarDatos to True only while the matching sentence's buffer timestamp is at most 5
    ''' seconds old.
    ''' </summary>
    Public Posicion_Data As Boolean
    Public Rumbo_Data As Boolean
    Public Precision_Data As Boolean
    Public Heading_Data As Boolean
    Public VectorComponent_Data As Boolean

    Public TimeStamp_Current As Double
    ''' <summary>
    ''' Each holds the buffer timestamp last copied; a sentence is taken as new only when the
    ''' buffer's stamp is greater, so the starting 0 lets the first nonzero stamp through.
    ''' </summary>
    Public TimeStamp_GGA As Double = 0.0#
    Public TimeStamp_VTG As Double = 0.0#
    Public TimeStamp_GST As Double = 0.0#
    Public TimeStamp_HDT As Double = 0.0#
    Public TimeStamp_VGK As Double = 0.0#


    Public GGA_NMEA As String = ""
    Public Latitud_Str As String = ""
    Public Longitud_Str As String = ""
    Public CotaElipsoidal_Str As String = ""
    Public CotaMSL_Str As String = ""
    Public OndGeoide_Str As String = ""
    Public EW_Str As String = ""
    Public NS_Str As String = ""

    Public VTG_NMEA As String = ""
    Public GST_NMEA As String = ""
    Public HDT_NMEA As String = ""
    Public VGK_NMEA As String = ""

    Public GEO_Latitud As Double = 0.0#
    Public GEO_Longitud As Double = 0.0#
    Public GEO_CotaElipsoidal As Double = 0.0#

    Public UTM_Este As Double = 0.0#
    Public UTM_Norte As Double = 0.0#
    Public UTM_CotaElipsoidal As Double = 0.0#
    Public UTM_CotaOrtometrica As Double = 0.0#

    Public Satelites As Integer = 0
    ''' <summary>
    ''' -1 means disconnected or stale GGA; otherwise the GGA quality value, where 0 makes
    ''' CopiarDatos zero the GGA-derived fields and any VTG, GST, HDT or VGK values it copies in the
    ''' same call.
    ''' </summary>
    Public Estado As Integer = -1
    Public HDOP As Double = 0.0#
    Public EdadCorrec As Double = 0.0#
    Public Velocidad_Nudos As Double = 0.0#
    Public Velocidad_KmH As Double = 0.0#
    Public Rumbo_NorteM As Double = 0.0#
    Public Rumbo_NorteV As Double = 0.0#

    Public Error_Latitud As Double = 0.0#
    Public Error_Longitud As Double = 0.0#
    Public Error_Cota As Double = 0.0#
    Public Error_Hz As Double

    Public Heading As Double = 0.0#

    Public eastVectorComponent As Double = 0.0#
    Public northVectorComponent As Double = 0.0#
    Public upVectorComponent As Double = 0.0#
    Public gpsStatustVectorComponent As Double = 0.0#
    Public numSatVectorComponent As Integer = 0
    Public dopVectorComponent As Double = 0.0#


    Public Property ComPort() As String
        Get
            Return Me.m_ComPort
        End Get
        Set(ByVal value As String)
            Me.m_ComPort = value
        End Set
    End Property

    Public Property Baudrate() As String
        Get
            Return Me.m_Baudrate
        End Get
        Set(ByVal value As String)
            Me.m_Baudrate = value
        End Set
    End Property

    Property TipoComunicacion() As Integer
        Get
            Return m_TipoComunicacion
        End Get
        Set(ByVal value As Integer)
            m_TipoComunicacion = value
        End Set
    End Property

    ''' <summary>
    ''' Clears every flag first, so if the buffer has never held a GGA stamp the method returns with
    ''' all flags False and all values left as they were.
    ''' </summary>
    Public Sub CopiarDatos()
        Posicion_Data = False
        Rumbo_Data = False
        Precision_Data = False
        Heading_Data = False
        VectorComponent_Data = False

        If oBuffer.Time_Stamp_GGA <> 0 Then
            ' Seconds since 1970 in UTC; the buffer's stamps must use the same scale for the
            ' 5-second age tests to hold.
            TimeStamp_Current = GetUnixTimestamp(DateTime.UtcNow)

            Dim nuevoGGA As Boolean

            '!!!!!!!!!!!
            'GGA Info NMEA
            '!!!!!!!!!!!
            If TimeStamp_Current - oBuffer.Time_Stamp_GGA > 5 Then
                Posicion_Data = False
                Estado = -1

            Else
                Posicion_Data = True
                ' A fresh but unchanged stamp leaves the values copied on an earlier call in
                ' place.
                If oBuffer.Time_Stamp_GGA > TimeStamp_GGA Then
                    nuevoGGA = True
                    GGA_NMEA = oBuffer.GGA_Str
                    TimeStamp_GGA = oBuffer.Time_Stamp_GGA
                    ' Val of empty or non-numeric quality text is 0, which is handled as no fix
                    ' below.
                    Estado = CInt(Val(oBuffer.calidad_GGA))
                    ' With no fix, the strings, coordinates, satellite count, HDOP and correction
                    ' age are zeroed so no earlier position is kept.
                    If Estado = 0 Then
                        Latitud_Str = ""
                        Longitud_Str = ""
                        CotaElipsoidal_Str = ""
                        CotaMSL_Str = ""
                        OndGeoide_Str = ""
                        EW_Str = ""
                        NS_Str = ""

                        UTM_Este = 0
                        UTM_Norte = 0
                        UTM_CotaElipsoidal = 0
                        UTM_CotaOrtometrica = 0

                        GEO_Latitud = 0
                        GEO_Longitud = 0
                        GEO_CotaElipsoidal = 0

                        Satelites = 0
                        Estado = 0
                        HDOP = 0.0#
                        EdadCorrec = 0.0#


                    Else

                        Latitud_Str = oBuffer.Latitud_GGA
                        Longitud_Str = oBuffer.Longitud_GGA
                        EW_Str = oBuffer.direcLongitud_GGA
                        NS_Str = oBuffer.direcLatitud_GGA
                        ' Must come after the four string fields are set, because CalculaGeoGrados
                        ' reads them, including the hemisphere letters.
                        CalculaGeoGrados()

                        CotaMSL_Str = oBuffer.hORTO_GGA
                        OndGeoide_Str = oBuffer.geoide_GGA
                        ' Ellipsoidal height is orthometric height plus geoid undulation, e.g.
                        ' 100.5 + 50.2 = 150.7.
                        GEO_CotaElipsoidal = Val(CotaMSL_Str) + Val(OndGeoide_Str)
                        ' Str puts a leading space before positive numbers; Trim removes it.
                        CotaElipsoidal_Str = Trim(Str(GEO_CotaElipsoidal))

                        Satelites = CInt(Val(oBuffer.nSatelites_GGA))
                        HDOP = Val(oBuffer.HDOP_GGA)
                        EdadCorrec = Val(oBuffer.Type_GGA)
                    End If
                Else
                    nuevoGGA = False
                End If
            End If

            '!!!!!!!!!!!
            'VTG Info NMEA
            '!!!!!!!!!!!
            Dim nuevoVTG As Boolean

            ' A sentence never received keeps a buffer stamp of 0, whose age is huge, so its flag
            ' stays False.
            If TimeStamp_Current - oBuffer.Time_Stamp_VTG > 5 Then
                Rumbo_Data = False
            Else
                Rumbo_Data = True

                If oBuffer.Time_Stamp_VTG > TimeStamp_VTG Then
                    nuevoVTG = True
                    VTG_NMEA = oBuffer.VTG_Str
                    TimeStamp_VTG = oBuffer.Time_Stamp_VTG

                    ' Estado comes from the GGA step of this same call; if GGA was stale Estado is
                    ' -1, not 0, so VTG values are still copied.
                    If Estado = 0 Then
                        Velocidad_Nudos = 0
                        Velocidad_KmH = 0
                        Rumbo_NorteM = 0
                        Rumbo_NorteV = 0

                    Else
                        Velocidad_Nudos = Val(oBuffer.speed_VTG)
                        Velocidad_KmH = Val(oBuffer.speedOverGround_VTG)
                        Rumbo_NorteM = Val(oBuffer.trackMagnetic_VTG)
                        Rumbo_NorteV = Val(oBuffer.track_VTG)
                    End If
                Else
                    nuevoVTG = False
                End If

            End If

            '!!!!!!!!!!!
            'GST Info NMEA
            '!!!!!!!!!!!
            Dim nuevoGST As Boolean
            If TimeStamp_Current - oBuffer.Time_Stamp_GST > 5 Then
                Precision_Data = False
            Else
                Precision_Data = True
                If oBuffer.Time_Stamp_GST > TimeStamp_GST Then
                    nuevoGST = True
                    GST_NMEA = oBuffer.GST_Str
                    TimeStamp_GST = oBuffer.Time_Stamp_GST
                    If Estado = 0 Then
                        Error_Latitud = 0.0#
                        Error_Longitud = 0.0#
                        Error_Cota = 0.0#
                        Error_Hz = 0.0#

                    Else
                        Error_Latitud = Val(oBuffer.Latituderror_GST)
                        Error_Longitud = Val(oBuffer.Longituderror_GST)
                        Error_Cota = Val(oBuffer.Herror_GST)
                        ' Horizontal error is the root of the summed squares of latitude and
                        ' longitude errors, e.g. 0.03 and 0.04 give 0.05.
                        Error_Hz = (Error_Latitud ^ 2 + Error_Longitud ^ 2) ^ 0.5
                    End If
                Else : nuevoGST = False
                End If
            End If
            '!!!!!!!!!!!
            'HDT Info NMEA
            '!!!!!!!!!!!
            Dim nuevohdt As Boolean
            If TimeStamp_Current - oBuffer.Time_Stamp_HDT > 5 Then
                Heading_Data = False
            Else
                Heading_Data = True
                If oBuffer.Time_Stamp_HDT > TimeStamp_HDT Then
                    nuevohdt = True
                    HDT_NMEA = oBuffer.HDT_Str
                    TimeStamp_HDT = oBuffer.Time_Stamp_HDT
                    ' Like the other sentences, heading is forced to 0 only when the current GGA
                    ' quality is 0.
                    If Estado = 0 Then
                        Heading = 0

                    Else
                        Heading = Val(oBuffer.Heading_HDT)
                    End If
                Else : nuevohdt = False
                End If
            End If
            '!!!!!!!!!!!
            'VGK Info NMEA
            '!!!!!!!!!!!
            Dim nuevoVGK As Boolean
            If TimeStamp_Current - oBuffer.Time_Stamp_VGK > 5 Then
                VectorComponent_Data = False
            Else
                VectorComponent_Data = True
                If oBuffer.Time_Stamp_VGK > TimeStamp_VGK Then
                    nuevoVGK = True
                    VGK_NMEA = oBuffer.VGK_Str
                    TimeStamp_VGK = oBuffer.Time_Stamp_VGK

                    If Estado = 0 Then


                        eastVectorComponent = 0
                        northVectorComponent = 0
                        upVectorComponent = 0
                        gpsStatustVectorComponent = 0
                        numSatVectorComponent = 0
                        dopVectorComponent = 0

                    Else
                        ' A new VGK sentence also reloads Heading from the buffer's HDT field,
                        ' even if HDT itself was stale.
                        Heading = Val(oBuffer.Heading_HDT)
                        eastVectorComponent = Val(oBuffer.east_VGK)
                        northVectorComponent = Val(oBuffer.North_VGK)
                        upVectorComponent = Val(oBuffer.Up_VGK)
                        gpsStatustVectorComponent = Val(oBuffer.GPS_Status_VGK)
                        numSatVectorComponent = CInt(Val(oBuffer.NuMSat_VGK))
                        dopVectorComponent = Val(oBuffer.dop_VGK)

                    End If
                Else : nuevoVGK = False
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Converts NMEA ddmm.mmmm and dddmm.mmmm text to signed decimal degrees: everything up to two
    ''' characters before the dot is degrees, the rest is minutes divided by 60.
    ''' </summary>
    Private Sub CalculaGeoGrados()
        Dim indiceTmp As Integer

        'Lat
        indiceTmp = InStr(1, Latitud_Str, ".", CompareMethod.Text)
        ' Example: "4023.5000" has its dot at 5, so degrees are "40" and minutes "23.5000", giving
        ' 40 + 23.5/60 = 40.391667. Text with no dot makes InStr return 0 and Mid get a negative
        ' length, which raises an exception out of CopiarDatos.
        GEO_Latitud = (Val(Mid(Latitud_Str, 1, indiceTmp - 3))) + _
              ((Val(Mid(Latitud_Str, indiceTmp - 2, Len(Latitud_Str)))) / (60))


        'Long
        indiceTmp = InStr(1, Longitud_Str, ".", CompareMethod.Text)
        ' Example: "00342.1200" has its dot at 6, giving 3 + 42.12/60 = 3.702.
        GEO_Longitud = (Val(Mid(Longitud_Str, 1, indiceTmp - 3))) + _
              ((Val(Mid(Longitud_Str, indiceTmp - 2, Len(Longitud_Str)))) / (60))

        ' Only "W" and "S" flip the sign; any other letter, or an empty one, leaves the value
        ' positive.
        If EW_Str = "W" Then
            GEO_Longitud = -GEO_Longitud
        End If

        If NS_Str = "S" Then
            GEO_Latitud = -GEO_Latitud
        End If

    End Sub

    Private Function GetUnixTimestamp(ByVal currDate As DateTime) As Double
        ' The epoch here has an unspecified Kind, so the difference is true UTC seconds only
        ' because the caller passes DateTime.UtcNow; fractional seconds are kept.
        Return (currDate - New DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds
    End Function

    ''' <summary>
    ''' Returns True only when the chosen transport reports it opened; any exception, such as CInt
    ''' failing on Puerto, sets "Desconectado" and returns False.
    ''' </summary>
    Public Function Conectar() As Boolean

        Try
            If m_TipoComunicacion = 0 Then
                '' Connexion Via IP
                socketCliente.IP = IP
                socketCliente.Puerto = CInt(Puerto)
                EstadoConnexion = "Conectando..."
                If socketCliente.Conectar = True Then
                    EstadoConnexion = "Conectado"
                    Return True
                Else
                    EstadoConnexion = "Desconectado"
                    Return False
                End If
            Else
                puertoSerie.PortName = m_ComPort
                puertoSerie.BaudRate = m_Baudrate
                ' EstadoConnexion reads "Conectando..." only while OpenPort runs on this thread.
                EstadoConnexion = "Conectando..."
                If puertoSerie.OpenPort = True Then
                    EstadoConnexion = "Conectado"
                    Return True
                Else
                    EstadoConnexion = "Desconectado"
                    Return False
                End If
            End If
        Catch ex As Exception
            EstadoConnexion = "Desconectado"
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True on every path, including when closing throws; Heading_Data and
    ''' VectorComponent_Data are not cleared here, but the next CopiarDatos call clears them first.
    ''' </summary>
    Public Function Desconectar() As Boolean

        Try
            Posicion_Data = False
            Rumbo_Data = False
            Precision_Data = False

            If m_TipoComunicacion = 0 Then
                socketCliente.Desconectar()

                Desconectar = True
                EstadoConnexion = "Desconectado"
                Estado = -1
            Else
                puertoSerie.ClosePort()

                Desconectar = True
                EstadoConnexion = "Desconectado"
                Estado = -1
            End If

        Catch ex As Exception
            Desconectar = True
            EstadoConnexion = "Desconectado"
            Estado = -1
        End Try
    End Function

    ''' <summary>
    ''' Lets a caller feed NMEA text without a transport; it goes through the same parser as the
    ''' receive handlers, and the two output arguments are discarded.
    ''' </summary>
    Public Sub Cargar_NMEA_Buffer(ByVal datos As String)
        Dim nada As Boolean
        Dim texto As String = ""

        oBuffer.descomponer_enseñar_Datos(datos, nada, texto)
    End Sub

    Private Sub puertoSerie_DatosRecibidos(ByVal datos As String) Handles puertoSerie.DatosRecibidos
        Dim nada As Boolean
        Dim texto As String = ""

        oBuffer.descomponer_enseñar_Datos(datos, nada, texto)
    End Sub

    Private Sub socketCliente_DatosRecibidos(ByVal datos As String) Handles socketCliente.DatosRecibidos
        Dim nada As Boolean
        Dim texto As String = ""

        oBuffer.descomponer_enseñar_Datos(datos, nada, texto)
    End Sub

    ''' <summary>
    ''' Applies the same state reset as Desconectar when the socket reports the link ended, without
    ''' calling the transport's close.
    ''' </summary>
    Private Sub socketCliente_ConexionTerminada() Handles socketCliente.ConexionTerminada
        EstadoConnexion = "Desconectado"
        Estado = -1
        Posicion_Data = False
        Rumbo_Data = False
        Precision_Data = False
    End Sub

    ''' <summary>
    ''' Serial counterpart of the socket handler above, with an identical reset.
    ''' </summary>
    Private Sub puertoSerie_ConexionTerminada() Handles puertoSerie.ConexionTerminada
        EstadoConnexion = "Desconectado"
        Estado = -1
        Posicion_Data = False
        Rumbo_Data = False
        Precision_Data = False
    End Sub

End Class
