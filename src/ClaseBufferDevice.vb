''' <summary>
''' Keeps the latest checksum-verified GGA, VTG, GST, HDT and $PTNL VGK sentences from a device,
''' both as raw text and split into one string property per comma field. descomponer_enseñar_Datos
''' does the parsing: it checks the XOR checksum, splits the text before '*' on commas into a
''' 1-based slot array, and copies the slots into the property group picked by the first six
''' characters of the sentence. Each accepted sentence also sets its type's timestamp from the
''' system clock through GetUnixTimestamp, and only that method writes the timestamps. Nothing is
''' cleared between calls, so each group keeps its old values until a later sentence of the same
''' type overwrites them. The parsed properties also have public setters that store values without
''' any checking.
''' </summary>
Public Class ClaseBufferDevice


    ''' <summary>
    ''' Buffer de datos 
    ''' </summary>

    '''Indicador datos leido
    Private DatosDisponibles As Boolean
    ' Instante de tiempo en el que llegan los datos calculado en Unix Timestamp
    Private TimeStamp_GGA As Double = 0 'Tiempo
    Private TimeStamp_VTG As Double = 0 'Tiempo
    Private TimeStamp_GST As Double = 0 'Tiempo
    Private TimeStamp_HDT As Double = 0 'Tiempo
    Private TimeStamp_VGK As Double = 0 'Tiempo


    ''' <summary>
    ''' Each raw field holds the whole accepted sentence exactly as it was received, including the
    ''' '*' and the checksum digits. The parser writes it only when the checksum matches; the public
    ''' *_Str setters can also replace it.
    ''' </summary>
    Private RAW_GGA As String
    Private RAW_VTG As String
    Private RAW_GST As String
    Private RAW_HDT As String
    Private RAW_VGK As String

    Public ReadOnly Property Data_Ready() As Boolean
        Get
            Data_Ready = DatosDisponibles
        End Get
    End Property

    ''' <summary>
    ''' The timestamps are seconds since 1970-01-01, with fractions. They keep the initial 0 until
    ''' the first sentence of that type passes the checksum, so 0 means "never received".
    ''' </summary>
    Public ReadOnly Property Time_Stamp_GGA() As Double
        Get
            Time_Stamp_GGA = TimeStamp_GGA
        End Get
    End Property

    Public ReadOnly Property Time_Stamp_VTG() As Double
        Get
            Time_Stamp_VTG = TimeStamp_VTG
        End Get
    End Property

    Public ReadOnly Property Time_Stamp_GST() As Double
        Get
            Time_Stamp_GST = TimeStamp_GST
        End Get
    End Property

    Public ReadOnly Property Time_Stamp_HDT() As Double
        Get
            Time_Stamp_HDT = TimeStamp_HDT
        End Get
    End Property

    Public ReadOnly Property Time_Stamp_VGK() As Double
        Get
            Time_Stamp_VGK = TimeStamp_VGK
        End Get
    End Property

    ''' <summary>
    ''' The setter stores the text as given. It neither parses it nor updates Time_Stamp_GGA, so the
    ''' parsed GGA properties can then disagree with GGA_Str.
    ''' </summary>
    Public Property GGA_Str() As String
        Get
            GGA_Str = RAW_GGA
        End Get
        Set(Value As String)
            RAW_GGA = Value
        End Set
    End Property

    Public Property VTG_Str() As String
        Get
            VTG_Str = RAW_VTG
        End Get
        Set(ByVal value As String)
            RAW_VTG = value
        End Set
    End Property

    Public Property GST_Str() As String
        Get
            GST_Str = RAW_GST
        End Get
        Set(ByVal value As String)
            RAW_GST = value
        End Set
    End Property

    Public Property HDT_Str() As String
        Get
            HDT_Str = RAW_HDT
        End Get
        Set(ByVal value As String)
            RAW_HDT = value
        End Set
    End Property


#Region "DATOS PARSEADOS"
#Region "PARSEADOS GGA"
    ''' <summary>
    ''' Every parsed value stays as the raw text of its comma field, with no numeric conversion. A
    ''' field the sentence did not contain ends up Nothing, because ReDim fills unused slots with
    ''' Nothing.
    ''' </summary>
    Private MessageGGA, UTCGGA, LatitudGGA, direcLatitudGGA As String
    Private LongitudGGA, direcLongitudGGA, calidadGGA, nSatelitesGGA As String
    Private HDOPGGA, hORTOGGA, unidadhORTOGGA, geoideGGA, unidadgeoideGGA As String
    Private TiempoGGA As Double
    Private TypeGGA As String
    Private refEstacionGGA As String
    Private checksumGGA As String
    ''' <summary>
    ''' Holds slot 1, the first field with its leading '$', e.g. "$GNGGA". It keeps the real talker
    ''' prefix even though the parser reports both GGA talkers to the caller as "$GPGGA".
    ''' </summary>
    Public Property Message_GGA() As String
        Get
            Message_GGA = MessageGGA
        End Get
        Set(ByVal value As String)
            MessageGGA = value
        End Set
    End Property
    Public Property UTC_GGA() As String
        Get
            UTC_GGA = UTCGGA
        End Get
        Set(ByVal value As String)
            UTCGGA = value
        End Set
    End Property
    Public Property Latitud_GGA() As String
        Get
            Latitud_GGA = LatitudGGA
        End Get
        Set(ByVal value As String)
            LatitudGGA = value
        End Set
    End Property
    Public Property direcLatitud_GGA() As String
        Get
            direcLatitud_GGA = direcLatitudGGA
        End Get
        Set(ByVal value As String)
            direcLatitudGGA = value
        End Set
    End Property
    Public Property Longitud_GGA() As String
        Get
            Longitud_GGA = LongitudGGA
        End Get
        Set(ByVal value As String)
            LongitudGGA = value
        End Set
    End Property
    Public Property direcLongitud_GGA() As String
        Get
            direcLongitud_GGA = direcLongitudGGA
        End Get
        Set(ByVal value As String)
            direcLongitudGGA = value
        End Set
    End Property
    ''' <summary>
    ''' Fed from slot 7, the field after the longitude hemisphere letter.
    ''' </summary>
    Public Property calidad_GGA() As String
        Get
            calidad_GGA = calidadGGA
        End Get
        Set(ByVal value As String)
            calidadGGA = value
        End Set
    End Property
    '- nºsatelites
    Public Property nSatelites_GGA() As String
        Get
            nSatelites_GGA = nSatelitesGGA
        End Get
        Set(ByVal value As String)
            nSatelitesGGA = value
        End Set
    End Property
    '- HDOP (Dilución horizontal de precisión)
    Public Property HDOP_GGA() As String
        Get
            HDOP_GGA = HDOPGGA
        End Get
        Set(ByVal value As String)
            HDOPGGA = value
        End Set
    End Property
    '- altitude: altura de la estación por encima del nivel del mar
    Public Property hORTO_GGA() As String
        Get
            hORTO_GGA = hORTOGGA
        End Get
        Set(ByVal value As String)
            hORTOGGA = value
        End Set
    End Property

    Public Property unidadhORTO_GGA() As String
        Get
            unidadhORTO_GGA = unidadhORTOGGA
        End Get
        Set(ByVal value As String)
            unidadhORTOGGA = value
        End Set
    End Property
    '- Altura geoide: Diferencial entre el nivel del mar y el elipsoide de revolución WGS84
    Public Property geoide_GGA() As String
        Get
            geoide_GGA = geoideGGA
        End Get
        Set(ByVal value As String)
            geoideGGA = value
        End Set
    End Property
    Public Property unidadgeoide_GGA() As String
        Get
            unidadgeoide_GGA = unidadgeoideGGA
        End Get
        Set(ByVal value As String)
            unidadgeoideGGA = value
        End Set
    End Property
    '- Tipo GGA 
    Public Property Type_GGA() As String
        Get
            Type_GGA = TypeGGA

        End Get
        Set(ByVal value As String)
            TypeGGA = value
        End Set
    End Property
    '- Estación de referencia
    Public Property refEstacion_GGA() As String
        Get
            refEstacion_GGA = refEstacionGGA
        End Get
        Set(ByVal value As String)
            refEstacionGGA = value
        End Set
    End Property
    ' *Checksum
    Public Property checksum_GGA() As String
        Get
            checksum_GGA = checksumGGA
        End Get
        Set(ByVal value As String)
            checksumGGA = value
        End Set
    End Property
#End Region
#Region "PARSEADOS GST"
    ''' <summary>
    ''' GST fields are filled from slots 2 to 9 in declaration order, and slot 10 carries the '*'
    ''' checksum text.
    ''' </summary>
    Private MessageGST, UTCGST, rmsGST, errorElipSemiMayorGST As String
    Private errorElipSemiMenorGST, errorElipOrientaGST, LatituderrorGST, LongituderrorGST, HerrorGST As String
    Private checksumGST As String
    ''' <summary>
    ''' Holds "$GPGST" or "$GNGST". The two talkers share this group, so the last one to arrive
    ''' wins.
    ''' </summary>
    Public Property Message_GST() As String
        Get
            Message_GST = MessageGST
        End Get
        Set(ByVal value As String)
            MessageGST = value
        End Set
    End Property
    Public Property UTC_GST() As String
        Get
            UTC_GST = UTCGST
        End Get
        Set(ByVal value As String)
            UTCGST = value
        End Set
    End Property
    '- RMS que representa a toda la solución
    Public Property rms_GST() As String
        Get
            rms_GST = rmsGST
        End Get
        Set(ByVal value As String)
            rmsGST = value
        End Set
    End Property
    '- Error semimayor de elipse (m)
    Public Property errorElipSemiMayor_GST() As String
        Get
            errorElipSemiMayor_GST = errorElipSemiMayorGST
        End Get
        Set(ByVal value As String)
            errorElipSemiMayorGST = value
        End Set
    End Property
    '- Error semimenor de elipse (m)
    Public Property errorElipSemiMenor_GST() As String
        Get
            errorElipSemiMenor_GST = errorElipSemiMenorGST
        End Get
        Set(ByVal value As String)
            errorElipSemiMenorGST = value
        End Set
    End Property
    '- Orientación de la elipse
    Public Property errorElipOrienta_GST() As String
        Get
            errorElipOrienta_GST = errorElipOrientaGST
        End Get
        Set(ByVal value As String)
            errorElipOrientaGST = value
        End Set
    End Property
    '- Error de Latitud (m)
    Public Property Latituderror_GST() As String
        Get
            Latituderror_GST = LatituderrorGST
        End Get
        Set(ByVal value As String)
            LatituderrorGST = value
        End Set
    End Property
    '- Error de Longitud (m)
    Public Property Longituderror_GST() As String
        Get
            Longituderror_GST = LongituderrorGST
        End Get
        Set(ByVal value As String)
            LongituderrorGST = value
        End Set
    End Property
    '- Error de altura (m)
    Public Property Herror_GST() As String
        Get
            Herror_GST = HerrorGST
        End Get
        Set(ByVal value As String)
            HerrorGST = value
        End Set
    End Property

    Public Property checksum_GST() As String
        Get
            checksum_GST = checksumGST
        End Get
        Set(ByVal value As String)
            checksumGST = value
        End Set
    End Property
#End Region
#Region "PARSEADOS VTG"
    ''' <summary>
    ''' In a standard VTG sentence each value is followed by its unit or reference letter. The T-,
    ''' M-, N- and K-prefixed properties therefore take the slot right after the value they qualify.
    ''' </summary>
    Private MessageVTG, trackVTG, TtrackVTG, trackMagneticVTG, MtrackMagneticVTG As String
    Private speedVTG, NspeedVTG, speedOverGroundVTG, KspeedVTG, modeVTG As String
    Private checksumVTG As String
    ''' <summary>
    ''' Holds "$GPVTG" or "$GNVTG", whichever arrived last.
    ''' </summary>
    Public Property Message_VTG() As String
        Get
            Message_VTG = MessageVTG
        End Get
        Set(ByVal value As String)
            MessageVTG = value
        End Set
    End Property
    '- Track made good
    Public Property track_VTG() As String
        Get
            track_VTG = trackVTG
        End Get
        Set(ByVal value As String)
            trackVTG = value
        End Set
    End Property
    Public Property Ttrack_VTG() As String
        Get
            Ttrack_VTG = TtrackVTG
        End Get
        Set(ByVal value As String)
            TtrackVTG = value
        End Set
    End Property
    '- Track made good
    Public Property trackMagnetic_VTG() As String
        Get
            trackMagnetic_VTG = trackMagneticVTG
        End Get
        Set(ByVal value As String)
            trackMagneticVTG = value
        End Set
    End Property
    Public Property MtrackMagnetic_VTG() As String
        Get
            MtrackMagnetic_VTG = MtrackMagneticVTG
        End Get
        Set(ByVal value As String)
            MtrackMagneticVTG = value
        End Set
    End Property
    '- Speed
    Public Property speed_VTG() As String
        Get
            speed_VTG = speedVTG
        End Get
        Set(ByVal value As String)
            speedVTG = value
        End Set
    End Property
    Public Property Nspeed_VTG() As String
        Get
            Nspeed_VTG = NspeedVTG
        End Get
        Set(ByVal value As String)
            NspeedVTG = value
        End Set
    End Property
    Public Property speedOverGround_VTG() As String
        Get
            speedOverGround_VTG = speedOverGroundVTG
        End Get
        Set(ByVal value As String)
            speedOverGroundVTG = value
        End Set
    End Property
    Public Property Kspeed_VTG() As String
        Get
            Kspeed_VTG = KspeedVTG
        End Get
        Set(ByVal value As String)
            KspeedVTG = value
        End Set
    End Property
    '- Modo (A,N,M,D,V)
    Public Property mode_VTG() As String
        Get
            mode_VTG = modeVTG
        End Get
        Set(ByVal value As String)
            modeVTG = value
        End Set
    End Property

    ''' <summary>
    ''' Slot 11. It holds the '*' text only when the sentence has the ten comma fields this mapping
    ''' expects.
    ''' </summary>
    Public Property checksum_VTG() As String
        Get
            checksum_VTG = checksumVTG
        End Get
        Set(ByVal value As String)
            checksumVTG = value
        End Set
    End Property
#End Region
#Region "PARSEADOS HDT"
    ''' <summary>
    ''' HDT has two data fields, so slot 4 is where the '*' checksum text lands.
    ''' </summary>
    Private MessageHDT, HeadingHDT, TrueNorthHDT, checksumHDT As String
    Public Property Message_HDT() As String
        Get
            Message_HDT = MessageHDT
        End Get
        Set(ByVal value As String)
            MessageHDT = value
        End Set
    End Property
    '- Heading Degrees True
    Public Property Heading_HDT() As String
        Get
            Heading_HDT = HeadingHDT
        End Get
        Set(ByVal value As String)
            HeadingHDT = value
        End Set
    End Property

    '- True.Indican que han sido calculados con respecto al norte geográfico (norte verdadero)
    Public Property TrueNorth_HDT() As String
        Get
            TrueNorth_HDT = TrueNorthHDT
        End Get
        Set(ByVal value As String)
            TrueNorthHDT = value
        End Set
    End Property
    '- Checksum
    Public Property checksum_HDT() As String
        Get
            checksum_HDT = checksumHDT
        End Get
        Set(ByVal value As String)
            checksumHDT = value
        End Set
    End Property
#End Region
#Region "PARSEADOS VGK"
    ''' <summary>
    ''' VGK values come from slots 3 to 11 after the "$PTNL" and "VGK" fields. cheksumVGK takes slot
    ''' 12.
    ''' </summary>
    Private MessageVGK, UTCVGK, dateVGK As String
    Private eastVGK, northVGK, upVGK, gpsStatusVGK, numSatVGK, dopVGK, MComponentVGK, cheksumVGK As String

    ''' <summary>
    ''' Like the other *_Str setters, this stores the text without parsing it or touching
    ''' Time_Stamp_VGK.
    ''' </summary>
    Public Property VGK_Str() As String
        Get
            VGK_Str = RAW_VGK
        End Get
        Set(ByVal value As String)
            RAW_VGK = value
        End Set
    End Property
    ''' <summary>
    ''' Built as slot 1 &amp; "," &amp; slot 2, so it reads "$PTNL,VGK" and not just the first
    ''' field.
    ''' </summary>
    Public Property Message_VGK() As String
        Get
            Message_VGK = MessageVGK
        End Get
        Set(ByVal value As String)
            MessageVGK = value
        End Set
    End Property
    Public Property UTC_VGK() As String
        Get
            UTC_VGK = UTCVGK
        End Get
        Set(ByVal value As String)
            UTCVGK = value
        End Set
    End Property
    Public Property date_VGK() As String
        Get
            date_VGK = dateVGK
        End Get
        Set(ByVal value As String)
            dateVGK = value
        End Set
    End Property
    Public Property east_VGK() As String
        Get
            east_VGK = eastVGK
        End Get
        Set(ByVal value As String)
            eastVGK = value
        End Set
    End Property
    Public Property North_VGK() As String
        Get
            North_VGK = northVGK
        End Get
        Set(ByVal value As String)
            northVGK = value
        End Set
    End Property
    Public Property Up_VGK() As String
        Get
            Up_VGK = upVGK
        End Get
        Set(ByVal value As String)
            upVGK = value
        End Set
    End Property
    Public Property GPS_Status_VGK() As String
        Get
            GPS_Status_VGK = gpsStatusVGK
        End Get
        Set(ByVal value As String)
            gpsStatusVGK = value
        End Set
    End Property
    Public Property NuMSat_VGK() As String
        Get
            NuMSat_VGK = numSatVGK
        End Get
        Set(ByVal value As String)
            numSatVGK = value
        End Set
    End Property
    Public Property dop_VGK() As String
        Get
            dop_VGK = dopVGK
        End Get
        Set(ByVal value As String)
            dopVGK = value
        End Set
    End Property
    Public Property M_Component_VGK() As String
        Get
            M_Component_VGK = MComponentVGK
        End Get
        Set(ByVal value As String)
            MComponentVGK = value
        End Set
    End Property

    ''' <summary>
    ''' Slot 12. It holds "*" plus hex digits only for a VGK sentence with eleven comma fields.
    ''' </summary>
    Public Property checksum_VGK() As String
        Get
            checksum_VGK = cheksumVGK
        End Get
        Set(ByVal value As String)
            cheksumVGK = value
        End Set
    End Property


#End Region


#End Region

    ''' <summary>
    ''' Parses one sentence, e.g. "$GPHDT,123.4,T*hh". If the checksum matches and the type is
    ''' known, it stores the raw text, fills that type's properties, sets its timestamp, sets
    ''' bDatosOk to True and puts a normalised tag into sCadenaNMEA. Otherwise it changes nothing,
    ''' and both ByRef arguments keep the values the caller passed in.
    ''' </summary>
    Public Sub descomponer_enseñar_Datos(datos As String, ByRef bDatosOk As Boolean, ByRef sCadenaNMEA As String)
        Dim i, contador, checksum, index, j, k, contador2 As Integer
        Dim UTCTime(20), Cadena, Trama, Cadena2, Trama2, Opcional As String
        Dim Opcion As String


        index = 0
        contador = 0
        checksum = 0
        Dim c As Char

        ' Hacemos las variables igual a los datos
        Cadena = datos
        ' i is the position of the last comma used. Starting at 0 puts the first field at position
        ' 1, so the field includes the leading '$'.
        i = 0
        contador2 = 0

        ' Cogemos la trama que hay antes del *
        j = InStr(1, Cadena, "*", CompareMethod.Text)
        ' InStr returns 0 when there is no '*'. A '*' in position 1 gives 1, which would make the
        ' Mid length below negative and throw. Both cases leave the method before anything is
        ' stored.
        If j < 2 Then
            Exit Sub
        End If
        ' This is the checksum payload: everything after the first character and before the first
        ' '*'. For "$*00", j is 2 and the payload is empty.
        Cadena2 = Mid(Cadena, 2, j - 2)
        ' Cogemos el checksum que hay después del *
        Trama2 = Mid(Cadena, j + 1, Len(Cadena))

        ' Everything before the '*', including the '$'. Its length bounds the split loop, so the
        ' checksum digits never become a data field.
        Trama = Mid(Cadena, 1, j - 1)

        ' The '*' and everything after it. This text is stored as one extra slot after the data
        ' fields.
        Opcional = Mid(Cadena, j, Len(Cadena))

        ' Buscamos la lentitud de la cadena principal que va desde $ hasta *5D
        For Each c In Cadena2 'HACEMOS UN CHECKSUM
            ' XOR each byte in the sentence
            checksum = checksum Xor Convert.ToByte(c)
        Next
        ' XOR of byte values stays between 0 and 255, so "X2" always gives two uppercase digits.
        ' For example, payload "AB" gives 0x41 Xor 0x42 = 0x03, written "03". A payload character
        ' above code 255 makes Convert.ToByte throw OverflowException, and the exception leaves
        ' the method.
        Dim strChecksum As String = checksum.ToString("X2")

        ' This is an exact string comparison against everything after the '*'. Lowercase hex
        ' digits, or a trailing CR/LF left on the input, make it fail, and then the whole sentence
        ' is ignored.
        If Trama2 = strChecksum Then
            'Si el checksum es correcto vamos a parsear validamente la cadena
            'cojemos la longitud de la cadena principal sin el asterisco y checksum

            k = Len(Trama)
            ' Split gives commas + 1 fields, so the upper bound is commas + 2: one slot per field
            ' plus one for Opcional, and never less than 20. Slot 0 is never used. For
            ' "$GPHDT,123.4,T" there are 2 commas, so the bound is 20, slots 1 to 4 are filled and
            ' slots 5 to 20 stay Nothing.
            ReDim UTCTime(Math.Max(20, Trama.Split(","c).Length + 1))

            ' Walks Cadena by 1-based position up to the length of Trama. Trama is a prefix of
            ' Cadena, so the positions match in both.
            For a = 1 To k
                If Mid(Cadena, a, 1) = "," Then
                    contador = contador + 1
                    ' Takes the text between the previous comma and this one. In "$GPHDT,123.4,T",
                    ' the comma at 7 with i = 0 gives Mid(1, 6) = "$GPHDT". The comma at 13 with i
                    ' = 7 gives Mid(8, 5) = "123.4". Two commas in a row give an empty string.
                    UTCTime(contador) = Mid(Cadena, i + 1, a - 1 - i)
                    i = a
                End If
                'Cogemos la última cadena que no acaba en coma
                If a = k Then
                    ' Closes the last field, which has no comma after it. In the example, a = k =
                    ' 14 and i = 13 give Mid(14, 1) = "T". If Trama ends in a comma, both branches
                    ' run at the same position and the last slot gets "". A sentence with no
                    ' commas puts all of Trama into slot 1.
                    contador = contador + 1
                    UTCTime(contador) = Mid(Cadena, i + 1, a - i)
                    i = a
                End If
            Next
            ' The '*' text goes into the slot after the last field, so its index depends on the
            ' field count. The fixed mappings below assume each type's usual count. With fewer
            ' fields, the '*' text lands in a lower slot, and that slot's property receives it.
            contador = (contador + 1)

            'Me guardo el opcional (tamaño del array)
            UTCTime(contador) = Opcional
            'Cogemos la cadena principal      
            Opcion = Mid(datos, 1, 6)
            'En algún momento algunos receptores una veS ven GGA y otras vES GNGGA y VICEVERSA
            Select Case Opcion

                ' Opcion is the first six characters of the input, so only an exact six-character
                ' prefix selects a case. GPGGA and GNGGA fill the same properties in the same way.
                Case "$GPGGA"
                    '"Guardamos la trama antes de cualquier parseo (trama en RAW)"
                    RAW_GGA = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_GGA = UTCTime(1)
                    UTC_GGA = UTCTime(2)
                    Latitud_GGA = UTCTime(3)
                    direcLatitud_GGA = UTCTime(4)
                    Longitud_GGA = UTCTime(5)
                    direcLongitud_GGA = UTCTime(6)
                    calidad_GGA = UTCTime(7)
                    nSatelites_GGA = UTCTime(8)
                    HDOP_GGA = UTCTime(9)
                    hORTO_GGA = UTCTime(10)
                    unidadhORTO_GGA = UTCTime(11)
                    geoide_GGA = UTCTime(12)
                    unidadgeoide_GGA = UTCTime(13)
                    Type_GGA = UTCTime(14)
                    refEstacion_GGA = UTCTime(15)
                    checksum_GGA = UTCTime(16)
                    ' The timestamp is the time of parsing, taken from the system clock. It is not
                    ' derived from the UTC field inside the sentence.
                    TimeStamp_GGA = GetUnixTimestamp(Date.UtcNow)
                    ' This method only ever sets the flag to True, never to False. A caller that
                    ' reuses the variable must reset it before each call to tell a rejected
                    ' sentence from an accepted one.
                    bDatosOk = True
                    sCadenaNMEA = "$GPGGA"
                Case "$GNGGA"
                    '"Guardamos la trama antes de cualquier parseo (trama en RAW)"
                    RAW_GGA = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_GGA = UTCTime(1)
                    UTC_GGA = UTCTime(2)
                    Latitud_GGA = UTCTime(3)
                    direcLatitud_GGA = UTCTime(4)
                    Longitud_GGA = UTCTime(5)
                    direcLongitud_GGA = UTCTime(6)
                    calidad_GGA = UTCTime(7)
                    nSatelites_GGA = UTCTime(8)
                    HDOP_GGA = UTCTime(9)
                    hORTO_GGA = UTCTime(10)
                    unidadhORTO_GGA = UTCTime(11)
                    geoide_GGA = UTCTime(12)
                    unidadgeoide_GGA = UTCTime(13)
                    Type_GGA = UTCTime(14)
                    refEstacion_GGA = UTCTime(15)
                    checksum_GGA = UTCTime(16)
                    TimeStamp_GGA = GetUnixTimestamp(Date.UtcNow)
                    bDatosOk = True
                    ' The GN talker is reported as "$GPGGA", so the caller gets one tag for either
                    ' source. Message_GGA still shows which talker actually sent it.
                    sCadenaNMEA = "$GPGGA"

                ' Both VTG talkers share one branch and are both reported as "$GPVTG".
                Case "$GPVTG", "$GNVTG"
                    'Guardamos la trama antes de cualquier parseo (trama en RAW)
                    RAW_VTG = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_VTG = UTCTime(1)
                    track_VTG = UTCTime(2)
                    Ttrack_VTG = UTCTime(3)
                    trackMagnetic_VTG = UTCTime(4)
                    MtrackMagnetic_VTG = UTCTime(5)
                    speed_VTG = UTCTime(6)
                    Nspeed_VTG = UTCTime(7)
                    speedOverGround_VTG = UTCTime(8)
                    Kspeed_VTG = UTCTime(9)
                    mode_VTG = UTCTime(10)
                    checksum_VTG = UTCTime(11)
                    TimeStamp_VTG = GetUnixTimestamp(Date.UtcNow)
                    bDatosOk = True
                    sCadenaNMEA = "$GPVTG"
                ' GPGST and the GNGST branch below fill the same fields, and both report "$GPGST".
                Case "$GPGST"
                    'Guardamos la trama antes de cualquier parseo (trama en RAW)
                    RAW_GST = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_GST = UTCTime(1)
                    UTC_GST = UTCTime(2)
                    rms_GST = UTCTime(3)
                    errorElipSemiMayor_GST = UTCTime(4)
                    errorElipSemiMenor_GST = UTCTime(5)
                    errorElipOrienta_GST = UTCTime(6)
                    Latituderror_GST = UTCTime(7)
                    Longituderror_GST = UTCTime(8)
                    Herror_GST = UTCTime(9)
                    checksum_GST = UTCTime(10)
                    TimeStamp_GST = GetUnixTimestamp(Date.UtcNow)
                    bDatosOk = True
                    sCadenaNMEA = "$GPGST"
                Case "$GNGST"
                    'Guardamos la trama antes de cualquier parseo (trama en RAW)
                    RAW_GST = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_GST = UTCTime(1)
                    UTC_GST = UTCTime(2)
                    rms_GST = UTCTime(3)
                    errorElipSemiMayor_GST = UTCTime(4)
                    errorElipSemiMenor_GST = UTCTime(5)
                    errorElipOrienta_GST = UTCTime(6)
                    Latituderror_GST = UTCTime(7)
                    Longituderror_GST = UTCTime(8)
                    Herror_GST = UTCTime(9)
                    checksum_GST = UTCTime(10)
                    TimeStamp_GST = GetUnixTimestamp(Date.UtcNow)
                    bDatosOk = True
                    sCadenaNMEA = "$GPGST"

                ' GPHDT and the GNHDT branch below are handled identically, and both report
                ' "$GPHDT".
                Case "$GPHDT"
                    'Guardamos la trama antes de cualquier parseo (trama en RAW)
                    RAW_HDT = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_HDT = UTCTime(1)
                    Heading_HDT = UTCTime(2)
                    TrueNorth_HDT = UTCTime(3)
                    checksum_HDT = UTCTime(4)
                    TimeStamp_HDT = GetUnixTimestamp(Date.UtcNow)
                    bDatosOk = True
                    sCadenaNMEA = "$GPHDT"
                Case "$GNHDT"
                    'Guardamos la trama antes de cualquier parseo (trama en RAW)
                    RAW_HDT = Cadena
                    'Guardamos la trama parseada (DATOS PARSEADOS)
                    Message_HDT = UTCTime(1)
                    Heading_HDT = UTCTime(2)
                    TrueNorth_HDT = UTCTime(3)
                    checksum_HDT = UTCTime(4)
                    TimeStamp_HDT = GetUnixTimestamp(Date.UtcNow)
                    bDatosOk = True
                    sCadenaNMEA = "$GPHDT"
                ' The prefix "$PTNL" is only five characters, so the comma is part of the
                ' six-character match. Slot 1 is "$PTNL" and slot 2 is the sentence identifier.
                Case "$PTNL,"
                    ' Only the VGK identifier is handled. Any other $PTNL sentence passes the
                    ' checksum but stores nothing and leaves bDatosOk untouched.
                    If UTCTime(2) = "VGK" Then
                        'Guardamos la trama antes de cualquier parseo (trama en RAW)
                        RAW_VGK = Cadena
                        'Guardamos la trama parseada (DATOS PARSEADOS)
                        Message_VGK = UTCTime(1) & "," & UTCTime(2)
                        UTC_VGK = UTCTime(3) '$PTNL,VGK,hhmmss.ss (UTC),ddmmyy,y.yyyy,y.yyyy,y.yyyy,xx,xx,x.x,M,*cc
                        date_VGK = UTCTime(4)
                        east_VGK = UTCTime(5)
                        North_VGK = UTCTime(6)
                        Up_VGK = UTCTime(7)
                        GPS_Status_VGK = UTCTime(8)
                        NuMSat_VGK = UTCTime(9)
                        dop_VGK = UTCTime(10)
                        M_Component_VGK = UTCTime(11)
                        checksum_VGK = UTCTime(12)
                        ' VGK carries its own UTC and date fields, but this stamp still comes from
                        ' the system clock at parse time.
                        TimeStamp_VGK = GetUnixTimestamp(Date.UtcNow)
                        bDatosOk = True
                        ' The tag reported for VGK drops the "$PTNL" prefix.
                        sCadenaNMEA = "$VGK"
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Subtracting the 1970 origin gives a TimeSpan, and TotalSeconds keeps the fractional part.
    ''' For example, 1970-01-01 00:02:30.5 gives 150.5. The subtraction ignores DateTime.Kind, so
    ''' the result is UTC-based only because the callers pass Date.UtcNow.
    ''' </summary>
    Private Function GetUnixTimestamp(
      ByVal currDate As DateTime) As Double

        'Diference between unix origin date and 
        ' .NET origin date
        Dim unixOriginDate As New DateTime(1970, 1, 1, 0, 0, 0, 0)

        'Get the total seconds (E.g. 1298598565)
        Return (currDate - unixOriginDate).TotalSeconds
    End Function
End Class
