Imports System.IO

''' <summary>
''' Lectura y escritura de ficheros ini (secciones [seccion] y claves clave=valor), con las reglas
''' de los ficheros de perfil de Windows: seccion y clave sin distinguir mayúsculas ni espacios,
''' valores sin espacios a los lados, fichero/seccion/clave ausente = valor por defecto.
''' </summary>
Public Class CIniArray

    ' devuelve el valor de la clave, o el defecto si no existe el fichero, la seccion o la clave
    Public Function IniGet(ByVal fichero As String, ByVal seccion As String, ByVal clave As String, ByVal defecto As String) As String
        Dim lineas() As String = LeerLineas(fichero)
        Dim ini As Integer, fin As Integer
        If Not BuscarSeccion(lineas, seccion, ini, fin) Then Return defecto
        Dim i As Integer = BuscarClave(lineas, ini, fin, clave)
        If i < 0 Then Return defecto
        Return Trim(Mid(lineas(i), InStr(lineas(i), "=") + 1))
    End Function

    ' escribe el valor: crea el fichero o la seccion si faltan, sustituye la clave o la añade a su seccion
    Public Sub IniWrite(ByVal fichero As String, ByVal seccion As String, ByVal clave As String, ByVal valor As String)
        Dim lineas As New List(Of String)(LeerLineas(fichero))
        Dim nueva As String = Trim(clave) & "=" & Trim(valor)
        Dim ini As Integer, fin As Integer
        If Not BuscarSeccion(lineas.ToArray, seccion, ini, fin) Then
            lineas.Add("[" & Trim(seccion) & "]")
            lineas.Add(nueva)
        Else
            Dim i As Integer = BuscarClave(lineas.ToArray, ini, fin, clave)
            If i >= 0 Then
                ' la clave conserva su nombre escrito
                lineas(i) = Trim(Left(lineas(i), InStr(lineas(i), "=") - 1)) & "=" & Trim(valor)
            Else
                ' tras la ultima linea no vacia de la seccion
                Dim pos As Integer = fin
                Do While pos > ini + 1 AndAlso Trim(lineas(pos - 1)) = ""
                    pos = pos - 1
                Loop
                lineas.Insert(pos, nueva)
            End If
        End If
        File.WriteAllLines(fichero, lineas.ToArray)
    End Sub

    Private Function LeerLineas(ByVal fichero As String) As String()
        Try
            If File.Exists(fichero) Then Return File.ReadAllLines(fichero)
        Catch ex As Exception
        End Try
        Return New String() {}
    End Function

    ' ini = linea de la cabecera, fin = primera linea de la seccion siguiente (o el total)
    Private Function BuscarSeccion(ByVal lineas() As String, ByVal seccion As String, ByRef ini As Integer, ByRef fin As Integer) As Boolean
        ini = -1
        For i As Integer = 0 To lineas.Length - 1
            Dim l As String = Trim(lineas(i))
            If l.StartsWith("[") AndAlso l.EndsWith("]") Then
                If ini >= 0 Then
                    fin = i
                    Return True
                End If
                If String.Compare(Trim(Mid(l, 2, Len(l) - 2)), Trim(seccion), True) = 0 Then ini = i
            End If
        Next
        fin = lineas.Length
        Return ini >= 0
    End Function

    Private Function BuscarClave(ByVal lineas() As String, ByVal ini As Integer, ByVal fin As Integer, ByVal clave As String) As Integer
        For i As Integer = ini + 1 To fin - 1
            Dim p As Integer = InStr(lineas(i), "=")
            If p > 0 AndAlso Not Trim(lineas(i)).StartsWith(";") Then
                If String.Compare(Trim(Left(lineas(i), p - 1)), Trim(clave), True) = 0 Then Return i
            End If
        Next
        Return -1
    End Function

End Class
