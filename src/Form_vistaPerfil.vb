''' <summary>
''' Draws a side profile of the box against sea level, the seabed and a tolerance line, as a bitmap
''' shown in ventaPerfil. Load, a face change in comboVertices and RefrescarPerfil each call
''' rut_leervalores and then dibujar_Perfil. Resize only redraws. rut_leervalores copies sizes and
''' corner elevations from oCajon and oProyecto into the fields, then picks the face width, the two
''' bottom-vertex elevations and their labels from the combo index, and dibujar_Perfil reads only
''' those fields. The scale and the sea-level pixel row are kept in fields between redraws, so the
''' picture stays put unless that row moves by more than one pixel.
''' </summary>
Public Class Form_vistaPerfil
    Dim anchocajon As Double
    Dim largocajon As Double
    Dim altocajon As Double
    Dim cotafondo As Double
    Dim toleranciafondo As Double
    '
    Dim Xv1inf As Double
    Dim Yv1inf As Double
    Dim Zv1inf As Double
    '
    Dim Xv2inf As Double
    Dim Yv2inf As Double
    Dim Zv2inf As Double
    '
    Dim Xv3inf As Double
    Dim Yv3inf As Double
    Dim Zv3inf As Double
    '
    Dim Xv4inf As Double
    Dim Yv4inf As Double
    Dim Zv4inf As Double
    '
    Dim Zv1sup As Double
    Dim Zv2sup As Double
    Dim Zv3sup As Double
    Dim Zv4sup As Double
    '
    Dim anchocara As Double
    '
    Dim profundidad As Double
    Dim toleranciaprofundidad As Double
    ''' <summary>
    ''' Elevation of the selected face's left bottom vertex minus its right one, always cota1 -
    ''' cota2; it is the vertical leg when the face width is projected onto the horizontal.
    ''' </summary>
    Dim difcotavertices As Double
    Dim cota1 As Double
    Dim cota2 As Double
    '
    Dim verticeMasAlto As Double
    ''' <summary>
    ''' Kept between calls and zero before the first draw; dibujar_Perfil updates them only when the
    ''' sea-level row moves by more than one pixel.
    ''' </summary>
    Dim escalaPerfilAnterior As Double
    Dim YnivelMarPixelesAnterior As Double
    '
    Dim txtIz As String
    Dim txtDe As String


    ''' <summary>
    ''' Setting SelectedIndex to 0 changes it from -1, which raises SelectedIndexChanged and draws
    ''' once already; the explicit calls then read and draw again.
    ''' </summary>
    Private Sub Form_vistaPerfil_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load 'PerfilLOAD
        comboVertices.Items.Clear()
        comboVertices.Items.Add("Vista Lateral Izquierda")
        comboVertices.Items.Add("Vista Frontal")
        comboVertices.Items.Add("Vista Lateral Derecha")
        comboVertices.Items.Add("Vista Trasera")
        comboVertices.SelectedIndex = 0
        rut_leervalores()
        dibujar_Perfil()

    End Sub

    ''' <summary>
    ''' Keeps the picture box under a 36-pixel strip for the combo and fills the rest of the client
    ''' area. It redraws only with a face selected and a positive size, because a Bitmap of zero
    ''' width or height cannot be created.
    ''' </summary>
    Private Sub Form_vistaPerfil_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        ventaPerfil.Top = 36
        ventaPerfil.Left = 0
        ventaPerfil.Height = Me.ClientSize.Height - ventaPerfil.Top
        ventaPerfil.Width = Me.ClientSize.Width
        If comboVertices.SelectedIndex >= 0 AndAlso ventaPerfil.Width > 0 AndAlso ventaPerfil.Height > 0 Then
            dibujar_Perfil()
        End If
    End Sub

    ''' <summary>
    ''' Items 1 to 4 of ListaPuntos are the top corners and 5 to 8 the bottom ones. An index outside
    ''' 0 to 3 leaves the previous face values. At the end profundidad is set to -cotafondo, so a
    ''' seabed elevation of -12 gives a depth of 12.
    ''' </summary>
    Private Sub rut_leervalores()
        '
        anchocajon = oCajon.Ancho
        largocajon = oCajon.Largo
        altocajon = oCajon.Alto
        '
        cotafondo = oProyecto.referen_CotaFondo
        toleranciafondo = oProyecto.referen_ToleranciaFondo
        '
        Zv1sup = oCajon.ListaPuntos(1).z_utm
        verticeMasAlto = Zv1sup '
        Zv2sup = oCajon.ListaPuntos(2).z_utm
        If Zv2sup > verticeMasAlto Then verticeMasAlto = Zv2sup
        Zv3sup = oCajon.ListaPuntos(3).z_utm
        If Zv3sup > verticeMasAlto Then verticeMasAlto = Zv3sup
        Zv4sup = oCajon.ListaPuntos(4).z_utm
        If Zv4sup > verticeMasAlto Then verticeMasAlto = Zv4sup
        '
        Xv1inf = oCajon.ListaPuntos(5).X_utm    'vertice 1 inferior
        Yv1inf = oCajon.ListaPuntos(5).y_utm
        Zv1inf = oCajon.ListaPuntos(5).z_utm
        Xv2inf = oCajon.ListaPuntos(6).X_utm    'vertice 2 inferior
        Yv2inf = oCajon.ListaPuntos(6).y_utm
        Zv2inf = oCajon.ListaPuntos(6).z_utm
        Xv3inf = oCajon.ListaPuntos(7).X_utm    'VERtice 3 inferior
        Yv3inf = oCajon.ListaPuntos(7).y_utm
        Zv3inf = oCajon.ListaPuntos(7).z_utm
        Xv4inf = oCajon.ListaPuntos(8).X_utm    'vertice 4 inferior
        Yv4inf = oCajon.ListaPuntos(8).y_utm
        Zv4inf = oCajon.ListaPuntos(8).z_utm
        '
        '
        If comboVertices.SelectedIndex = 0 Then
            anchocara = largocajon
            difcotavertices = Zv2inf - Zv1inf '
            cota1 = Zv2inf 'vertice izquierdo
            cota2 = Zv1inf 'vertice derecho
            txtIz = 2 'vertice izquierdo
            txtDe = 1 'vertice derecho
            '
        End If

        '
        If comboVertices.SelectedIndex = 1 Then
            anchocara = anchocajon
            difcotavertices = Zv3inf - Zv2inf '
            cota1 = Zv3inf 'vertice izquierdo
            cota2 = Zv2inf 'vertice derecho
            txtIz = 3 'vertice izquierdo
            txtDe = 2 'vertice derecho
            '
        End If

        If comboVertices.SelectedIndex = 2 Then
            anchocara = largocajon
            difcotavertices = Zv4inf - Zv3inf '
            cota1 = Zv4inf 'vertice izquierda
            cota2 = Zv3inf 'vertice derecha
            txtIz = 4 'vertice izquierda
            txtDe = 3 'vertice derecha
            '
        End If

        '
        If comboVertices.SelectedIndex = 3 Then
            anchocara = anchocajon
            difcotavertices = Zv1inf - Zv4inf '
            cota1 = Zv1inf 'vertice izquierda
            cota2 = Zv4inf 'vertice derecha
            txtIz = 1 'vertice izquierda
            txtDe = 4 'vertice derecha
            '
        End If
        '
        profundidad = -cotafondo
        '

    End Sub
    '
    Private Sub dibujar_Perfil()
        '**************************************************************
        Dim SB As New SolidBrush(Color.White) 'para el texto
        '
        Dim bmpformaVistaPlanta As New Bitmap(ventaPerfil.Width, ventaPerfil.Height)
        Dim GrafirmaVistaPlanta As Graphics = Graphics.FromImage(bmpformaVistaPlanta)
        ' The new bitmap is assigned before the old image is disposed, so the picture box never
        ' holds a disposed image.
        Dim imagenAnterior As Image = ventaPerfil.Image
        ventaPerfil.Image = bmpformaVistaPlanta 'para que contenga la figura.
        If imagenAnterior IsNot Nothing Then imagenAnterior.Dispose()
        '
        'CALCULOS ESCALA.
        Dim Xc As Double
        Dim Yc As Double
        '
        Dim altocentimetroPerfil As Double
        Dim anchocentimetroPerfil As Double
        Dim mayorcota As Double
        Dim inf As Double
        Dim escalaPerfil As Double
        Dim anchoalcaje As Double
        Dim altoalcaje As Double
        '
        Dim margen As Integer = 40
        '
        altocentimetroPerfil = ventaPerfil.Height - margen * 2
        anchocentimetroPerfil = ventaPerfil.Width - margen * 2
        '
        If verticeMasAlto > 0 Then
            mayorcota = profundidad + verticeMasAlto
            inf = verticeMasAlto
        Else
            mayorcota = profundidad
            inf = 0
        End If

        '
        If altocentimetroPerfil / mayorcota < anchocentimetroPerfil / anchocara Then
            escalaPerfil = altocentimetroPerfil / mayorcota
        Else
            escalaPerfil = anchocentimetroPerfil / anchocara
        End If
        '
        '
        anchoalcaje = anchocara * escalaPerfil
        altoalcaje = mayorcota * escalaPerfil
        '
        'calculo del origen de coordenadas horizontales imaginario.
        Xc = (ventaPerfil.Width - anchoalcaje) / 2

        '
        'calculo del origen de coordenadas.
        Yc = ((ventaPerfil.Height - altoalcaje) / 2)

        '
        'calculo de la horizontal imaginaria donde pasa la 
        Dim YnivelMarPixeles As Double
        ' Sea level lies inf metres below the block top. With Yc 40, inf 3 and scale 20 it is at
        ' row 100.
        YnivelMarPixeles = (Yc) + (inf) * escalaPerfil
        'Nivel del Mar, en pixeles
        If YnivelMarPixeles < YnivelMarPixelesAnterior - 1 Or YnivelMarPixeles > YnivelMarPixelesAnterior + 1 Then
            YnivelMarPixelesAnterior = YnivelMarPixeles
            escalaPerfilAnterior = escalaPerfil
        End If

        '
        escalaPerfil = escalaPerfilAnterior
        '
        '
        Dim Yniveldelmar As Double = Math.Round(YnivelMarPixelesAnterior) 'Yniveldelmar lo marcaba el Yniveldelmar en Pixeles, no lo hacia con maxcota y 0 del plano
        Dim X1 As Double
        Dim Y1 As Double
        Dim X2 As Double
        Dim Y2 As Double
        '
        Dim X1perfil As Double
        Dim Y1perfil As Double
        Dim X2perfil As Double
        Dim Y2perfil As Double
        '
        Dim anguloRadiales As Double
        '
        Dim XbordeInf1 As Double
        Dim YbordeInf1 As Double
        Dim XbordeInf2 As Double
        Dim YbordeInf2 As Double
        '
        Dim anguloBordeCajon As Double
        Dim angulo_lateral As Double
        '
        '*******************************




        '*****************************************************
        'Nivel del Mar, Recta color azul inferior.
        '**************************************************
        X1 = 0
        Y1 = Yniveldelmar
        X2 = ventaPerfil.Width
        Y2 = Y1
        pinta_recta3(GrafirmaVistaPlanta, X1, Y1, X2, Y2, 1, 2, Color.Aqua, 255)
        '
        'FONDO
        X1 = 0
        ' The seabed row is sea level plus depth times scale, 100 + 12*20 = 340 in the example,
        ' and is filled with blue down to the bottom edge.
        Y1 = Yniveldelmar + (profundidad) * escalaPerfil
        X2 = ventaPerfil.Width
        Y2 = Y1
        nuevoDrawRectangulo(GrafirmaVistaPlanta, X1, Y1, ventaPerfil.Width, (ventaPerfil.Height - Y1), 1, 1, 2, _
                Color.Blue, Color.Blue, 255)

        '
        'Recta que corta el Fondo, paralela al Yniveldelmar Roja
        X1 = 0
        ' Subtracting the tolerance from the depth puts the red line above the seabed; a tolerance
        ' of 0.5 gives row 330.
        Y1 = Yniveldelmar + (profundidad - toleranciafondo) * escalaPerfil
        X2 = ventaPerfil.Width
        Y2 = Y1
        pinta_recta3(GrafirmaVistaPlanta, X1, Y1, X2, Y2, 2, 1, Color.Red, 255)

        '
        Dim W As Double
        '
        'Grosor
        Dim grosor As Integer = 1
        Dim interv As Integer = 2
        Dim colorLinea As Color = Color.LimeGreen
        Dim TRANSP As Integer = 255
        '
        'Dibujo Vertice Izquierda
        X1perfil = Xc 'vertice izquierdo
        ' A negative elevation gives a larger Y, below sea level. The right vertex is offset by
        ' the horizontal projection sqrt(anchocara² - difcotavertices²): a 10 m face with a 6 m
        ' difference spans 8 m, or 160 px at scale 20.
        Y1perfil = Yniveldelmar + (-cota1) * escalaPerfil
        X2perfil = X1perfil + (Math.Sqrt(anchocara ^ 2 - difcotavertices ^ 2)) * escalaPerfil 'vertice derecho - aqui esta el ANGULO 
        Y2perfil = Yniveldelmar + (-cota2) * escalaPerfil
        pinta_recta3(GrafirmaVistaPlanta, X1perfil, Y1perfil, X2perfil, Y2perfil, grosor, interv, colorLinea, TRANSP)
        nuevoDrawText(GrafirmaVistaPlanta, "Courier New", 14, "normal", _
                SB, txtIz, X1perfil - 20, Y1perfil - 10) 'NORMAL
        nuevoDrawText(GrafirmaVistaPlanta, "Courier New", 14, "normal", _
                SB, txtDe, X2perfil + 5, Y2perfil - 10) ' 
        '
        halla_angulo_centesimal(X1perfil, Y1perfil, X2perfil, Y2perfil, anguloRadiales)
        '
        angulo_lateral = anguloRadiales
        '
        anguloBordeCajon = angulo_lateral + 100
        If anguloBordeCajon > 400 Then anguloBordeCajon = anguloBordeCajon - 400
        '
        analiza_recta(0, X1perfil, Y1perfil, anguloBordeCajon, _
                      altocajon * escalaPerfil, _
                      XbordeInf1, YbordeInf1, W)
        pinta_recta3(GrafirmaVistaPlanta, X1perfil, Y1perfil, _
                     XbordeInf1, YbordeInf1, grosor, interv, colorLinea, TRANSP)
        analiza_recta(0, X2perfil, Y2perfil, anguloBordeCajon, _
                      altocajon * escalaPerfil, _
                      XbordeInf2, YbordeInf2, W)
        pinta_recta3(GrafirmaVistaPlanta, X2perfil, Y2perfil, _
                     XbordeInf2, YbordeInf2, grosor, interv, colorLinea, TRANSP)

        pinta_recta3(GrafirmaVistaPlanta, XbordeInf1, YbordeInf1, _
                    XbordeInf2, YbordeInf2, grosor, interv, colorLinea, TRANSP)
        '
        Dim Y As Double
        '
        'Rayas Horizontales Altura
        grosor = 1
        interv = 1
        colorLinea = Color.White
        TRANSP = 255

        ' White 4-pixel ticks one metre apart, first down from sea level to the bottom edge and
        ' then up to the top. The sea-level tick is drawn in both passes.
        Y = Math.Round(Yniveldelmar)
        Do
            X1 = 0
            Y1 = Y
            X2 = 4
            Y2 = Y
            pinta_recta3(GrafirmaVistaPlanta, X1, Y1, X2, Y2, grosor, interv, colorLinea, TRANSP)
            If Not (Y + (1) * escalaPerfil < ventaPerfil.Height) Then Exit Do
            Y = Y + (1) * escalaPerfil
        Loop
        '
        Y = Math.Round(Yniveldelmar)
        Do
            X1 = 0
            Y1 = Y
            X2 = 4
            Y2 = Y
            pinta_recta3(GrafirmaVistaPlanta, X1, Y1, X2, Y2, grosor, interv, colorLinea, TRANSP)
            If Not (Y - (1) * escalaPerfil > 0) Then Exit Do
            Y = Y - (1) * escalaPerfil
        Loop
        '
        Dim intervTextos As Single
        Dim SizeLetraTextos As Single
        Dim CosLineaTextos As Integer = 5
        '
        SizeLetraTextos = (2 * escalaPerfil) - (1 * escalaPerfil)
        '
        intervTextos = 1
        If SizeLetraTextos < 10 Then intervTextos = 2
        Dim Yniveldelmarcero As Double = Math.Round(Yniveldelmar)
        Dim Numtexto As Single = 0
        Y = Yniveldelmarcero
        ' Labels give the distance from sea level in metres, counting up from 0 in both
        ' directions, so depths and heights both read as positive. Str adds a leading space to
        ' positive numbers.
        Do
            X1 = 0
            Y1 = Y
            X2 = 4
            Y2 = Y
            nuevoDrawText(GrafirmaVistaPlanta, "Courier New", 8, "normal", _
                SB, Str(Numtexto), CosLineaTextos, Y - 8)
            If Not (Y + (intervTextos) * escalaPerfil < ventaPerfil.Height) Then Exit Do
            Y = Y + (intervTextos) * escalaPerfil
            Numtexto = Numtexto + intervTextos
        Loop
        '
        Y = Yniveldelmarcero
        Numtexto = 0
        Do
            X1 = 0
            Y1 = Y
            X2 = 4
            Y2 = Y
            nuevoDrawText(GrafirmaVistaPlanta, "Courier New", 8, "normal", _
               SB, Str(Numtexto), CosLineaTextos, Y - 8)
            If Not (Y - (intervTextos) * escalaPerfil > 0) Then Exit Do
            Y = Y - (intervTextos) * escalaPerfil
            Numtexto = Numtexto + intervTextos
        Loop
        ' Only the Graphics and the brush are released; the bitmap stays in use by the picture
        ' box.
        GrafirmaVistaPlanta.Dispose()
        SB.Dispose()

    End Sub

    ''' <summary>
    ''' The face values depend on the selected index, so they must be read again before drawing.
    ''' </summary>
    Private Sub comboVertices_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles comboVertices.SelectedIndexChanged
        rut_leervalores()
        dibujar_Perfil()

    End Sub
    '
    Public Sub RefrescarPerfil()
        rut_leervalores()
        dibujar_Perfil()

    End Sub

End Class
