' Draws GDI+ circles and rectangles with numbered dash styles and an alpha value, and converts
' angles and drawing coordinates into window pixels. Both conversion_coordenadas overloads read
' module-level state (xmin, xmax, ymin, ymax, angulogiroRad, escala, increx, increy,
' alturaventana), so that state must be set before any conversion. The conversion rotates each
' point about the middle of the extent, scales it, offsets it and flips Y for the screen. The
' angle helpers mirror angles, find a point's polar angle about a centre, and turn gradian
' bearings into degree angles.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Partial Module Modul_graficos
    '''' Dibuja circulo con seleccion de punteado, colorear, grosor de lineas.  Usa A y B como longitudes de ejes en pixels'''''''''
    ''' ellipse circulos arcos'''''
    Public Sub pinta_circulo3(ByVal gggdibu As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal radio As Single, ByVal tipolinea As Integer, ByVal grosor As Integer, ByVal color As Color, ByVal visibilidad As Integer)
        ' A and B both get the diameter, so the ellipse is always a circle.
        Dim A, B, xcuadro, ycuadro As Single
        ' Holds dash, gap, dash, gap lengths; GDI+ scales custom dash pattern entries by the pen
        ' width.
        Dim dashValues(3) As Single
        ' visibilidad is the alpha channel, so Color.FromArgb throws for values outside 0 to 255.
        Using lapiz As New Pen(Color.FromArgb(visibilidad, color), grosor), brocha As New SolidBrush(Color.FromArgb(visibilidad, color))
        ' distinto tipo de lapices
        If tipolinea = 2 Then
            dashValues(0) = 20 '' visible
            dashValues(1) = 8 '' espacio
            dashValues(2) = 20
            dashValues(3) = 8
        End If
        If tipolinea = 3 Then
            dashValues(0) = 20 '' visible
            dashValues(1) = 8 '' espacio
            dashValues(2) = 4
            dashValues(3) = 8
        End If
        If tipolinea = 4 Then
            dashValues(0) = 4 '' visible
            dashValues(1) = 8 '' espacio
            dashValues(2) = 4
            dashValues(3) = 8
        End If
        ' Types 0 and 1 are solid; types 2, 3 and 4 use the custom patterns set above.
        If tipolinea = 0 Or tipolinea = 1 Then
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        Else
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Custom
            lapiz.DashPattern = dashValues
        End If
        ' Builds the bounding square from the centre; for example x1=100, y1=50, radio=10 gives a
        ' 20x20 square at (90,40).
        xcuadro = x1 - radio
        ycuadro = y1 - radio
        B = 2 * radio
        A = 2 * radio
        ' Points beyond about ±9.82e8 are skipped without drawing; leaving early still disposes
        ' the pen and brush through Using.
        If x1 > 9.82 * 10 ^ 8 Or y1 > 9.82 * 10 ^ 8 Then
            Exit Sub
        End If
        If x1 < -9.82 * 10 ^ 8 Or y1 < -9.82 * 10 ^ 8 Then
            Exit Sub
        End If
        ' Any positive type draws the outline as a full 360-degree arc; zero or a negative type
        ' fills the disk instead.
        If tipolinea > 0 Then
            gggdibu.DrawArc(lapiz, xcuadro, ycuadro, B, A, 0, 360)
        Else
            gggdibu.FillEllipse(brocha, xcuadro, ycuadro, B, A)
        End If
        End Using
    End Sub
    'dibuja cuadro, especificar angulo rotacion xq drawrectangle no admite rotaciones
    Public Sub pinta_cuadro3(ByVal gggdibu As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal ancho As Single, ByVal alto As Single, ByVal tipolinea As Integer, ByVal grosor As Integer, ByVal color As Color, ByVal visibilidad As Integer)
        Dim dashValues(3) As Single
        Using lapiz As New Pen(Color.FromArgb(visibilidad, color), grosor)
        ' Types other than 1 to 5 keep the pen's default solid style.
        If tipolinea = 1 Then
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Solid
        End If
        If tipolinea = 2 Then
            dashValues(0) = 20 '' visible
            dashValues(1) = 8 '' espacio
            dashValues(2) = 20
            dashValues(3) = 8
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Custom
            lapiz.DashPattern = dashValues

        End If
        If tipolinea = 3 Then
            dashValues(0) = 20 '' visible
            dashValues(1) = 8 '' espacio
            dashValues(2) = 4
            dashValues(3) = 8
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Custom
            lapiz.DashPattern = dashValues
        End If
        If tipolinea = 4 Then
            dashValues(0) = 4 '' visible
            dashValues(1) = 8 '' espacio
            dashValues(2) = 4
            dashValues(3) = 8
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Custom
            lapiz.DashPattern = dashValues
        End If
        ' Type 5 is dotted with twice the gap of type 4.
        If tipolinea = 5 Then
            dashValues(0) = 4 '' visible
            dashValues(1) = 16 '' espacio
            dashValues(2) = 4
            dashValues(3) = 16
            lapiz.DashStyle = System.Drawing.Drawing2D.DashStyle.Custom
            lapiz.DashPattern = dashValues
        End If
        If x1 > 9.82 * 10 ^ 8 Or y1 > 9.82 * 10 ^ 8 Then
            Exit Sub
        End If
        If x1 < -9.82 * 10 ^ 8 Or y1 < -9.82 * 10 ^ 8 Then
            Exit Sub
        End If
        ' x1 and y1 are the top-left corner, not the centre as in pinta_circulo3.
        gggdibu.DrawRectangle(lapiz, x1, y1, ancho, alto)
        Exit Sub
        End Using

    End Sub
    ''' <summary>
    ''' Example with xmin=ymin=0, xmax=ymax=100, angle 0, escala 2, increx=increy=10, alturaventana
    ''' 500: point (30,40) gives offsets (-20,-10), then (30,40) after rotation, then pixels
    ''' (70,90), and finally y = 500-90-3 = 407.
    ''' </summary>
    Public Sub conversion_coordenadas(ByVal xx1 As Double, ByVal yy1 As Double, ByRef xextremo1 As Double, ByRef yextremo1 As Double)
        Dim xfx1, xfy1 As Double
        Dim xprim, yprim As Double
        ' This is half the width, so the point is made relative to the middle of the extent before
        ' rotating.
        Dim xcentro As Double = (xmax - xmin) / 2
        Dim xdistprim As Double
        Dim ycentro As Double = (ymax - ymin) / 2
        Dim ydistprim As Double
        Dim angulorad As Double
        angulorad = angulogiroRad
        xdistprim = xx1 - xmin - xcentro
        ydistprim = yy1 - ymin - ycentro
        ' Standard rotation by angulogiroRad, counter-clockwise with Y up.
        xprim = xdistprim * Math.Cos(angulorad) - ydistprim * Math.Sin(angulorad)
        yprim = xdistprim * Math.Sin(angulorad) + ydistprim * Math.Cos(angulorad)
        xprim = xprim + xcentro
        yprim = yprim + ycentro
        xfx1 = (xprim) * escala + increx
        xfy1 = (yprim) * escala + increy
        xextremo1 = xfx1
        yextremo1 = xfy1
        ' Screen Y grows downward, so the value is flipped against the window height with an extra
        ' 3-pixel shift.
        yextremo1 = alturaventana - yextremo1 - 3
    End Sub
    ''' <summary>
    ''' Applies the same transform to both endpoints, so each result matches the single-point
    ''' overload.
    ''' </summary>
    Public Sub conversion_coordenadas(ByVal xx1 As Double, ByVal yy1 As Double, ByVal xx2 As Double, ByVal yy2 As Double, ByRef xextremo1 As Double, ByRef yextremo1 As Double, ByRef xextremo2 As Double, ByRef yextremo2 As Double)
        Dim xfx1, xfx2, xfy1, xfy2 As Double ''coordenadas en pixels
        Dim xprim, yprim As Double
        Dim xcentro As Double = (xmax - xmin) / 2
        Dim xdistprim As Double
        Dim ycentro As Double = (ymax - ymin) / 2
        Dim ydistprim As Double
        Dim angulorad As Double
        angulorad = angulogiroRad
        xdistprim = xx1 - xmin - xcentro
        ydistprim = yy1 - ymin - ycentro
        xprim = xdistprim * Math.Cos(angulorad) - ydistprim * Math.Sin(angulorad)
        yprim = xdistprim * Math.Sin(angulorad) + ydistprim * Math.Cos(angulorad)
        xprim = xprim + xcentro
        yprim = yprim + ycentro
        xfx1 = (xprim) * escala + increx
        xfy1 = (yprim) * escala + increy
        'extremo 2
        xdistprim = xx2 - xmin - xcentro
        ydistprim = yy2 - ymin - ycentro
        xprim = xdistprim * Math.Cos(angulorad) - ydistprim * Math.Sin(angulorad)
        yprim = xdistprim * Math.Sin(angulorad) + ydistprim * Math.Cos(angulorad)
        xprim = xprim + xcentro
        yprim = yprim + ycentro
        xfx2 = (xprim) * escala + increx
        xfy2 = (yprim) * escala + increy
        xextremo1 = xfx1
        yextremo1 = xfy1
        xextremo2 = xfx2
        yextremo2 = xfy2
        yextremo1 = alturaventana - yextremo1 - 3
        yextremo2 = alturaventana - yextremo2 - 3
    End Sub
    ''' <summary>
    ''' Every branch amounts to 360-ang, mirroring the angle across the horizontal axis (30 gives
    ''' 330, 120 gives 240, 0 gives 360); outside 0 to 360 angimagen keeps the caller's value.
    ''' </summary>
    Public Sub imagen_angul(ByVal ang As Double, ByRef angimagen As Double)
        If ang >= 0 And ang <= 90 Then angimagen = 360 - ang
        If ang >= 270 And ang <= 360 Then angimagen = 360 - ang
        If ang > 90 And ang <= 180 Then angimagen = 270 - (ang - 90)
        If ang > 180 And ang < 270 Then angimagen = 90 + (270 - ang)
    End Sub
    ''' <summary>
    ''' Returns the point's angle about the centre in radians from 0 to 2π, counter-clockwise from
    ''' +X with Y up; for example (-1,1) about (0,0) gives atan(1)=π/4, which becomes 3π/4 in the
    ''' second quadrant.
    ''' </summary>
    Public Sub halla_ang_rad(ByVal xcentro As Double, ByVal ycentro As Double, ByVal xcirculo As Double, ByVal ycirculo As Double, ByRef angulorad As Double)
        Dim cateto_op, cateto_ady, pirad As Double
        Dim valor As Double
        pirad = 3.1415926535
        cateto_op = ycirculo - ycentro ' positivo hacia arriba, negativo hacia abajo
        cateto_ady = xcirculo - xcentro '  positivo hacia derecha
        ' The tiny substitute avoids division by zero; a point straight above then gets nearly π/2
        ' from Atan, and one straight below gets nearly 3π/2 through the fourth-quadrant rule.
        If cateto_ady = 0 Then cateto_ady = 0.000001
        valor = cateto_op / cateto_ady
        If valor < 0 Then valor = -valor
        ' Atan of the absolute ratio gives the reference angle in 0 to π/2, which the lines below
        ' move into the correct quadrant.
        angulorad = Math.Atan(valor)
        If cateto_ady < 0 And cateto_op > 0 Then angulorad = pirad - angulorad
        If cateto_ady < 0 And cateto_op < 0 Then angulorad = pirad + angulorad
        If cateto_ady > 0 And cateto_op < 0 Then angulorad = (2 * pirad) - angulorad
        If cateto_ady = 0 And cateto_op > 0 Then angulorad = pirad / 2
        If cateto_ady = 0 And cateto_op < 0 Then angulorad = 3 * pirad / 2
        ' Points on the centre's horizontal, including the centre itself, snap exactly to 0 or π.
        If cateto_op = 0 And cateto_ady > 0 Then angulorad = 0
        If cateto_op = 0 And cateto_ady < 0 Then angulorad = pirad
    End Sub
    Public Sub conver_cente_sexa(ByVal angulcen As Single, ByRef angulsexa As Single)
        Dim angcentesimal As Single
        ' Multiplying by 0.9 turns gradians (400 per turn) into degrees.
        angcentesimal = angulcen * 0.9
        ' The result is (90 - degrees) mod 360, which swaps a clockwise-from-north bearing for a
        ' counter-clockwise-from-east angle; 50 gradians gives 45°, then 45, and 150 gradians
        ' gives 135°, then 315.
        If angcentesimal = 0 Or angcentesimal = 360 Then angulsexa = 90
        If angcentesimal = 90 Then angulsexa = 0
        If angcentesimal = 180 Then angulsexa = 270
        If angcentesimal = 270 Then angulsexa = 180
        If angcentesimal > 0 And angcentesimal < 90 Then angulsexa = 90 - (angcentesimal)
        If angcentesimal > 90 And angcentesimal < 180 Then angulsexa = 360 - (angcentesimal - 90)
        If angcentesimal > 180 And angcentesimal < 270 Then angulsexa = 270 - (angcentesimal - 180)
        ' Inputs above 400 gradians or below zero match no branch and leave angulsexa unchanged.
        If angcentesimal > 270 And angcentesimal < 360 Then angulsexa = 180 - (angcentesimal - 270)
    End Sub
End Module
