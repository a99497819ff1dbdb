Imports System.IO

''' <summary>
''' Simulación: carga un fichero LOG grabado por el programa (cLog) para reproducirlo.
''' Cada bloque START es un registro (cElemSimulacion) con las frases RAWDATA de cada GPS.
''' </summary>
Public Class cSimula

    Public Lista As Collection

    Sub New()
        Lista = New Collection
    End Sub

    ' lee el fichero: salta la cabecera SOH..EOH, un registro por START, frases por receptor y tipo
    Public Sub Importar(ByVal fichero As String)
        Dim elem As cElemSimulacion = Nothing
        Dim cabecera As Boolean = False
        Dim campos() As String
        Dim frase As String

        Lista = New Collection
        If Not File.Exists(fichero) Then Exit Sub

        For Each linea As String In File.ReadAllLines(fichero)
            linea = Trim(linea)
            If linea = "SOH" Then cabecera = True
            If cabecera Then
                If linea = "EOH" Then cabecera = False
                Continue For
            End If
            campos = Split(linea, ",", 4)
            If UBound(campos) < 1 Then Continue For

            If campos(1) = "START" Then
                elem = New cElemSimulacion
                elem.Time_PC = campos(0)
                Lista.Add(elem)
            ElseIf campos(1) = "RAWDATA" And UBound(campos) = 3 And Not elem Is Nothing Then
                frase = campos(3)
                Select Case UCase(campos(2)) & Mid(frase, 4, 3)
                    Case "GPS1GGA" : elem.GPS1_NMEA = frase
                    Case "GPS2GGA" : elem.GPS2_NMEA = frase
                    Case "GPS3GGA" : elem.GPS3_NMEA = frase
                    Case "GPS1VTG" : elem.VTG1_NMEA = frase
                    Case "GPS2VTG" : elem.VTG2_NMEA = frase
                    Case "GPS3VTG" : elem.VTG3_NMEA = frase
                    Case "GPS1GST" : elem.GST1_NMEA = frase
                    Case "GPS2GST" : elem.GST2_NMEA = frase
                    Case "GPS3GST" : elem.GST3_NMEA = frase
                    Case "GPS1HDT" : elem.HDT1_NMEA = frase
                End Select
            End If
        Next
    End Sub

End Class
