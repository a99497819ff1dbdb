' Draws the live overlay for the plan view: the current background bitmap, then GPS antenna
' markers, active control points, a box outline with pitch/roll/yaw readouts, and the measuring
' line and capture and zoom rectangles. Other code sets the public coordinate, style and flag
' fields, then calls dibujar_Moviles to repaint. Each repaint builds a new bitmap the size of
' Form1.ventaplan and makes it the control's image. It copies Bmp_copia onto that bitmap and draws
' each enabled overlay on top. determinar_cuadrante only places the vertex labels of the box.
Imports System.Drawing.Drawing2D
Public Class cMoviles
    ''' <summary>
    ''' The drawing loop reads items late-bound, so each one needs the members activado, coordx,
    ''' coordy, radio, color (an ARGB integer), grosor, tipo and nombre.
    ''' </summary>
    Public ListaPuntosControl As Collection
    Public GPS1conectado, GPS2conectado, GPS3conectado As Boolean

    ''' <summary>
    ''' A state of 0 on any receiver turns the readouts into dashes, and any state above 0 lets that
    ''' marker be drawn. The box gets colorCajon only when all three states equal 4.
    ''' </summary>
    Public GPS1estado, GPS2estado, GPS3estado As Integer
    Public xextremo1GPS1, yextremo1GPS1, xextremo2GPS1, yextremo2GPS1 As Double
    Public xextremo1GPS2, yextremo1GPS2, xextremo2GPS2, yextremo2GPS2 As Double
    Public xextremo1GPS3, yextremo1GPS3, xextremo2GPS3, yextremo2GPS3 As Double
    Public radioGPS, grosorlineaGPS As Integer
    Public colorGPS1, colorGPS2, colorGPS3 As New System.Drawing.Color
    Public tipolineaGPS, tipolineacruz, tipolineadireccionGPS As Integer
    Public grosorGPS, grosorCruz As Integer

    ''' <summary>
    ''' Corners A to D of the top face (sup) and the bottom face (inf) of the box. Edges join them
    ''' in the order A, B, C, D, and each top corner joins the bottom corner with the same letter.
    ''' </summary>
    Public xextremoAsupcajon, yextremoAsupcajon, xextremoBsupcajon, yextremoBsupcajon As Double
    Public xextremoCsupcajon, yextremoCsupcajon, xextremoDsupcajon, yextremoDsupcajon As Double
    Public xextremoAinfcajon, yextremoAinfcajon, xextremoBinfcajon, yextremoBinfcajon As Double
    Public xextremoCinfcajon, yextremoCinfcajon, xextremoDinfcajon, yextremoDinfcajon As Double
    Public xcentrosupcajon, ycentrosupcajon As Double
    Public colorCajon As New System.Drawing.Color
    Public radiocentrocajon As Integer
    Public tipolineaCajon, grosorCajon, grosorCajoninf As Integer
    ''' <summary>
    ''' The percent or degree variant of pitch and roll is shown according to the project's unit
    ''' settings. Yaw is shown only when ejecargado is True.
    ''' </summary>
    Public valorPitchCiento, valorPitchGrados, valorRollCiento, valorRollGrados, valorYaw As Double

    Public xextremo1medir, yextremo1medir, xextremo2medir, yextremo2medir As Double
    Public colormedir As New System.Drawing.Color
    Public tipolineamedir, grosormedir As Integer

    Public xextremo1circulocaptura, yextremo1circulocaptura, radiocirculocaptura As Double
    Public colorcirculocaptura As New System.Drawing.Color
    Public tipolineacirculocaptura, grosorcirculocaptura As Integer

    Public xextremo1cuadrocaptura, yextremo1cuadrocaptura, anchuracuadrocaptura, alturacuadrocaptura As Double
    Public colorcuadrocaptura As New System.Drawing.Color
    Public tipolineacuadrocaptura, grosorcuadrocaptura As Integer
    Public capturar As Boolean = False
    Public tipoPuntcapturado As String

    Public xextremo1cuadrozoom, yextremo1cuadrozoom, anchuracuadrozoom, alturacuadrozoom As Double
    Public colorcuadrozoom As New System.Drawing.Color
    Public tipolineacuadrozoom, grosorcuadrozoom As Integer


    ''' <summary>
    ''' Each flag turns its overlay on independently. Only the GPS block, which includes the box and
    ''' the readouts, depends on GPSactivo.
    ''' </summary>
    Public GPSactivo, Medicionactivo, circulocapturaactivo, cuadrocapturaactivo, cuadrozoomactivo As Boolean

    ''' <summary>
    ''' Resets geometry and style fields to zero, colours to Azure and overlay flags to False. The
    ''' connection flags, states, box fields and colorCajon are not touched, so they keep the
    ''' language defaults: False, 0 and Color.Empty.
    ''' </summary>
    Public Sub New()
        ListaPuntosControl = New Collection
        xextremo1GPS1 = 0 : yextremo1GPS1 = 0 : xextremo2GPS1 = 0 : yextremo2GPS1 = 0
        xextremo1GPS2 = 0 : yextremo1GPS2 = 0 : xextremo2GPS2 = 0 : yextremo2GPS2 = 0
        xextremo1GPS3 = 0 : yextremo1GPS3 = 0 : xextremo2GPS3 = 0 : yextremo2GPS3 = 0
        radioGPS = 0
        grosorlineaGPS = 0
        colorGPS1 = Color.Azure
        colorGPS2 = Color.Azure
        colorGPS3 = Color.Azure
        tipolineaGPS = 0
        tipolineacruz = 0
        tipolineadireccionGPS = 0
        grosorGPS = 0
        grosorCruz = 0

        xextremo1medir = 0 : yextremo1medir = 0 : xextremo2medir = 0 : yextremo2medir = 0
        colormedir = Color.Azure
        tipolineamedir = 0
        grosormedir = 0

        xextremo1circulocaptura = 0 : yextremo1circulocaptura = 0 : radiocirculocaptura = 0
        colorcirculocaptura = Color.Azure
        tipolineacirculocaptura = 0
        grosorcirculocaptura = 0

        xextremo1cuadrocaptura = 0 : yextremo1cuadrocaptura = 0 : anchuracuadrocaptura = 0 : alturacuadrocaptura = 0
        colorcuadrocaptura = Color.Azure
        tipolineacuadrocaptura = 0
        grosorcuadrocaptura = 0
        capturar = False : tipoPuntcapturado = ""

        xextremo1cuadrozoom = 0 : yextremo1cuadrozoom = 0 : anchuracuadrozoom = 0 : alturacuadrozoom = 0
        colorcuadrozoom = Color.Azure
        tipolineacuadrozoom = 0
        grosorcuadrozoom = 0

        GPSactivo = False
        Medicionactivo = False
        circulocapturaactivo = False : cuadrocapturaactivo = False : cuadrozoomactivo = False
 
    End Sub

    ''' <summary>
    ''' Repaints the whole overlay from scratch on every call. Nothing drawn in a previous call
    ''' survives, because each call starts again from Bmp_copia.
    ''' </summary>
    Sub dibujar_Moviles()
        Dim imag As Bitmap
        Dim g As Graphics
        Dim color3 As Color
        Dim coordx, coordy, radio As Double
        Dim colorpunto As Color
        ' The background colour decides the text colour: text is white on a black background and
        ' black on any other.
        Dim color1 As System.Drawing.Color = Form1.ventaplan.BackColor
        Dim grosor As Integer
        Dim nombre As String
        Dim Brocha As New SolidBrush(Color.White)
        Dim textopitch, textoroll, textoyaw As String
        Dim tipo As Integer
        ' ToArgb compares only the colour value. Color equality would also compare the named or
        ' known-colour state, so a plain comparison could fail for a black that came from
        ' FromArgb.
        If color1.ToArgb = Color.Black.ToArgb Then
            Brocha.Color = Color.White

        Else
            Brocha.Color = Color.Black
        End If
        Dim xanterior, yanterior As Double
        ' Returns before creating a bitmap, because a Bitmap with a zero width or height throws an
        ' ArgumentException.
        If Form1.ventaplan.Width = 0 Or Form1.ventaplan.Height = 0 Then Exit Sub

        Try
            imag = New Bitmap(Form1.ventaplan.Width, Form1.ventaplan.Height)
            g = Graphics.FromImage(imag)
            ' The previous image is disposed only when it is not Bmp_copia. Bmp_copia is redrawn
            ' as the background on every call, so disposing it would break the next repaint.
            Dim anterior As Image = Form1.ventaplan.Image
            Form1.ventaplan.Image = imag
            If anterior IsNot Nothing AndAlso anterior IsNot Bmp_copia Then anterior.Dispose()

            ' imag now points at the background, but g still draws into the new bitmap that the
            ' control already shows. The background is painted first so that every overlay lands
            ' on top of it.
            imag = Bmp_copia
            g.DrawImage(imag, New Point(0, 0))
            If GPSactivo = True Then

                ' The readouts need all three receivers connected. If any of them has state 0,
                ' dashes are shown instead of numbers.
                If GPS1conectado = True And GPS2conectado = True And GPS3conectado = True Then
                    If GPS1estado = 0 Or GPS2estado = 0 Or GPS3estado = 0 Then
                        textopitch = "Pitch: - - -"
                        textoroll = "Roll : - - -"
                        textoyaw = "Yaw  : - - -"
                    Else
                        If oProyecto.cajon_unidadesPitch = 0 Then
                            textopitch = "Pitch: " + Format(valorPitchCiento, "0.0000") + "%"
                        Else
                            textopitch = "Pitch: " + Format(valorPitchGrados, "0.0000") + "g"
                        End If
                        If oProyecto.cajon_unidadesRoll = 0 Then
                            textoroll = "Roll : " + Format(valorRollCiento, "0.0000") + "%"
                        Else
                            textoroll = "Roll : " + Format(valorRollGrados, "0.0000") + "g"
                        End If
                        If ejecargado = True Then
                            textoyaw = "Yaw  : " + Format(valorYaw, "0.0000") + "g"
                        Else
                            textoyaw = ""
                        End If
                    End If

                    ' The three lines are 25 pixels apart at x 10. The yaw line may be an empty
                    ' string.
                    nuevoDrawRotatedText(g, "Courier New", 16, "negrita", Brocha, textopitch, 10, 10, 0)
                    nuevoDrawRotatedText(g, "Courier New", 16, "negrita", Brocha, textoroll, 10, 35, 0)
                    nuevoDrawRotatedText(g, "Courier New", 16, "negrita", Brocha, textoyaw, 10, 60, 0)
                End If

                If oProyecto.GPS_mostrar = "true" Then
                    ' Each marker is a circle of radius radioGPS plus a cross of the same
                    ' half-length. For example, a centre of (100, 50) with radioGPS 5 gives a
                    ' horizontal stroke from (95, 50) to (105, 50). The label sits 3 pixels right
                    ' of and 10 pixels above the centre after CInt rounding.
                    If GPS1conectado = True And GPS1estado > 0 Then
                        pinta_circulo3(g, xextremo1GPS1, yextremo1GPS1, radioGPS, tipolineaGPS, grosorGPS, colorGPS1, 255)
                        pinta_recta3(g, xextremo1GPS1 - radioGPS, yextremo1GPS1, xextremo1GPS1 + radioGPS, yextremo1GPS1, tipolineacruz, grosorCruz, colorGPS1, 255)
                        pinta_recta3(g, xextremo1GPS1, yextremo1GPS1 - radioGPS, xextremo1GPS1, yextremo1GPS1 + radioGPS, tipolineacruz, grosorCruz, colorGPS1, 255)
                        nuevoDrawRotatedText(g, "Arial", 8, Brocha, "GPS1", CInt(xextremo1GPS1 + 3), CInt(yextremo1GPS1 - 10), 0)
                    End If

                    If GPS2conectado = True And GPS2estado > 0 Then
                        pinta_circulo3(g, xextremo1GPS2, yextremo1GPS2, radioGPS, tipolineaGPS, grosorGPS, colorGPS2, 255)
                        pinta_recta3(g, xextremo1GPS2 - radioGPS, yextremo1GPS2, xextremo1GPS2 + radioGPS, yextremo1GPS2, tipolineacruz, grosorCruz, colorGPS2, 255)
                        pinta_recta3(g, xextremo1GPS2, yextremo1GPS2 - radioGPS, xextremo1GPS2, yextremo1GPS2 + radioGPS, tipolineacruz, grosorCruz, colorGPS2, 255)
                        nuevoDrawRotatedText(g, "Arial", 8, Brocha, "GPS2", CInt(xextremo1GPS2 + 3), CInt(yextremo1GPS2 - 10), 0)
                    End If
                    If GPS3conectado = True And GPS3estado > 0 Then
                        pinta_circulo3(g, xextremo1GPS3, yextremo1GPS3, radioGPS, tipolineaGPS, grosorGPS, colorGPS3, 255)
                        pinta_recta3(g, xextremo1GPS3 - radioGPS, yextremo1GPS3, xextremo1GPS3 + radioGPS, yextremo1GPS3, tipolineacruz, grosorCruz, colorGPS3, 255)
                        pinta_recta3(g, xextremo1GPS3, yextremo1GPS3 - radioGPS, xextremo1GPS3, yextremo1GPS3 + radioGPS, tipolineacruz, grosorCruz, colorGPS3, 255)
                        nuevoDrawRotatedText(g, "Arial", 8, Brocha, "GPS3", CInt(xextremo1GPS3 + 3), CInt(yextremo1GPS3 - 10), 0)
                    End If
                    ' Control points are drawn only when the list is not empty and all three
                    ' receivers are connected with a state above 0. The list is read through the
                    ' shared oMoviles instance.
                    If oMoviles.ListaPuntosControl.Count <> 0 And GPS1conectado = True And GPS1estado > 0 And GPS2conectado = True And GPS2estado > 0 And GPS3conectado = True And GPS3estado > 0 Then
                        ' VB Collection indexes start at 1, so the loop runs from 1 to Count
                        ' inclusive.
                        For i As Integer = 1 To oMoviles.ListaPuntosControl.Count
                            If oMoviles.ListaPuntosControl(i).activado = True Then
                                coordx = oMoviles.ListaPuntosControl(i).coordx
                                coordy = oMoviles.ListaPuntosControl(i).coordy
                                radio = oMoviles.ListaPuntosControl(i).radio
                                colorpunto = System.Drawing.Color.FromArgb(CInt(oMoviles.ListaPuntosControl(i).color))
                                grosor = oMoviles.ListaPuntosControl(i).grosor
                                tipo = oMoviles.ListaPuntosControl(i).tipo
                                nombre = oMoviles.ListaPuntosControl(i).nombre
                                ' A radius-1 dot marks the exact point. The second circle uses the
                                ' point's own radius, line type and thickness.
                                pinta_circulo3(g, coordx, coordy, 1, 1, 1, colorpunto, 255)
                                pinta_circulo3(g, coordx, coordy, radio, tipo, grosor, colorpunto, 255)
                                nuevoDrawRotatedText(g, "Arial", 8, Brocha, nombre, CInt(coordx + 3), CInt(coordy - 10), 0)
                            End If
                        Next
                    End If

                End If
                ' The box needs the project option set to the string "true" and all three
                ' receivers reporting. If any state is not 4, the box is drawn in orange instead
                ' of colorCajon.
                If oProyecto.cajon_mostrar = "true" And GPS1conectado = True And GPS1estado > 0 And GPS2conectado = True And GPS2estado > 0 And GPS3conectado = True And GPS3estado > 0 Then
                    If GPS1estado = 4 And GPS2estado = 4 And GPS3estado = 4 Then
                        color3 = colorCajon
                    Else
                        color3 = Color.Orange
                    End If
                    ' The top face uses grosorCajon. The bottom face and the four vertical edges
                    ' use grosorCajoninf, so the two faces can be told apart.
                    pinta_recta3(g, xextremoAsupcajon, yextremoAsupcajon, xextremoBsupcajon, yextremoBsupcajon, tipolineaCajon, grosorCajon, color3, 255)
                    pinta_recta3(g, xextremoBsupcajon, yextremoBsupcajon, xextremoCsupcajon, yextremoCsupcajon, tipolineaCajon, grosorCajon, color3, 255)
                    pinta_recta3(g, xextremoCsupcajon, yextremoCsupcajon, xextremoDsupcajon, yextremoDsupcajon, tipolineaCajon, grosorCajon, color3, 255)
                    pinta_recta3(g, xextremoDsupcajon, yextremoDsupcajon, xextremoAsupcajon, yextremoAsupcajon, tipolineaCajon, grosorCajon, color3, 255)

                    pinta_recta3(g, xextremoAinfcajon, yextremoAinfcajon, xextremoBinfcajon, yextremoBinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoBinfcajon, yextremoBinfcajon, xextremoCinfcajon, yextremoCinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoCinfcajon, yextremoCinfcajon, xextremoDinfcajon, yextremoDinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoDinfcajon, yextremoDinfcajon, xextremoAinfcajon, yextremoAinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoAsupcajon, yextremoAsupcajon, xextremoAinfcajon, yextremoAinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoBsupcajon, yextremoBsupcajon, xextremoBinfcajon, yextremoBinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoCsupcajon, yextremoCsupcajon, xextremoCinfcajon, yextremoCinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_recta3(g, xextremoDsupcajon, yextremoDsupcajon, xextremoDinfcajon, yextremoDinfcajon, tipolineaCajon, grosorCajoninf, color3, 255)
                    pinta_circulo3(g, xcentrosupcajon, ycentrosupcajon, radiocentrocajon, tipolineaCajon, grosorCajon, color3, 255)
                    If oProyecto.cajon_verlineasdireccion = 1 Then
                        ' The two lines run from the midpoints of AB and DC to the midpoint of BC,
                        ' which marks the BC side. For example, A(0,0), B(10,0) and C(10,10) give
                        ' a line from (5,0) to (10,5).
                        pinta_recta3(g, (xextremoAsupcajon + xextremoBsupcajon) / 2, (yextremoAsupcajon + yextremoBsupcajon) / 2, (xextremoBsupcajon + xextremoCsupcajon) / 2, (yextremoBsupcajon + yextremoCsupcajon) / 2, tipolineaCajon, grosorCajon, color3, 255)
                        pinta_recta3(g, (xextremoDsupcajon + xextremoCsupcajon) / 2, (yextremoDsupcajon + yextremoCsupcajon) / 2, (xextremoBsupcajon + xextremoCsupcajon) / 2, (yextremoBsupcajon + yextremoCsupcajon) / 2, tipolineaCajon, grosorCajon, color3, 255)
                    End If
                    If oProyecto.cajon_verVertices = 1 Then
                        ' xanterior and yanterior are ByRef outputs. If the computed angle falls
                        ' outside 0 to 400, they keep the previous label's position, or 0 for V1.
                        Call determinar_cuadrante(xcentrosupcajon, ycentrosupcajon, xextremoAsupcajon, yextremoAsupcajon, xanterior, yanterior)
                        nuevoDrawRotatedText(g, "Arial", 10, Brocha, "V1", CInt(xanterior), CInt(yanterior), 0)
                        Call determinar_cuadrante(xcentrosupcajon, ycentrosupcajon, xextremoBsupcajon, yextremoBsupcajon, xanterior, yanterior)
                        nuevoDrawRotatedText(g, "Arial", 10, Brocha, "V2", CInt(xanterior), CInt(yanterior), 0)
                        Call determinar_cuadrante(xcentrosupcajon, ycentrosupcajon, xextremoCsupcajon, yextremoCsupcajon, xanterior, yanterior)
                        nuevoDrawRotatedText(g, "Arial", 10, Brocha, "V3", CInt(xanterior), CInt(yanterior), 0)
                        Call determinar_cuadrante(xcentrosupcajon, ycentrosupcajon, xextremoDsupcajon, yextremoDsupcajon, xanterior, yanterior)
                        nuevoDrawRotatedText(g, "Arial", 10, Brocha, "V4", CInt(xanterior), CInt(yanterior), 0)
                    End If
                End If
            End If
            ' The measuring line, the capture circle and the capture and zoom rectangles do not
            ' depend on GPSactivo, so they are drawn even when the GPS block is off.
            If Medicionactivo = True Then
                pinta_recta3(g, xextremo1medir, yextremo1medir, xextremo2medir, yextremo2medir, tipolineamedir, grosormedir, colormedir, 255)
            End If

            If circulocapturaactivo = True Then
                pinta_circulo3(g, xextremo1circulocaptura, yextremo1circulocaptura, radiocirculocaptura, tipolineacirculocaptura, grosorcirculocaptura, colorcirculocaptura, 255)
            End If
            If cuadrocapturaactivo = True Then
                pinta_cuadro3(g, xextremo1cuadrocaptura, yextremo1cuadrocaptura, anchuracuadrocaptura, alturacuadrocaptura, tipolineacuadrocaptura, grosorcuadrocaptura, colorcuadrocaptura, 255)
            End If
            If cuadrozoomactivo = True Then
                pinta_cuadro3(g, xextremo1cuadrozoom, yextremo1cuadrozoom, anchuracuadrozoom, alturacuadrozoom, tipolineacuadrozoom, grosorcuadrozoom, colorcuadrozoom, 255)
            End If
            ' dibufin is set on both success and failure, so code waiting on it learns that the
            ' repaint ended whatever the outcome. Any exception is swallowed here.
            dibufin = True
        Catch ex As Exception
            dibufin = True
        Finally
            ' g can still be Nothing if the bitmap could not be created. The new bitmap is not
            ' disposed, because the control now shows it.
            If g IsNot Nothing Then g.Dispose()
            Brocha.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Chooses where to put a label near the point (xextremo2, yextremo2) from the angle of the
    ''' line that runs to it from (xextremo1, yextremo1). The ranges cover 0 to 400. At 100, 200 or
    ''' 300 both neighbouring branches match, and the later branch wins.
    ''' </summary>
    Private Sub determinar_cuadrante(ByVal xextremo1 As Double, ByVal yextremo1 As Double, ByVal xextremo2 As Double, ByVal yextremo2 As Double, ByRef xpos As Double, ByRef ypos As Double)
        Dim angulo As Double
        Dim xfinal, yfinal As Double
        halla_angulo_centesimal(xextremo1, yextremo1, xextremo2, yextremo2, angulo)
        xfinal = xextremo2
        yfinal = yextremo2
        ' For example, an angle of 250 and a vertex at (120, 80) give the third branch, so the
        ' label goes to (95, 65). The ranges from 200 to 400 shift the label 25 pixels in x to
        ' leave room for a label such as "V3".
        If angulo >= 0 And angulo <= 100 Then
            xpos = xfinal + 5
            ypos = yfinal - 5
        End If
        If angulo >= 100 And angulo <= 200 Then
            xpos = xfinal + 5
            ypos = yfinal - 15
        End If
        If angulo >= 200 And angulo <= 300 Then
            xpos = xfinal - 25
            ypos = yfinal - 15
        End If
        If angulo >= 300 And angulo <= 400 Then
            xpos = xfinal - 25
            ypos = yfinal - 5
        End If
    End Sub


End Class
