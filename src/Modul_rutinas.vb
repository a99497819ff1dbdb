''' <summary>
''' Groups the program's standalone helpers. The text helpers turn commas into dots, pad strings,
''' cut text at control characters, format decimals and split paths. Other helpers read INI labels
''' and checks, show a custom modal message box, and run survey geometry. The geometry places the
''' end of a straight, arc or clothoid element from its start station, coordinates and azimuth.
''' Angles are in gradians (400 per turn, converted with π/200), x takes the sine and y the cosine
''' of the azimuth, and azimuths are wrapped by one step of 400. Clothoids flow analiza_rep_clotoide
''' → avance, retroceso or transici → analiza_rcl1530 (local series) → analiza_rcl2700 (world
''' placement).
''' </summary>
Module Modul_rutinas

    ''' <summary>
    ''' Works in place: the Mid statement swaps one character without changing the length, so "12,5"
    ''' becomes "12.5" in the caller's variable.
    ''' </summary>
    Public Sub rutpunto(ByRef cadena As String)
        Dim a As Integer
        For a = 1 To Len(cadena)
            If Mid(cadena, a, 1) = "," Then Mid(cadena, a, 1) = "."
        Next
    End Sub
    ''' <summary>
    ''' Same comma-to-dot pass as rutpunto, but cadena is ByVal, so only the returned copy changes.
    ''' </summary>
    Public Function rutpunto_ret(ByVal cadena As String) As String
        Dim a As Integer
        For a = 1 To Len(cadena)
            If Mid(cadena, a, 1) = "," Then Mid(cadena, a, 1) = "."
        Next
        rutpunto_ret = cadena
    End Function

    ''' <summary>
    ''' Pads with spaces up to tamaño: "d" prepends (right-aligns) and "a" appends. ssposicion must
    ''' be "d" or "a" whenever padding is needed, since nothing else lengthens the string inside the
    ''' loop.
    ''' </summary>
    Public Sub añadir_espacios(ByRef sscadena As String, ByVal tamaño As Integer, ByRef ssposicion As String)
        Do Until Len(sscadena) >= tamaño
            If ssposicion = "d" Then sscadena = " " + sscadena   ' añade espacios al principio
            If ssposicion = "a" Then sscadena = sscadena + " " ' añade espacios al final
        Loop
    End Sub
    ''' <summary>
    ''' Formats valor with exactly decimales digits, then pads to tottamaño: "antes" adds leading
    ''' spaces, "despues" trailing ones, and any other value adds none. Example: 3.14159, 2,
    ''' "antes", 6 → mask "0.00" → "3.14" → "  3.14".
    ''' </summary>
    Sub rut_darforma(ByVal valor As Double, ByVal decimales As Integer, ByVal posicion As String, ByVal tottamaño As Integer, ByRef ssvalor As String)
        Dim a As Integer, b As String
        '--------------------------------------------------------------------------
        b = "0."
        For a = 1 To decimales
            b = b + "0"
        Next
        ' Format follows the current culture, so the decimal mark may be a comma; the final
        ' rutpunto turns it into a dot after padding.
        ssvalor = Format(valor, b)
        Do Until posicion <> "antes" Or Len(ssvalor) >= tottamaño    ' posicion = "antes" ó "despues"
            ssvalor = " " + ssvalor
        Loop
        Do Until posicion <> "despues" Or Len(ssvalor) >= tottamaño    ' posicion = "antes" ó "despues"
            ssvalor = ssvalor + " "
        Loop
        rutpunto(ssvalor)

    End Sub

    ''' <summary>
    ''' Keeps everything up to and including the last backslash, e.g. "C:\obra\eje.ini" →
    ''' "C:\obra\"; with no backslash the input is returned whole.
    ''' </summary>
    Public Sub halla_path(ByVal nomtot As String, ByRef solopath As String)
        Dim a, lon As Integer
        lon = Len(nomtot)
        For a = lon To 1 Step -1
            If Mid(nomtot, a, 1) = "\" Then
                solopath = Mid(nomtot, 1, a)
                Exit Sub
            End If
        Next
        solopath = nomtot
    End Sub
    ''' <summary>
    ''' Returns what follows the last backslash, e.g. "C:\obra\eje.ini" → "eje.ini". A trailing
    ''' backslash gives "", and no backslash returns the whole input.
    ''' </summary>
    Public Sub halla_nombre(ByVal nomtot As String, ByRef solonombre As String)
        Dim a, lon As Integer
        lon = Len(nomtot)
        For a = lon To 1 Step -1
            If Mid(nomtot, a, 1) = "\" Then
                solonombre = Mid(nomtot, a + 1, Len(nomtot) - a)
                Exit Sub
            End If
        Next
        solonombre = nomtot
    End Sub
    ''' <summary>
    ''' Searches the whole string for the last dot, folders included, so "eje.ini" → "ini" but
    ''' "C:\v1.2\eje" → "2\eje"; with no dot the input is returned whole.
    ''' </summary>
    Public Sub halla_terminacion(ByVal nomtot As String, ByRef soloterminacion As String)
        Dim a, lon As Integer
        lon = Len(nomtot)
        For a = lon To 1 Step -1
            If Mid(nomtot, a, 1) = "." Then
                soloterminacion = Mid(nomtot, a + 1, Len(nomtot) - a)
                Exit Sub
            End If
        Next
        soloterminacion = nomtot
    End Sub
    ''' <summary>
    ''' True only when the [Config] key programa equals the fixed program identifier exactly; any
    ''' other value, including the "" default passed to IniGet, gives False.
    ''' </summary>
    Sub comprobación_fichero_importado(ByVal nomCFGtot As String, ByRef respuesta As Boolean)
        Dim oCIniArray As New CIniArray
        Dim programa As String
        '------comprueba si que el fichero de configuración es de este programa -----------------------
        programa = oCIniArray.IniGet(nomCFGtot, "Config", "programa", "")
        If programa = "Neptune_Case" Then
            respuesta = True
        Else
            respuesta = False
        End If
    End Sub
    ''' <summary>
    ''' Normalises numeric text to between decimin and decimax decimals by truncation, not rounding.
    ''' "" becomes "0.0", and a missing dot gets ".0". Example: "3,14159", 2, 4 → ".14159" cut to
    ''' ".1415" → "3.1415"; "2.500", 1, 3 → "2.5".
    ''' </summary>
    Sub rut_decimales(ByVal decimin As Integer, ByVal decimax As Integer, ByRef palabra As String)
        Dim a As Integer, ent, dec As String
        If palabra = "" Then palabra = "0.0"
        rutpunto(palabra)
        a = InStr(1, palabra, ".", CompareMethod.Text)
        If a = 0 Then palabra = palabra + ".0"
        a = InStr(1, palabra, ".", CompareMethod.Text)
        ent = Mid(palabra, 1, a - 1)
        ' dec keeps the dot itself, which is why each length test below adds 1 to the digit count.
        dec = Mid(palabra, a, Len(palabra) - a + 1)
        If Len(dec) > decimax + 1 Then dec = Mid(dec, 1, decimax + 1)
        Do Until Len(dec) >= decimin + 1
            dec = dec + "0"
        Loop
        ' Trailing zeros go only while more than decimin digits remain, so zeros needed to reach
        ' decimin stay.
        Do Until Len(dec) <= decimin + 1 Or Mid(dec, Len(dec), 1) <> "0"
            dec = Mid(dec, 1, Len(dec) - 1)
        Loop
        palabra = Trim(ent) + Trim(dec)
    End Sub
    ''' <summary>
    ''' Trims spaces, then keeps only the text before the first tab (code 9), e.g. "
    ''' abc&lt;TAB&gt;def " → "abc".
    ''' </summary>
    Sub rutquitaTAB(ByRef texto As String)
        Dim a As Integer, car, textofin As String
        '------------------comprueba si hay tab------------
        textofin = ""
        texto = Trim(texto)
        If texto = "" Then Exit Sub
        For a = 1 To Len(texto)
            car = Mid(texto, a, 1)
            If Asc(car) = 9 Then
                texto = textofin
                Exit Sub
            Else
                textofin = textofin + car
            End If
        Next
        texto = textofin
    End Sub

    ''' <summary>
    ''' Trims, then cuts at the first character whose Asc code is outside 32–122, so "{", "~",
    ''' accented letters such as ñ and control characters end the text: "PK 1ñ2" → "PK 1".
    ''' </summary>
    Public Sub limpiar_cadena(ByRef texto As String)
        Dim a As Integer
        Dim car As String = ""
        Dim textofin As String = ""
        texto = Trim(texto)
        If texto = "" Then Exit Sub
        For a = 1 To Len(texto)
            car = Mid(texto, a, 1)
            If Asc(car) >= 32 And Asc(car) <= 122 Then
                textofin = textofin + car
            Else
                texto = textofin
                Exit Sub
            End If
        Next
        texto = textofin
    End Sub

    ''' <summary>
    ''' Shows the program's modal message box and returns the pressed result in respuesta. tipo
    ''' chooses which of the three buttons show and their captions, which come from the language
    ''' file via leeretiqueta; an unknown tipo leaves the buttons as the form defines them.
    ''' </summary>
    Public Sub mensaje(ByRef frase As String, ByRef tipo As String, ByRef rotulo As String, ByRef respuesta As Integer)
        Dim oMsgBox As New FormMsgBox

        Dim textoaceptar As String = ""
        Dim textocancel As String = ""
        Dim textoreintent As String = ""
        Dim textosi As String = ""
        Dim textono As String = ""
        Dim textoaceptarTodos As String = ""
        Dim textoañadir As String = ""
        Dim textoSubstituir As String = ""

        textoaceptar = leeretiqueta("mensajes", "Aceptar")
        textocancel = leeretiqueta("mensajes", "Cancelar")
        textoreintent = leeretiqueta("mensajes", "Reintentar")
        textosi = leeretiqueta("mensajes", "Si")
        textono = leeretiqueta("mensajes", "No")
        textoaceptarTodos = leeretiqueta("mensajes", "AceptarTodos")
        textoañadir = leeretiqueta("mensajes", "Añadir")
        textoSubstituir = leeretiqueta("mensajes", "Substituir")
        If tipo = "A" Then    ' un boton con Aceptar 
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = False
            oMsgBox.boton3.Visible = False
            oMsgBox.boton1.Text = textoaceptar
            oMsgBox.boton2.Text = ""
            oMsgBox.boton3.Text = ""
        End If
        If tipo = "AC" Then    ' un boton con Aceptar y Cancel
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = True
            oMsgBox.boton3.Visible = False
            oMsgBox.boton1.Text = textoaceptar
            oMsgBox.boton2.Text = textocancel
            oMsgBox.boton3.Text = ""
        End If
        If tipo = "ACR" Then    ' un boton con Aceptar y Cancel y Reintentar
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = True
            oMsgBox.boton3.Visible = True
            oMsgBox.boton1.Text = textoaceptar
            oMsgBox.boton2.Text = textocancel
            oMsgBox.boton3.Text = textoreintent
        End If
        ' In this layout boton2 carries the Cancelar caption and boton3 AceptarTodos.
        If tipo = "ATC" Then    ' Aceptar, Aceptar todos y Cancelar
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = True
            oMsgBox.boton3.Visible = True
            oMsgBox.boton1.Text = textoaceptar
            oMsgBox.boton2.Text = textocancel
            oMsgBox.boton3.Text = textoaceptarTodos
        End If
        If tipo = "SN" Then    ' un boton con Si y No
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = True
            oMsgBox.boton3.Visible = False
            oMsgBox.boton1.Text = textosi
            oMsgBox.boton2.Text = textono
            oMsgBox.boton3.Text = ""
        End If
        If tipo = "SNC" Then    ' un boton con Si y No y Cancel
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = True
            oMsgBox.boton3.Visible = True
            oMsgBox.boton1.Text = textosi
            oMsgBox.boton2.Text = textono
            oMsgBox.boton3.Text = textocancel
        End If
        If tipo = "ASC" Then    ' un boton con Añadir, Substituir y Cancel
            oMsgBox.boton1.Visible = True
            oMsgBox.boton2.Visible = True
            oMsgBox.boton3.Visible = True
            oMsgBox.boton1.Text = textoañadir
            oMsgBox.boton2.Text = textoSubstituir
            oMsgBox.boton3.Text = textocancel
        End If
        oMsgBox.rotulo = "   " + rotulo
        oMsgBox.frase = Trim(frase)
        oMsgBox.ShowDialog()
        ' Read after ShowDialog returns, so it holds whatever the form set in respuestaMSG while
        ' it was open.
        respuesta = oMsgBox.respuestaMSG
    End Sub

    ''' <summary>
    ''' Reads a label from StartupPath\Idiomas\ plus oProyecto.Fichidioma, or ES.ini when that name
    ''' is blank. oProyecto must already be assigned, since it is read on every call; the return
    ''' type is Object.
    ''' </summary>
    Public Function leeretiqueta(ByVal grupo As String, ByVal etiqueta As String)
        Dim nomidioma, nomidiomaTotal, carpetaPrograma As String
        Dim oIni As New CIniArray
        Dim fraseleida
        '----dada un grupo y una etiqueta te devuelve la frase correspondiente para el idioma actual---------
        carpetaPrograma = Application.StartupPath
        If Trim(oProyecto.Fichidioma) <> "" Then
            nomidiomaTotal = carpetaPrograma + "\Idiomas\" + oProyecto.Fichidioma
        Else
            nomidiomaTotal = carpetaPrograma + "\Idiomas\ES.ini"
        End If
        fraseleida = oIni.IniGet(nomidiomaTotal, grupo, etiqueta, "")
        leeretiqueta = fraseleida
    End Function

    ''' <summary>
    ''' Uppercases and turns each space into an underscore in place, e.g. "eje 1 norte" →
    ''' "EJE_1_NORTE".
    ''' </summary>
    Public Sub DEPURA_NOMBRE(ByRef nombrecap As String)
        Dim a As Integer
        '-----pasa a mayúsculas y cambia los espacios en blanco por "_"-----------------------
        nombrecap = UCase(nombrecap)
        For a = 1 To Len(nombrecap)
            If Mid(nombrecap, a, 1) = " " Then Mid(nombrecap, a, 1) = "_"
        Next
    End Sub


    ''' <summary>
    ''' Returns True when opening the file for writing throws an IOException, taken as the file
    ''' being held by another process. File.OpenWrite creates a missing file, so a nonexistent path
    ''' returns False and leaves an empty file; exceptions of other types reach the caller.
    ''' </summary>
    Public Function comprobar_fichero_abierto(ByVal nombrefichero As String)
        Dim fichbloqueado As Boolean
        fichbloqueado = False
        ' dado un fichero si está bloqueado devuelve true , en caso contrario false
        Try
            Dim fs As IO.FileStream = IO.File.OpenWrite(nombrefichero)
            fs.Close()
        Catch ex As IO.IOException
            ' El archivo está siendo usado por otro proceso
            fichbloqueado = 1
        End Try
        comprobar_fichero_abierto = fichbloqueado
    End Function
    '##############################################################
    '### Rutina que obtiene los campos de datos de una cadena ####
    '############################################################
    Sub rut_obtener_camposdedatos(ByVal linea As String, ByVal separador As String, ByRef mat_campos As Array, ByRef pos As Integer)
        ' Stores the pieces of linea from mat_campos(1) up, leaving index 0 alone, and pos ends as
        ' the count stored; mat_campos must be large enough. Pieces equal to the trimmed separator
        ' are skipped, so with " " the empty pieces from repeated spaces drop: "a  b" → "a","","b"
        ' → pos 2.
        Dim puntero As Integer
        pos = 0
        '---pasa  linea a la variable mat_campos, el resto de divisores es separador , las variables son los campos del registro
        Dim M() As String = Split(linea, separador)
        For puntero = 0 To UBound(M)
            If Not M(puntero) = Trim(separador) Then
                pos = pos + 1
                mat_campos(pos) = M(puntero)
            End If
        Next
    End Sub

    ''' <summary>
    ''' rcl1440 gets chord = length, deflection 0 and turn 0, so the point lies longitraz along
    ''' aztraz with the azimuth kept: from (0,0) at 100 gradians, length 50 → (50, 0).
    ''' </summary>
    Public Sub analiza_recta(ByVal pktraz As Double, ByVal xtraz As Double, ByVal ytraz As Double, ByVal aztraz As Double, ByVal longitraz As Double, ByRef xsal As Double, ByRef ysal As Double, ByRef azsal As Double)
        Dim an, t, pkc, pksal, an_sal As Double
        pksal = pktraz + longitraz
        pkc = pktraz
        an_sal = aztraz
        analiza_rcl1440(xtraz, ytraz, longitraz, 0, an_sal, 0, xsal, ysal, azsal)
    End Sub

    ''' <summary>
    ''' t is the turned angle in gradians (L/R in radians over π/200). The chord leaves at half that
    ''' angle with length 2R·sin(t/2). Example: R 100, L 157.08 → t 100, an 50, chord 141.42,
    ''' azimuth +100. A negative radius turns the other way.
    ''' </summary>
    Sub analiza_circulo(ByVal pktraz As Double, ByVal xtraz As Double, ByVal ytraz As Double, ByVal aztraz As Double, ByVal radiotraz As Double, ByVal longitraz As Double, ByRef xsal As Double, ByRef ysal As Double, ByRef azsal As Double)
        Dim an, t, d, pkc, pksal, an_sal As Double
        'Abcisa
        pkc = pktraz
        an_sal = aztraz
        pksal = pktraz + longitraz
        ' 0.01570796327 is π/200, radians per gradian; the same factor is used throughout the
        ' module.
        t = (pksal - pkc) / radiotraz / 0.01570796327
        an = t / 2
        d = radiotraz * Math.Sin(an * 0.01570796327) * 2
        analiza_rcl1440(xtraz, ytraz, d, an, an_sal, t, xsal, ysal, azsal)
    End Sub

    ''' <summary>
    ''' Finds the clothoid's end point (station pktraz + longitraz) according to the kinds of the
    ''' neighbouring elements. The parameter is made negative when the arc it meets has a negative
    ''' radius, so the series turns the matching way. Into an arc, it works forward from this
    ''' element's start; out of an arc into a straight or clothoid, it works backward from the next
    ''' element's start. Any other pair of kinds leaves xsal, ysal and azsal at 0.
    ''' </summary>
    Sub analiza_rep_clotoide(ByVal pktraz As Double, ByVal xtraz As Double, ByVal ytraz As Double, ByVal aztraz As Double, _
                         ByVal radiotraz As Double, ByVal longitraz As Double, ByVal paramtraz As Double, _
                         ByVal radioanttraz As Double, ByVal radiopostraz As Double, _
                         ByVal pkpostraz As Double, ByVal azpostraz As Double, _
                         ByVal xpostraz As Double, ByVal ypostraz As Double, _
                         ByVal trazoant As String, ByVal trazopos As String, _
                         ByRef xsal As Double, ByRef ysal As Double, ByRef azsal As Double)
        Dim pkc, pkff, xp, yp, azm As Double
        '---primer cuidado es si el trazo es recta y posterior arco y el parametro es positivo ponerlo negativo
        If trazoant = "recta" And trazopos = "arco" And radiopostraz < 0 Then
            If paramtraz > 0 Then
                paramtraz = paramtraz * -1
            End If
        End If

        '---------evaluar si es recta y al final arco---------------------------------------
        If trazoant = "recta" And trazopos = "arco" Then
            If radiopostraz < 0 Then
                If paramtraz > 0 Then
                    paramtraz = paramtraz * -1
                End If
            End If
            pkff = pktraz + longitraz
            pkc = pktraz + longitraz
            analiza_rep_avance(pktraz, aztraz, xtraz, ytraz, longitraz, paramtraz, pkc, xp, yp, azm)
        ElseIf trazoant = "arco" And trazopos = "recta" Then
            '----ini (el pk del arco es pkf-L porque empieza al revés)
            If radioanttraz < 0 Then
                If paramtraz > 0 Then
                    paramtraz = paramtraz * -1
                End If
            End If
            pkc = pktraz + longitraz
            analiza_rep_retroceso(pktraz, aztraz, longitraz, paramtraz, pkpostraz, azpostraz, xpostraz, ypostraz, pkc, xp, yp, azm)
        ElseIf trazoant = "clotoide" And trazopos = "arco" Then
            '------primero la clotoide agudo negativo rentrante
            If radiopostraz < 0 Then
                If paramtraz > 0 Then
                    paramtraz = paramtraz * -1
                End If
            End If
            pkff = pktraz + longitraz
            pkc = pktraz + longitraz
            analiza_rep_avance(pktraz, aztraz, xtraz, ytraz, longitraz, paramtraz, pkc, xp, yp, azm)
        ElseIf trazoant = "arco" And trazopos = "clotoide" Then
            '---antes el arco positivo expandente y pues ini( es pkf-L porque empieza al revés)
            If radioanttraz < 0 Then
                If paramtraz > 0 Then
                    paramtraz = paramtraz * -1
                End If
            End If
            pkc = pktraz + longitraz
            analiza_rep_retroceso(pktraz, aztraz, longitraz, paramtraz, pkpostraz, azpostraz, xpostraz, ypostraz, pkc, xp, yp, azm)
        ElseIf trazoant = "arco" And trazopos = "arco" Then
            '----estudia los dos casos arcos opuestos (positivo negativo positivo)           '
            '-------primero el trozo posterior si esta todo cambiado (agúdo positivo y radio negativo)
            If radiopostraz < 0 Then
                If paramtraz > 0 Then
                    paramtraz = paramtraz * -1
                End If
            End If
            '----mismo radio
            '------        ----------------estudia los 4 casos en los que los radios y los agudos tienen que tener distinto signo
            If radiotraz = radiopostraz And ((radioanttraz < 0 And radiopostraz > 0) Or (radioanttraz > 0 And radiopostraz < 0)) Then
                '--------------de las 4opciones 1.- avance un arco positivo y negativo--------------
                pkff = pktraz + longitraz
                pkc = pkff
                ' This radius equals the next one and the neighbouring radii have opposite signs:
                ' go forward from this element's start.
                analiza_rep_avance(pktraz, aztraz, xtraz, ytraz, longitraz, paramtraz, pkc, xp, yp, azm)
            ElseIf radioanttraz = radiotraz And ((radioanttraz < 0 And radiopostraz > 0) Or (radioanttraz > 0 And radiopostraz < 0)) Then
                '---------retroceso arco
                paramtraz = paramtraz * -1
                ' This radius equals the previous one with opposite-signed neighbours: flip the
                ' parameter, then go backward from the next element.
                pkc = pktraz + longitraz
                analiza_rep_retroceso(pktraz, aztraz, longitraz, paramtraz, pkpostraz, azpostraz, xpostraz, ypostraz, pkc, xp, yp, azm)
            Else
                ' Every other arc-to-arc case, including neighbours of the same sign, is solved as
                ' a transition between the two radii.
                analiza_rep_transici(pktraz, aztraz, xtraz, ytraz, longitraz, paramtraz, radioanttraz, pkpostraz, radiopostraz, xp, yp, azm)
            End If
        End If
        xsal = xp
        ysal = yp
        azsal = azm

    End Sub
    ''' <summary>
    ''' Forward case: arc length runs from pktraz to pkc on a clothoid whose origin is this
    ''' element's start. The local chord is then placed in world axes with the start azimuth.
    ''' </summary>
    Sub analiza_rep_avance(ByVal pktraz As Double, ByVal aztraz As Double, ByVal xtraz As Double, ByVal ytraz As Double, _
                           ByVal longitraz As Double, ByVal paramtraz As Double, ByVal pkc As Double, _
                           ByRef xp As Double, ByRef yp As Double, ByRef azm As Double)
        Dim t, d, an, xorig, yorig, azorig As Double
        '-----------------------avance desde el punto inicial del tramo
        azorig = aztraz
        xorig = xtraz
        yorig = ytraz
        analiza_rcl1530(pktraz, pkc, azorig, paramtraz, t, d, an, xp, yp)
        analiza_rcl2700(azorig, xorig, yorig, t, d, an, xp, yp, azm)

    End Sub
    ''' <summary>
    ''' Backward case: the origin is the next element's start, so k = pkc − pkpostraz is negative
    ''' when pkc lies before it. The negative chord that results is laid out behind that point.
    ''' </summary>
    Sub analiza_rep_retroceso(ByVal pktraz As Double, ByVal aztraz As Double, ByVal longitraz As Double, ByVal paramtraz As Double, ByVal pkpostraz As Double, ByVal azpostraz As Double, ByVal xpostraz As Double, ByVal ypostraz As Double, _
                              ByVal pkc As Double, _
                              ByRef xp As Double, ByRef yp As Double, ByRef azm As Double)
        '-------sirve para estudiar el caso por ejemplo si a un arco positivo de radio positivo le precede una rect
        ' o a una recta le sigue un arco positivo radio positivo
        '-------entonces hay que llegar al punto a partir del punto siguente en retroceso, 
        'como se trata de un inicio retroceder pero tambien un final se llega al punto consultado por avance
        Dim t, d, an, azorig, xorig, yorig As Double
        '-----------------------retroceso desde el punto siguiente del tramo
        azorig = azpostraz
        xorig = xpostraz
        yorig = ypostraz
        analiza_rcl1530(pkpostraz, pkc, azorig, paramtraz, t, d, an, xp, yp)
        analiza_rcl2700(azorig, xorig, yorig, t, d, an, xp, yp, azm)
    End Sub
    ''' <summary>
    ''' Parameters without As are Object and are converted to Double when passed on. Hands rcl1750
    ''' this element's start and end stations together with the radii on both sides.
    ''' </summary>
    Sub analiza_rep_transici(ByVal pktraz, ByVal aztraz, ByVal xtraz, ByVal ytraz, ByVal longitraz, ByVal paramtraz, ByVal radioanttraz, ByVal pkpostraz, ByVal radiopostraz, _
                        ByRef xp, ByRef yp, ByRef azm)
        '--------estudio de transiciones con radios de cambio
        Dim pko, azo, xo, yo, pkff, pkc As Double
        pko = pktraz
        azo = aztraz
        xo = xtraz
        yo = ytraz
        pkff = pkpostraz
        pkc = pktraz + longitraz
        analiza_rcl1750(pktraz, pkpostraz, pko, azo, xo, yo, pkff, pkc, paramtraz, radioanttraz, radiopostraz, xp, yp, azm)
    End Sub
    ''===========================RUTINA analkiza replanteo recta,longitud, junto con el cuadro
    Sub analiza_rcl1440(ByVal xac As Double, ByVal yac As Double, ByVal d As Double, _
                        ByVal an As Double, ByVal azo As Double, ByVal t As Double, _
                        ByRef xp As Double, ByRef yp As Double, ByRef azm As Double)
        ' Lays a chord d from (xac, yac) at azimuth azo+an, so azimuth 0 points along +y and 100
        ' along +x. The outgoing azimuth azo+t is wrapped once: 380+30 → 10, −20 → 380.
        xp = d * Math.Sin((an + azo) * 0.01570796327) + xac
        yp = d * Math.Cos((an + azo) * 0.01570796327) + yac
        azm = t + azo
        If azm < 0 Then
            azm = azm + 400.0#
        ElseIf azm > 400 Then
            azm = azm - 400
        End If
    End Sub

    ''' <summary>
    ''' Clothoid point in local axes for k = pkc − pko. t = k²/(2A²) is the tangent angle in
    ''' radians. The loop sums x = 1 − t²/10 + t⁴/216 − … and y = t/3 − t³/42 + …, then scales both
    ''' by k. It returns the chord d, its deflection an and the turn t in gradians.
    ''' </summary>
    Sub analiza_rcl1530(ByVal pko As Double, ByVal pkc As Double, ByVal azo As Double, ByVal paramtraz As Double, _
                        ByRef t As Double, ByRef d As Double, ByRef an As Double, ByRef xp As Double, ByRef yp As Double)
        Dim k, n, K1, k2, k3, k4, D1, d2, d4, p, f1, f2 As Double
        Dim a3, a4, a5, b3, b4, b5, n2, n4, n3, xp_seg, yp_seg As Double


        xp = 0
        yp = 0
        k = pkc - pko
        ' For k = 0, d, t, xp and yp are 0 and an stays as passed, so analiza_rcl2700 puts the
        ' point on the origin with the azimuth kept.
        If k = 0 Then d = 0#: t = 0: Exit Sub
        t = (k ^ 2) / ((paramtraz ^ 2) * 2)
        n = 0
11:
        ' Term n: p = t^(2n−2)/((2n−2)!·(4n−3)) for x and xp_seg = t^(2n−1)/((2n−1)!·(4n−1)) for
        ' y. n2 and n4 build the factorials, and d holds only a denominator until it is
        ' overwritten below.
        n = n + 1
        a3 = n + 1     '--valores para la formula An=(-1)^(n-1)*t^(an)/(As!(dn))
        b3 = n * 2 - 2
        d = n * 4 - 3
        a4 = n * 2 - 1
        b4 = n * 4 - 1
        n2 = 1
        For n3 = 1 To b3 - 1
            n2 = n2 * (n3 + 1)
        Next n3
        n4 = 1
        For n3 = 1 To a4 - 1
            n4 = n4 * (n3 + 1)
        Next n3
        p = t ^ b3 / (n2 * d)
        '--------rutina seno
        xp_seg = t ^ a4 / (n4 * b4)
        ' Signs alternate, + for odd n. Example A 100, k 100: t 0.5, x = 1 − 0.025 + 0.000289 − …,
        ' y = 0.16667 − 0.002976 + …, about (97.53, 16.37) after scaling.
        xp = (-1) ^ (n + 1) * p + xp
        yp = (-1) ^ (n + 1) * xp_seg + yp
        ' The loop ends after the first x term no larger than 1e-5, which is itself added; in the
        ' example that is n = 4 (about 1.7e-6).
        If Math.Abs(p) > 0.00001 Then GoTo 11
        xp = xp * k
        yp = yp * k
        ' The deflection from the tangent is atan(y/x), changed to gradians. d = x/cos(an) is the
        ' chord; in the example an ≈ 10.59 and d ≈ 98.89.
        an = Math.Atan(yp / xp)
        an = an / 0.01570796327
        d = xp / Math.Cos(an * 0.01570796327)
        ' The turn is clockwise (azimuth rising) only when the parameter and k share a sign;
        ' otherwise an and t are negated to mirror the curve.
        If (paramtraz > 0 And k <= 0) Then
            an = -an
            t = -t
        ElseIf (paramtraz <= 0 And k > 0) Then
            an = -an
            t = -t
        End If
        ' The conversion to gradians comes after the sign rule; 0.5 rad in the example → about
        ' 31.83, which analiza_rcl2700 adds to the azimuth.
        t = t / 0.01570796327
    End Sub
    ''' <summary>
    ''' Puts the local result into world axes with the same chord-and-turn formula as
    ''' analiza_rcl1440, overwriting the local xp and yp that analiza_rcl1530 left.
    ''' </summary>
    Sub analiza_rcl2700(ByVal azo As Double, ByVal xo As Double, ByVal yo As Double, ByVal t As Double, ByVal d As Double, ByVal an As Double, ByRef xp As Double, ByRef yp As Double, ByRef azm As Double)

        xp = d * Math.Sin((an + azo) * 0.01570796327) + xo
        yp = d * Math.Cos((an + azo) * 0.01570796327) + yo
        '--------obtencion del nuevo azimut
        azm = t + azo
        If azm < 0 Then
            azm = azm + 400.0#
        ElseIf azm > 400 Then
            azm = azm - 400
        End If
    End Sub

    ''' <summary>
    ''' Transition between two radii on one clothoid. A point of radius R lies A²/R from the
    ''' clothoid's zero-curvature origin, where the tangent has turned A²/(2R²) radians. The routine
    ''' shifts station and azimuth back to that origin and recovers its coordinates, then lays out
    ''' the end station from it.
    ''' </summary>
    Sub analiza_rcl1750(ByVal pktraz As Double, ByVal pkpostraz As Double, ByVal pko As Double, ByVal azo As Double, ByVal xo As Double, ByVal yo As Double, ByVal pkff As Double, ByVal pkc As Double, ByVal paramtraz As Double, _
                               ByVal radioanttraz As Double, ByVal radiopostraz As Double, ByRef xp As Double, ByRef yp As Double, ByRef azm As Double)
        Dim an, d3, t, d, L, Lp, pkff2 As Double
        Dim t3, L3, L30 As Double
        Dim radiodestino, radioactual As Double

        '-----------------------caso partiendo de un principio se pide una central a pk-------------
        '----------(RADIOS DE CAMBIO sin decimal)--------
        radiodestino = Math.Abs(radiopostraz)
        radioactual = Math.Abs(radioanttraz)
        d3 = (paramtraz ^ 2) / radiodestino
        ' Values for the start radius: L3 is the length from the origin and t3 the turn in
        ' gradians. Example A 100, R 200: L3 50, t3 0.125 rad ≈ 7.96.
        t3 = ((paramtraz ^ 2) / (radioactual ^ 2 * 2)) / 0.01570796327         '----aumentar radio----signo + 
        L3 = (paramtraz ^ 2) / radioactual
        L30 = pkc
        ' When the radius shrinks the origin lies behind the start, so the length and turn are
        ' negated and the additions below step back.
        If (radiodestino < radioactual) Then
            L3 = -L3
            t3 = -t3
        Else
            d3 = -d3
        End If
        '<<<<<<<<<<<<<<<<<<<<<<<<<fin calclos 3ºs radios de cambio
        '**************************************************************************
        If paramtraz < 0 Then t3 = -t3
        '-----comprobaciones para obtener pko,azo,pkf,xo,yo,pnitras ....
        pko = pko + L3
        azo = azo + t3
        pkff = pko + d3
        ' pkc is first the real start station, so the next call gives the chord from the origin to
        ' the start.
        pkc = pktraz
        'fin de estudio de radio de cambio ot trazo
        analiza_rcl1530(pko, pkc, azo, paramtraz, t3, L, Lp, xp, yp)
        ' Steps back along that chord from the start's coordinates to reach the origin's; L30
        ' saved the end station before pkc was reused.
        xo = xo - L * Math.Sin((Lp + azo) * 0.01570796327)
        pkc = L30
        yo = yo - L * Math.Cos((Lp + azo) * 0.01570796327)
        '<<<<<<<<<<<<<<<<<<<<<<<<<<<ATENCION ya puede ir  pk2 a pkf
        pkff = pkpostraz
        ' This second call runs from the origin to the end station. Its outputs replace the first
        ' call's and are laid out from the origin.
        analiza_rcl1530(pko, pkc, azo, paramtraz, t3, L, Lp, xp, yp)
        analiza_rcl2700(azo, xo, yo, t3, L, Lp, xp, yp, azm)

    End Sub

End Module
