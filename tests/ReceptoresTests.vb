' Tests cEquipo reading NMEA sentences from a TCP socket and from a serial pseudoterminal. It also
' tests that connecting from Form1 with no key and no simulation opens a dialog and stays
' disconnected. Both receiver tests send the same Frases and pass the result to Comprobar.
' Comprobar polls until every flag is set and then checks the parsed values and their UTM
' projection.
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Public Class ReceptoresTests

    Private Shared ReadOnly Frases As String() = {
        Gga(40.425, 3.6875, 3),
        Frase("GPGGA,120001.00,4030.0000000,N,00330.0000000,W,4,12,0.8,3.000,M,0.000,M,1.0,0001").Replace("*", "*0"),
        Frase("GNVTG,45.0,T,,M,1.5,N,2.8,K,R"),
        Frase("GPGST,120000.00,0.01,0.02,0.01,45.0,0.030,0.040,0.050"),
        Frase("GPHDT,123.4,T")}

    ' un receptor como lo prepara Form1.MenusYHerramientas al conectar
    Private Function Equipo(tipo As Integer, puerto As String) As cEquipo
        ' Puerto and ComPort get the same string, so one helper serves tipo 0 (TCP) and tipo 1
        ' (serial).
        Dim eq As New cEquipo
        eq.nombreSensor = "GPS1"
        eq.IP = "127.0.0.1"
        eq.Puerto = puerto
        eq.ComPort = puerto
        eq.Baudrate = "9600"
        eq.TipoComunicacion = tipo
        Return eq
    End Function

    Private Sub Comprobar(eq As cEquipo)
        ' Data arrives asynchronously, so CopiarDatos is called every 100 ms for up to 5 s. On
        ' timeout the loop still exits, and the asserts report the failure.
        Dim limite As Date = Now.AddSeconds(5)
        Do
            Thread.Sleep(100)
            eq.CopiarDatos()
        Loop Until (eq.Estado = 4 And eq.Heading_Data And eq.Precision_Data And eq.Rumbo_Data) Or Now > limite
        ' la GGA con checksum erróneo (4030...) se ignora
        Assert.Equal("4025.5000000", eq.Latitud_Str)
        Assert.Equal(4, eq.Estado)
        Assert.Equal(12, eq.Satelites)
        Assert.Equal(123.4, eq.Heading)
        Assert.Equal(45.0, eq.Rumbo_NorteV)
        Assert.Equal(0.05, eq.Error_Hz, 6)
        Dim x, y, h, z, n As Double
        calcular_Proyectadas(eq.Longitud_Str, eq.Latitud_Str, Val(eq.CotaElipsoidal_Str), 0, x, y, h, z, n)
        ' Checked to whole metres, since the position is read back from a string with seven
        ' decimals.
        Assert.Equal(441680.42, x, 0)
        Assert.Equal(4475156.69, y, 0)
    End Sub

    <Fact>
    Sub Receptor_por_TCP_da_posicion_y_se_desconecta()
        Principal()
        ' Port 0 lets the system pick a free port, read back from LocalEndpoint. Accepting starts
        ' before Conectar so the connection is taken.
        Dim servidor As New TcpListener(IPAddress.Loopback, 0)
        servidor.Start()
        Dim puerto As Integer = CType(servidor.LocalEndpoint, IPEndPoint).Port
        Dim eq As cEquipo = Equipo(0, CStr(puerto))
        Dim aceptar = servidor.AcceptTcpClientAsync()
        Assert.True(eq.Conectar())
        Assert.Equal("Conectado", eq.EstadoConnexion)
        Dim cliente As TcpClient = aceptar.Result
        Dim datos() As Byte = Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, Frases) & vbCrLf)
        cliente.GetStream().Write(datos, 0, datos.Length)
        Comprobar(eq)
        ' la fuente se cierra: el receptor queda desconectado
        cliente.Close()
        servidor.Stop()
        Dim limite As Date = Now.AddSeconds(5)
        ' Losing the source is noticed asynchronously, so the state is polled for up to 5 s.
        Do While eq.EstadoConnexion <> "Desconectado" And Now < limite
            Thread.Sleep(100)
        Loop
        Assert.Equal("Desconectado", eq.EstadoConnexion)
        Assert.Equal(-1, eq.Estado)
    End Sub

    <Fact>
    Sub Receptor_por_puerto_serie_da_posicion()
        Principal()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pty_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        ' socat links two pseudoterminals: the receiver opens "a" and the test writes to "b". The
        ' loop waits until the link exists.
        Dim socat As Process = Process.Start("socat", "pty,raw,echo=0,link=" & dir & "/a pty,raw,echo=0,link=" & dir & "/b")
        Try
            Dim limite As Date = Now.AddSeconds(5)
            Do Until File.Exists(dir & "/b") Or Now > limite
                Thread.Sleep(50)
            Loop
            ' el nombre del puerto es el del pseudoterminal, /dev/pts/N
            Dim eq As cEquipo = Equipo(1, Mono.Unix.UnixPath.GetRealPath(dir & "/a"))
            Assert.True(eq.Conectar())
            Using fuente As New FileStream(dir & "/b", FileMode.Open, FileAccess.Write)
                Dim datos() As Byte = Text.Encoding.ASCII.GetBytes(String.Join(vbCrLf, Frases) & vbCrLf)
                fuente.Write(datos, 0, datos.Length)
                fuente.Flush()
                Comprobar(eq)
            End Using
            ' On serial the test disconnects explicitly, unlike the TCP case.
            Assert.True(eq.Desconectar())
            Assert.Equal("Desconectado", eq.EstadoConnexion)
        Finally
            socat.Kill()
            Directory.Delete(dir, True)
        End Try
    End Sub

    <Fact>
    Sub Sin_llave_y_sin_simulacion_Conectar_no_conecta()
        Dim f As Form1 = Principal()
        Dim titulo As String = Nothing
        ' With simulation off and no key, the handler closes the dialog and records its title. The
        ' timer must stay off, and comprovar_clau reports "NoClau".
        oProyecto.Simulacion_Activada = False
        AlAbrirse(Sub(d)
                      titulo = d.Text
                      d.Close()
                  End Sub)
        f.Toolconectar.PerformClick()
        Assert.Equal(leeretiqueta("Form1", "frase0"), titulo)
        Assert.False(f.Timer1.Enabled)
        Assert.Equal("Desconectado", CType(Campo(f, "oEquipo"), cEquipo).EstadoConnexion)
        Dim bo As String = ""
        comprovar_clau(bo)
        Assert.Equal("NoClau", bo)
    End Sub

End Class
