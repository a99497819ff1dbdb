''' <summary>
''' Operaciones de vectores 3D y matriz 3x3 usadas por cCajon para el sistema de las antenas.
''' </summary>
Module Modul_vectors

    ' c = a x b
    Public Sub ProducteVectorial(ByVal ax As Double, ByVal ay As Double, ByVal az As Double, ByVal bx As Double, ByVal by As Double, ByVal bz As Double, ByRef cx As Double, ByRef cy As Double, ByRef cz As Double)
        cx = ay * bz - az * by
        cy = az * bx - ax * bz
        cz = ax * by - ay * bx
    End Sub

    ' vector unitario; un vector nulo queda nulo
    Public Sub Normalitzar(ByRef x As Double, ByRef y As Double, ByRef z As Double)
        Dim modul As Double = Math.Sqrt(x * x + y * y + z * z)
        If modul = 0 Then Exit Sub
        x = x / modul
        y = y / modul
        z = z / modul
    End Sub

    Public Function ProducteEscalar(ByVal ax As Double, ByVal ay As Double, ByVal az As Double, ByVal bx As Double, ByVal by As Double, ByVal bz As Double) As Double
        Return ax * bx + ay * by + az * bz
    End Function

    ' inversa de la matriz 3x3 (9 cElemMatriz por filas), añadida a la colección inversa
    Public Sub MatriuInversa(ByVal m As Collection, ByRef inversa As Collection)
        Dim a(8) As Double
        Dim r(8) As Double
        Dim det As Double
        Dim oElem As cElemMatriz

        For i As Integer = 0 To 8
            a(i) = m(i + 1).Valor
        Next
        ' adjunta (traspuesta de cofactores)
        r(0) = a(4) * a(8) - a(5) * a(7)
        r(1) = a(2) * a(7) - a(1) * a(8)
        r(2) = a(1) * a(5) - a(2) * a(4)
        r(3) = a(5) * a(6) - a(3) * a(8)
        r(4) = a(0) * a(8) - a(2) * a(6)
        r(5) = a(2) * a(3) - a(0) * a(5)
        r(6) = a(3) * a(7) - a(4) * a(6)
        r(7) = a(1) * a(6) - a(0) * a(7)
        r(8) = a(0) * a(4) - a(1) * a(3)
        det = a(0) * r(0) + a(1) * r(3) + a(2) * r(6)

        For i As Integer = 0 To 8
            oElem = New cElemMatriz
            oElem.NumFil = i \ 3 + 1
            oElem.NumCol = i Mod 3 + 1
            oElem.Valor = r(i) / det
            inversa.Add(oElem)
        Next
    End Sub

End Module
