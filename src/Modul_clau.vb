' Checks and maintains a software license stored in the read/write memory of a HASP dongle. The
' key's read/write file holds two encrypted 50-byte blocks. The first carries a start date, a DC
' date, the last-use timestamp and a 13-character key ID. The second carries an end date and a
' four-character version for each of Crane, Boat and Case. leer decodes both blocks through
' mi_codigo_lectura into date strings and minute counts, comparar tests today's count against
' them, and after a passing check grabar_ultimouso rewrites the last-use field through
' mi_codigo_grabacion.
Imports Aladdin.HASP

Module Modul_clau

    ''' <summary>
    ''' Message texts used in message boxes and returned by comparar, with LLfrase0 as the box
    ''' title. They keep their initial values until rut_cargarIdioma runs, and only
    ''' Obtener_FechasLicencia_clau calls it.
    ''' </summary>
    Dim LLfrase0 As String = ""
    Dim LLfrase1 As String = ""
    Dim LLfrase2 As String
    Dim LLfrase3 As String
    Dim LLfrase4 As String
    Dim LLfrase5 As String
    Dim LLfrase6 As String
    Dim LLfrase7 As String
    Dim LLfrase8 As String
    Dim LLfrase9 As String
    Dim LLfrase10 As String
    Dim LLfrase11 As String
    Dim LLfrase12 As String
    ''' <summary>
    ''' Holds the last first-block record composed by grabar_ultimouso.
    ''' </summary>
    Dim cadenatextocompleta As String

    ''' <summary>
    ''' Passed to every Login and GetInfo call in this module.
    ''' </summary>
    Dim vendorCode As String = "YOUR_HASP_VENDOR_CODE"
    Dim scope As String = "<?xml version=""1.0"" encoding=""UTF-8"" ?><haspscope/>"
    ''' <summary>
    ''' Output format for Hasp.GetInfo: each key's id and type plus its feature ids, under a
    ''' hasp_info root. recupera_IdHasp_llave parses the id attribute out of the XML this produces.
    ''' </summary>
    Dim format As String = "<?xml version=""1.0"" encoding=""UTF-8"" ?><haspformat root=""hasp_info"">" +
                              "    <hasp>" +
                              "        <attribute name=""id"" />" +
                              "        <attribute name=""type"" />" +
                              "        <feature>" +
                              "            <attribute name=""id"" />" +
                              "        </feature>" +
                              "    </hasp>" +
                              "</haspformat>"
    Private IdHasp As String

    ''' <summary>
    ''' Sets Bo_ok to "NoClau" when leer finds no record, to "Bo" when comparar accepts today's
    ''' minute count against the stored last use and the Case end date, and to "NoBo" otherwise.
    ''' Only the "Bo" path writes a new last-use stamp to the key.
    ''' </summary>
    Public Sub comprovar_clau(ByRef Bo_ok As String)
        Dim dia_inici As Integer
        Dim mes_inici As Integer
        Dim año_inici As Integer
        Dim hora_inici As Integer
        Dim minut_inici As Integer
        Dim segon_inici As Integer
        Dim mensaje As String = ""
        Dim ND_HASP As String = ""
        Dim num_fecha_hoy As Integer
        Dim num_fecha_inici As Integer
        Dim num_fecha_fin As Integer
        Dim num_fecha_ultim_us As Integer
        Dim Bueno As Boolean = False
        Dim mensaje_no_bo As String = ""
        Dim numfechaultmp, numfechaficheroCase, numfechaficheroCrane, numfechaficheroBoat As Integer
        actualizar_fecha_hoy(num_fecha_hoy, dia_inici, mes_inici, año_inici, hora_inici, minut_inici, segon_inici)

        Dim fechaini, fechaDC, fechaCrane, fechaBoat, fechaCase, versionboat, versioncrane, versioncase As String
        fechaini = ""
        fechaDC = ""
        fechaCrane = ""
        fechaBoat = ""
        fechaCase = ""

        versioncrane = "0000"
        versionboat = "0000"
        versioncase = "0000"


        leer(mensaje, ND_HASP, num_fecha_inici, num_fecha_fin, num_fecha_ultim_us, numfechaficheroCrane, numfechaficheroBoat, numfechaficheroCase, fechaini, fechaDC, fechaCrane, fechaBoat, fechaCase, versioncrane, versionboat, versioncase)

        If ND_HASP = "" Then
            Bo_ok = "NoClau"
            Exit Sub
        End If


        ' Only the Case end date serves as the limit here. The Crane, Boat and DC counts are read
        ' but play no part in the check.
        numfechaultmp = numfechaficheroCase  ' de momento no será ilimitada

        comparar(num_fecha_inici, num_fecha_hoy, num_fecha_ultim_us, numfechaultmp, Bueno, mensaje_no_bo)

        If Bueno = True Then
            Bo_ok = "Bo"
            ' Stamping the current time as last use means a later run with the clock set earlier
            ' fails comparar's test that today is not before the last use.
            grabar_ultimouso()
        Else
            Bo_ok = "NoBo"
        End If

    End Sub

    'rutina de clau: Obtener_FechasLicencia
    'observaciones: recupera todas las fechas y versiones de licencia en string, tal cual se guardan en el dongle
    '
    Public Sub Obtener_FechasLicencia_clau(ByRef Ndongle As String, ByRef fini As String, ByRef fDC As String, ByRef fCrane As String, ByRef fBoat As String, ByRef fCase As String, ByRef vCrane As String, ByRef vBoat As String, ByRef vCase As String)

        ' When leer exits early because no record was read, the outputs keep these defaults:
        ' "0000" for versions and "" for dates.
        Dim vCrane_llave, vCase_llave, vBoat_llave, f_ini_llave, f_DC_llave, f_Crane_llave, f_Case_llave, f_Boat_llave As String
        Dim cadenatextoleida_1 As String = ""
        Dim cadenatextoleida_2 As String = ""

        rut_cargarIdioma() ' cargo idioma

        f_ini_llave = ""
        f_DC_llave = ""
        f_Crane_llave = ""
        f_Boat_llave = ""
        f_Case_llave = ""

        Dim num_F_ini_llave, num_F_DC_llave, num_F_uso_llave, num_F_Crane_llave, num_F_Boat_llave, num_F_Case_llave As Integer

        vCrane_llave = "0000"
        vBoat_llave = "0000"
        vCase_llave = "0000"

        leer(cadenatextoleida_1, cadenatextoleida_2, num_F_ini_llave, num_F_DC_llave, num_F_uso_llave, num_F_Crane_llave, num_F_Boat_llave, num_F_Case_llave, f_ini_llave, f_DC_llave, f_Crane_llave, f_Boat_llave, f_Case_llave, vCrane_llave, vBoat_llave, vCase_llave)
        ' cadenatextoleida_2 was passed as leer's ND argument, so it holds the 13-character key
        ' ID, or "" when no record was read.
        Ndongle = cadenatextoleida_2
        fini = f_ini_llave
        fDC = f_DC_llave

        fCrane = f_Crane_llave
        fBoat = f_Boat_llave

        fCase = f_Case_llave

        vCrane = vCrane_llave
        vBoat = vBoat_llave
        vCase = vCase_llave
    End Sub

    ''' <summary>
    ''' Messages are assigned in sequence, so a later condition overrides an earlier one, while
    ''' bueno depends only on the last test. Example: last use 100, today 150 and final 200 give
    ''' True with an empty message. Today 90 sets LLfrase5 and leaves False. A zero final date skips
    ''' the expiry message, but the last test then fails for any positive today value, so bueno
    ''' stays False.
    ''' </summary>
    Private Sub comparar(ByVal numfechainicio As Integer, ByVal numfechaactual As Integer, ByVal numfechaultimouso As Integer, ByVal numfechafinal As Integer, ByRef bueno As Boolean, ByRef mensaje As String)
        bueno = False
        mensaje = ""

        If (numfechaactual < numfechainicio Or numfechaactual < numfechaultimouso) Then
            mensaje = LLfrase5
        End If

        If numfechaultimouso = 0 Then
            mensaje = LLfrase6
        End If

        'por ahora fecha final ilimitada
        If (numfechaactual > numfechafinal And numfechafinal <> 0) Then
            mensaje = LLfrase7
        End If

        If (numfechaactual >= numfechaultimouso And numfechaactual <= numfechafinal) Then
            mensaje = ""
            bueno = True
        End If
        ' Lets pending Windows messages be processed before returning to the caller.
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Returns today's date and time parts and a minute count built from them. Seconds are returned
    ''' but do not enter the count.
    ''' </summary>
    Private Sub actualizar_fecha_hoy(ByRef numfechaactual As Integer, ByRef dia As Integer, ByRef mes As Integer, ByRef año As Integer, ByRef hora As Integer, ByRef minutos As Integer, ByRef segundos As Integer)
        dia = Now.Day
        mes = Now.Month
        año = Now.Year
        hora = Now.Hour
        minutos = Now.Minute
        segundos = Now.Second

        ' Every month counts as 31 days, so the value orders correctly without being a true
        ' elapsed count: a year weighs 535680, a month 44640 and a day 1440. Day 31 of month m
        ' gives m*44640+44640, which is below day 1 of month m+1 at m*44640+46080. Years below
        ' about 4000 keep the result within Integer range.
        numfechaactual = año * 12 * 31 * 24 * 60 + mes * 31 * 24 * 60 + dia * 24 * 60 + hora * 60 + minutos

    End Sub


    ''' <summary>
    ''' Reads two 50-byte blocks at offsets 0 and 50 of the read/write file, decrypts each in place
    ''' with the session's Decrypt, and decodes it as code page 1252. The first block is cut to 41
    ''' characters and the second to 30. If GetInfo fails nothing is assigned, so the caller's
    ''' initial values remain.
    ''' </summary>
    Private Sub mi_codigo_lectura(ByVal hasp_ As Hasp, ByVal fileId As HaspFileId, ByRef cadenatextoleida_1 As String, ByRef cadenatextoleida_2 As String)
        Dim feature As HaspFeature = HaspFeature.Default

        Dim filePos As Integer = 0
        Dim status As HaspStatus
        Dim infoHasp As String = Nothing

        Dim fileContents(49) As Byte
        Dim filecontentstring(50) As String

        status = Hasp.GetInfo(scope, format, vendorCode, infoHasp)
        If status <> HaspStatus.StatusOk Then
            Exit Sub
        End If

        ' Obtain the read/write file
        '
        Dim file As HaspFile = hasp_.GetFile(HaspFileId.ReadWrite)
        Dim index As Integer = 1
        Dim cadena As String

        Do While index <= 2

            ' Index 1 starts at byte 0 and index 2 at byte 50, the same positions
            ' mi_codigo_grabacion writes.
            file.FilePos = filePos + (index - 1) * 50
            status = file.Read(fileContents, 0, fileContents.Length)

            cadena = System.Text.Encoding.GetEncoding(1252).GetString(fileContents)

            ' Decrypt overwrites fileContents in place. The buffer is reused for the second block
            ' after Read refills it.
            status = hasp_.Decrypt(fileContents)
            filecontentstring(index) = System.Text.Encoding.GetEncoding(1252).GetString(fileContents)
            index = index + 1
        Loop

        cadena = filecontentstring(1)
        cadenatextoleida_1 = Mid(cadena, 1, 41)

        cadena = filecontentstring(2)
        cadenatextoleida_2 = Mid(cadena, 1, 30)

        If status <> HaspStatus.StatusOk Then
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Splits the two decrypted records into fixed-width fields. In the first record, characters
    ''' 1-8 hold the start date as ddmmyyyy, 9-16 the DC date as ddmmyyyy, 17-28 the last use as
    ''' ddmmyyyyhhmm, and 29-41 the ID. The second record holds three 10-character groups for Crane,
    ''' Boat and Case, each a ddmmyy date followed by a 4-character version. Date strings come out
    ''' as dd-mm-yyyy.
    ''' </summary>
    Private Sub leer(ByRef mensaje As String, ByRef ND As String, ByRef numfechainicio As Integer, ByRef numfechafinalDC As Integer, ByRef numfechauso As Integer, ByRef numfechafinalCrane As Integer, ByRef numfechafinalBoat As Integer, ByRef numfechafinalCase As Integer, ByRef fechaini As String, ByRef fechaDC As String, ByRef fechaCrane As String, ByRef fechaBoat As String, ByRef fechaCase As String, ByRef versionCrane As String, ByRef versionBoat As String, ByRef versionCase As String)

        Dim hasp__ As Hasp = LoginDefault()

        mensaje = ""
        Dim cadenatextoleida_1 As String = ""
        Dim cadenatextoleida_2 As String = ""

        Dim dia, mes, año As String
        Dim año_F_DC_llave, mes_F_DC_llave, dia_F_DC_llave As String
        Dim año_F_uso_llave, mes_F_uso_llave, dia_F_uso_llave, hora_F_uso_llave, min_F_uso_llave As String
        Dim año_F_Crane_llave, mes_F_Crane_llave, dia_F_Crane_llave As String
        Dim año_F_Boat_llave, mes_F_Boat_llave, dia_F_Boat_llave As String
        Dim año_F_Case_llave, mes_F_Case_llave, dia_F_Case_llave As String

        ' These three counts stay zero on either early exit. The product end counts are assigned
        ' only at the very end.
        numfechainicio = 0
        numfechafinalDC = 0
        numfechauso = 0


        mi_codigo_lectura(hasp__, HaspFileId.ReadWrite, cadenatextoleida_1, cadenatextoleida_2)
        ' ND becomes "" only when both records are blank, which callers treat as no key.
        If Trim(cadenatextoleida_1) = "" _
        And Trim(cadenatextoleida_2) = "" Then
            ND = ""
            Exit Sub
        End If
        dia = Mid(cadenatextoleida_1, 1, 2)
        mes = Mid(cadenatextoleida_1, 3, 2)
        año = Mid(cadenatextoleida_1, 5, 4)
        fechaini = dia + "-" + mes + "-" + año

        dia_F_DC_llave = Mid(cadenatextoleida_1, 9, 2)
        mes_F_DC_llave = Mid(cadenatextoleida_1, 11, 2)
        año_F_DC_llave = Mid(cadenatextoleida_1, 13, 4)
        fechaDC = dia_F_DC_llave + "-" + mes_F_DC_llave + "-" + año_F_DC_llave
        dia_F_uso_llave = Mid(cadenatextoleida_1, 17, 2)
        mes_F_uso_llave = Mid(cadenatextoleida_1, 19, 2)
        año_F_uso_llave = Mid(cadenatextoleida_1, 21, 4)
        hora_F_uso_llave = Mid(cadenatextoleida_1, 25, 2)
        min_F_uso_llave = Mid(cadenatextoleida_1, 27, 2)
        ND = Mid(cadenatextoleida_1, 29, 13)

        dia_F_Crane_llave = Mid(cadenatextoleida_2, 1, 2)
        mes_F_Crane_llave = Mid(cadenatextoleida_2, 3, 2)
        año_F_Crane_llave = Mid(cadenatextoleida_2, 5, 2)
        ' Product dates store two-digit years, and prefixing "20" turns yy into 20yy. A blank year
        ' field becomes just "20".
        año_F_Crane_llave = "20" + Trim(año_F_Crane_llave)
        versionCrane = Mid(cadenatextoleida_2, 7, 4)
        fechaCrane = dia_F_Crane_llave + "-" + mes_F_Crane_llave + "-" + año_F_Crane_llave

        dia_F_Boat_llave = Mid(cadenatextoleida_2, 11, 2)
        mes_F_Boat_llave = Mid(cadenatextoleida_2, 13, 2)
        año_F_Boat_llave = Mid(cadenatextoleida_2, 15, 2)
        año_F_Boat_llave = "20" + Trim(año_F_Boat_llave)
        versionBoat = Mid(cadenatextoleida_2, 17, 4)
        fechaBoat = dia_F_Boat_llave + "-" + mes_F_Boat_llave + "-" + año_F_Boat_llave

        dia_F_Case_llave = Mid(cadenatextoleida_2, 21, 2)
        mes_F_Case_llave = Mid(cadenatextoleida_2, 23, 2)
        año_F_Case_llave = Mid(cadenatextoleida_2, 25, 2)
        año_F_Case_llave = "20" + Trim(año_F_Case_llave)
        versionCase = Mid(cadenatextoleida_2, 27, 4)
        fechaCase = dia_F_Case_llave + "-" + mes_F_Case_llave + "-" + año_F_Case_llave

        If cadenatextoleida_1 = "" Then
            mensaje = LLfrase1
            Exit Sub
        End If

        ' fecha inicio
        numfechainicio = Val(año) * 12 * 31 * 24 * 60 + Val(mes) * 31 * 24 * 60 + Val(dia) * 24 * 60

        ' End dates add 1440 minutes, so the limit falls at the end of the stored day rather than
        ' its start. Val returns 0 for a non-numeric field, which drops that component from the
        ' sum.
        numfechafinalDC = Val(año_F_DC_llave) * 12 * 31 * 24 * 60 + Val(mes_F_DC_llave) * 31 * 24 * 60 + Val(dia_F_DC_llave) * 24 * 60 + 1440

        ' fecha ultimo uso
        numfechauso = Val(año_F_uso_llave) * 12 * 31 * 24 * 60 + Val(mes_F_uso_llave) * 31 * 24 * 60 + Val(dia_F_uso_llave) * 24 * 60 + Val(hora_F_uso_llave) * 60 + Val(min_F_uso_llave)

        numfechafinalCrane = Val(año_F_Crane_llave) * 12 * 31 * 24 * 60 + Val(mes_F_Crane_llave) * 31 * 24 * 60 + Val(dia_F_Crane_llave) * 24 * 60 + 1440

        numfechafinalBoat = Val(año_F_Boat_llave) * 12 * 31 * 24 * 60 + Val(mes_F_Boat_llave) * 31 * 24 * 60 + Val(dia_F_Boat_llave) * 24 * 60 + 1440

        numfechafinalCase = Val(año_F_Case_llave) * 12 * 31 * 24 * 60 + Val(mes_F_Case_llave) * 31 * 24 * 60 + Val(dia_F_Case_llave) * 24 * 60 + 1440

    End Sub


    ''' <summary>
    ''' Rewrites the first record, keeping the start and DC dates (characters 1-16) and the ID
    ''' (29-41) and replacing characters 17-28 with the current ddmmyyyyhhmm. The second record is
    ''' written back unchanged. Day, month, hour and minute are zero-padded to two digits. The year
    ''' is written as Str gives it, so the 12-character field keeps its width only with a four-digit
    ''' year.
    ''' </summary>
    Private Sub grabar_ultimouso()
        Dim hasp_ As Hasp = LoginDefault()

        Dim cadenatextoleida_1 As String = ""
        Dim cadenatextoleida_2 As String = ""
        Dim cadenaenviada_1 As String = ""
        Dim cadenaenviada_2 As String = ""

        Dim num_fecha_inici As Integer
        Dim dia_inici As Integer
        Dim mes_inici As Integer
        Dim año_inici As Integer
        Dim hora_inici As Integer
        Dim minut_inici As Integer
        Dim segon_inici As Integer

        actualizar_fecha_hoy(num_fecha_inici, dia_inici, mes_inici, año_inici, hora_inici, minut_inici, segon_inici)

        Dim bonadia As String
        Dim bonames As String
        Dim bonaaño As String


        bonadia = Trim(Str(dia_inici))
        bonames = Trim(Str((mes_inici)))
        bonaaño = Trim(Str(año_inici))


        If Len(bonadia) < 2 Then
            bonadia = "0" + bonadia
        End If
        If Len(bonames) < 2 Then
            bonames = "0" + bonames
        End If

        Dim bonahora As String
        Dim bonaminuto As String


        bonahora = Trim(Str(hora_inici))
        bonaminuto = Trim(Str(minut_inici))


        If Len(bonahora) < 2 Then
            bonahora = "0" + bonahora
        End If
        If Len(bonaminuto) < 2 Then
            bonaminuto = "0" + bonaminuto
        End If

        ' Que hay actualmente ?
        '
        mi_codigo_lectura(hasp_, HaspFileId.ReadWrite, cadenatextoleida_1, cadenatextoleida_2)

        ' quedase solo con la primera parte
        '
        Dim primeraparte As String = Mid(cadenatextoleida_1, 1, 16)

        ' Añadir el ID, que no cambia
        '
        Dim parteid As String = Mid(cadenatextoleida_1, 29, 13)

        ' Example: day 5, month 3, hour 9 and minute 7 with a four-digit year Y produce "0503" + Y
        ' + "0907" between the kept parts.
        cadenatextocompleta = primeraparte + bonadia + bonames + bonaaño + bonahora + bonaminuto + parteid

        cadenaenviada_1 = cadenatextocompleta
        cadenaenviada_2 = cadenatextoleida_2

        mi_codigo_grabacion(hasp_, HaspFileId.ReadWrite, cadenaenviada_1, cadenaenviada_2)
    End Sub

    ''' <summary>
    ''' Writes caller-supplied records as given. Only the first 41 and 30 characters of each reach
    ''' the key, and the rest of each block is random filler.
    ''' </summary>
    Public Sub grabar_llave(ByVal cadenatextocompleta_1 As String, ByVal cadenatextocompleta_2 As String)
        'rutina especial para grabar cuando se da platega
        '

        Dim hasp__ As Hasp = LoginDefault()

        mi_codigo_grabacion(hasp__, HaspFileId.ReadWrite, cadenatextocompleta_1, cadenatextocompleta_2)

    End Sub

    ''' <summary>
    ''' Builds two 50-character blocks of random characters with codes 48 to 121 (Random.Next
    ''' excludes its upper bound) and overlays the record text at their start. It then checks
    ''' GetInfo, session info, file size and login; if any check fails, it shows one of LLfrase8 to
    ''' LLfrase11 and writes nothing. Each block is ASCII-encoded, encrypted in place and written at
    ''' offset 0 or 50, where mi_codigo_lectura reads it back.
    ''' </summary>
    Private Sub mi_codigo_grabacion(ByVal hasp_ As Hasp, ByVal fileId As HaspFileId, ByVal cadenatextocompleta_1 As String, ByVal cadenatextocompleta_2 As String)
        Dim randomizador As New Random
        Dim feature As HaspFeature = HaspFeature.Default
        Dim Status As HaspStatus
        Dim infoHasp As String = Nothing
        Dim fileSize As Integer = 0
        Dim filePos As Integer = 0


        'Create fileContents Byte array that contains data in text format to be written into Input file

        Dim fileContents(49) As Byte
        Dim file As HaspFile

        Dim index, car As Integer
        Dim filecontentstring(2) As String
        Dim cadena As String

        index = 1

        Do While index <= 2
            cadena = ""
            car = 1

            Do While car <= 50
                Dim cT As Integer
                cT = randomizador.Next(48, 122)
                cadena = cadena + Chr(cT)
                car = car + 1
            Loop
            filecontentstring(index) = cadena

            index = index + 1
        Loop

        ' metemos los 41 caracteres
        Mid(filecontentstring(1), 1, 41) = Mid(cadenatextocompleta_1, 1, 41)
        ' A Mid assignment replaces characters without changing the string's length. A shorter
        ' record leaves the random tail after it, and a record longer than 41 or 30 characters is
        ' cut.
        Mid(filecontentstring(2), 1, 30) = Mid(cadenatextocompleta_2, 1, 30)

        Status = Hasp.GetInfo(scope, format, vendorCode, infoHasp)
        If Status <> HaspStatus.StatusOk Then
            MsgBox(LLfrase8, MsgBoxStyle.Exclamation, LLfrase0)
            Exit Sub
        End If

        Status = hasp_.GetSessionInfo(Hasp.SessionInfo, infoHasp)

        If (Status <> HaspStatus.StatusOk) Then
            MsgBox(LLfrase9, MsgBoxStyle.Exclamation, LLfrase0)
            Exit Sub
        End If

        ' Obtain the size of the file with the current access rights
        '
        Status = hasp_.GetFile(HaspFileId.ReadWrite).FileSize(fileSize)
        If Status <> HaspStatus.StatusOk Then
            MsgBox(LLfrase10, MsgBoxStyle.Exclamation, LLfrase0)
            Exit Sub
        End If

        file = hasp_.GetFile(HaspFileId.ReadWrite)

        If Not file.IsLoggedIn() Then
            MsgBox(LLfrase11, MsgBoxStyle.Exclamation, LLfrase0)

            Exit Sub
        End If


        file.FilePos = filePos

        index = 1

        Do While index <= 2

            file.FilePos = filePos + (index - 1) * 50

            Dim txt As String = filecontentstring(index)

            'Convert txt into Byte array 
            '
            fileContents = System.Text.Encoding.ASCII.GetBytes(txt)

            ' Encrypt the contents
            '
            Status = hasp_.Encrypt(fileContents)
            'Write Data into Input the file
            Status = file.Write(fileContents, 0, fileContents.Length)
            Dim stry As String = System.Text.Encoding.GetEncoding(1252).GetString(fileContents)
            index = index + 1
        Loop

        ' The status tested here is the one returned by the second block's Write.
        If Status <> HaspStatus.StatusOk Then
            MsgBox(LLfrase12, MsgBoxStyle.Exclamation, LLfrase0)

            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Opens a session on the default feature with vendorCode and scope and returns it. It returns
    ''' Nothing when Login did not leave the object logged in.
    ''' </summary>
    Private Function LoginDefault() As Hasp

        Dim feature As HaspFeature = HaspFeature.Default
        Dim hasp_ As New Hasp(feature)
        Dim status As HaspStatus

        status = hasp_.Login(vendorCode, scope)
        If Not hasp_.IsLoggedIn() Then
            Return Nothing
        End If
        Return hasp_

    End Function

    ''' <summary>
    ''' Reads the key ID from the GetInfo XML. It finds the text "hasp id=", skips its 8 characters
    ''' plus the opening quote (hence +9), and collects characters up to the closing quote. On
    ''' GetInfo failure it shows LLfrase6, sets llaveok to False and leaves respuestaID unchanged.
    ''' </summary>
    Public Sub recupera_IdHasp_llave(ByRef respuestaID As String, ByRef llaveok As Boolean)
        ' devuelve respuestaID = -1 si falla, el id si Ok
        'es obligatorio que este insertado el dongle para hacerlo funcionar.Sólo se utiliza para el setup
        '

        ' Initialize system features
        '
        Dim feature As HaspFeature = HaspFeature.Default
        Dim status As HaspStatus
        Dim infoHasp As String = Nothing
        Dim i As Integer

        Dim filePos As Integer = 0
        Dim rand As New Random

        Dim fileContents(49) As Byte
        Dim stry As String
        'retrieve "scope" information
        '
        status = Hasp.GetInfo(scope, format, vendorCode, infoHasp)

        If (status <> HaspStatus.StatusOk) Then
            MsgBox(LLfrase6, MsgBoxStyle.Critical, LLfrase0)
            llaveok = False
            Exit Sub
        End If

        llaveok = True
        Dim cadena As String = ""
        stry = infoHasp
        i = InStr(1, stry, "hasp id=", CompareMethod.Text)
        i = i + 9
        Do While CBool((Mid(stry, i, 1) <> Chr(34)))
            cadena = cadena + Mid(stry, i, 1)
            i = i + 1
        Loop

        Do While CBool((Mid(stry, i, 1) <> ">"))
            i = i + 1
        Loop

        respuestaID = cadena
    End Sub

    ''' <summary>
    ''' Fills the thirteen message fields through leeretiqueta, using section "Clau" and keys frase0
    ''' to frase12.
    ''' </summary>
    Private Sub rut_cargarIdioma()

        LLfrase0 = leeretiqueta("Clau", "frase0")
        LLfrase1 = leeretiqueta("Clau", "frase1")
        LLfrase2 = leeretiqueta("Clau", "frase2")
        LLfrase3 = leeretiqueta("Clau", "frase3")
        LLfrase4 = leeretiqueta("Clau", "frase4")
        LLfrase5 = leeretiqueta("Clau", "frase5")
        LLfrase6 = leeretiqueta("Clau", "frase6")
        LLfrase7 = leeretiqueta("Clau", "frase7")
        LLfrase8 = leeretiqueta("Clau", "frase8")
        LLfrase9 = leeretiqueta("Clau", "frase9")
        LLfrase10 = leeretiqueta("Clau", "frase10")
        LLfrase11 = leeretiqueta("Clau", "frase11")
        LLfrase12 = leeretiqueta("Clau", "frase12")

    End Sub

End Module
