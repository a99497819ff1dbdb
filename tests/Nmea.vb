Imports System.Globalization

''' <summary>
''' Frases NMEA y ficheros LOG de prueba, en el formato que graba el programa (cLog).
''' </summary>
Module Nmea

    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ' "$" & cuerpo & "*" & checksum XOR
    Public Function Frase(cuerpo As String) As String
        Dim x As Integer = 0
        For Each c As Char In cuerpo
            x = x Xor AscW(c)
        Next
        Return "$" & cuerpo & "*" & x.ToString("X2")
    End Function

    ' GGA en lat/lon decimales (norte, oeste), fijo RTK
    Public Function Gga(lat As Double, lonOeste As Double, h As Double, Optional calidad As Integer = 4) As String
        Dim la As String = CInt(Math.Floor(lat)).ToString("00") & ((lat - Math.Floor(lat)) * 60).ToString("00.0000000", Inv)
        Dim lo As String = CInt(Math.Floor(lonOeste)).ToString("000") & ((lonOeste - Math.Floor(lonOeste)) * 60).ToString("00.0000000", Inv)
        Return Frase("GPGGA,120000.00," & la & ",N," & lo & ",W," & calidad & ",12,0.8," & h.ToString("0.000", Inv) & ",M,0.000,M,1.0,0001")
    End Function

    ' posición de cada antena del cajón de serie (1,1) (1,19) (9,10), cajón orientado al norte,
    ' desplazado dy metros al norte; con pendiente, cada antena sube pendiente · (x + y)
    Public Function Antenas(Optional dy As Double = 0, Optional pendiente As Double = 0) As String()
        Dim lat0 As Double = 40.425, lon0 As Double = 3.6875
        Dim mLat As Double = 1 / 111034.0, mLon As Double = 1 / 84683.0
        Dim off(,) As Double = {{1, 1}, {1, 19}, {9, 10}}
        Dim r(2) As String
        For i As Integer = 0 To 2
            r(i) = Gga(lat0 + (off(i, 1) + dy) * mLat, lon0 - off(i, 0) * mLon, 3 + pendiente * (off(i, 0) + off(i, 1)))
        Next
        Return r
    End Function

    ' LOG con cabecera y un bloque START por registro (GGA de los tres, VTG, GST y HDT del 1)
    Public Sub EscribirLog(fichero As String, registros As Integer, Optional pendiente As Double = 0)
        Dim l As New List(Of String) From {"SOH", "VERSION,1.0.0.0", "FECHA,15/12/2026", "EOH"}
        For r As Integer = 0 To registros - 1
            Dim t As String = "12:00:" & r.ToString("00")
            Dim g() As String = Antenas(r, pendiente)
            l.Add(t & ",START,DATA")
            For i As Integer = 0 To 2
                l.Add(t & ",RAWDATA,GPS" & (i + 1) & "," & g(i))
            Next
            l.Add(t & ",RAWDATA,GPS1," & Frase("GPVTG,0.0,T,,M,0.1,N,0.2,K,R"))
            l.Add(t & ",RAWDATA,GPS2," & Frase("GPGST,120000.00,0.01,0.02,0.01,45.0,0.010,0.012,0.020"))
            l.Add(t & ",RAWDATA,GPS1," & Frase("GPHDT,90.0,T"))
            l.Add(t & ",DATA,GPS1,1.000,2.000,3.000,4,12")
        Next
        File.WriteAllLines(fichero, l)
    End Sub

    ' prepara la reproducción de un LOG de prueba, como Ficheros con "reproducir" marcado
    Public Function Reproducir(registros As Integer, Optional pendiente As Double = 0) As String
        Dim log As String = Path.Combine(Path.GetTempPath(), "sim_" & Guid.NewGuid.ToString & ".log")
        EscribirLog(log, registros, pendiente)
        oProyecto.Simulacion_Activada = True
        oSimula = New cSimula
        oSimula.Importar(log)
        SimulacionContador = 1
        ' Timer1_Tick llama a DoEvents, donde el reloj real podría saltar de nuevo: solo cuentan
        ' los ticks que la prueba llama
        oProyecto.Timer_Tick = 3600000
        Return log
    End Function

    ' desconecta si sigue conectado y quita la reproducción
    Public Sub TerminarReproduccion(f As Form1, log As String)
        If f.Timer1.Enabled Then f.Toolconectar.PerformClick()
        oProyecto.Simulacion_Activada = False
        oProyecto.Timer_Tick = 500
        File.Delete(log)
    End Sub

End Module
