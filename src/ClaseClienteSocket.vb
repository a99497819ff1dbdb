' A TCP client that connects on a background thread, then starts a reader thread that joins
' incoming ASCII bytes and raises DatosRecibidos once per CRLF-terminated message. Conectar starts
' CrearConexionTCP and polls isConnected until it is set or the timeout passes. CrearConexionTCP
' stores the shared stream that EnviarDatos writes to and LeerSocket reads from. IP and Puerto
' must be set before Conectar, because the connection thread reads them. ConexionTerminada fires
' when the reader stops.
#Region "Imports"

Imports System.IO
Imports System.Text
Imports System.Net.Sockets
Imports System.Threading

#End Region

Public Class ClaseClienteSocket

#Region "Declaraciones"

    Dim timerCounter As Integer
    ''' <summary>
    ''' Number of 50 ms polls Conectar makes before it gives up.
    ''' </summary>
    Dim VALOR_TIMEOUT As Integer = 30
    Dim mensajesEnviarRecibir As Stream
    Dim ipServidor As String
    ''' <summary>
    ''' Kept as text; the Puerto property converts it on each get and set.
    ''' </summary>
    Dim puertoServidor As String
    Dim isConnected As Boolean
    Dim hiloConexionTCP As Thread
    Dim clienteTCP As TcpClient
    Dim hiloMensajeServidor As Thread

    Public Event ConexionTerminada()
    Public Event DatosRecibidos(ByVal datos As String)

#End Region

#Region "Propiedades"

    Public Property IP() As String
        Get
            Return ipServidor
        End Get
        Set(ByVal value As String)
            ipServidor = value
        End Set
    End Property

    Public Property Puerto() As Integer
        Get
            Return CInt(puertoServidor)
        End Get
        Set(ByVal value As Integer)
            puertoServidor = CStr(value)
        End Set
    End Property

#End Region

#Region "Metodos"

    ''' <summary>
    ''' Waits up to 30 polls of 50 ms, about 1.5 s, for the connection thread to set isConnected.
    ''' That thread is then aborted unless it has connected.
    ''' </summary>
    Public Function Conectar() As Boolean
        isConnected = False

        hiloConexionTCP = New Threading.Thread(AddressOf CrearConexionTCP)
        hiloConexionTCP.IsBackground = True
        hiloConexionTCP.Start()

        timerCounter = 0
        While (timerCounter < VALOR_TIMEOUT)
            timerCounter += 1
            If isConnected Then
                ' Ends the loop after this pass's sleep.
                timerCounter = VALOR_TIMEOUT
            End If
            Threading.Thread.Sleep(50)
        End While

        ' The lock keeps the abort from landing while CrearConexionTCP is inside its own locked
        ' block, setting the stream and starting the reader.
        SyncLock Me
            If Not isConnected Then
                hiloConexionTCP.Abort()
            End If
        End SyncLock

        Return isConnected
    End Function

    Private Sub CrearConexionTCP()

        Try

            clienteTCP = New TcpClient

            clienteTCP.Connect(IP, Puerto)

            SyncLock Me
                mensajesEnviarRecibir = clienteTCP.GetStream

                hiloMensajeServidor = New Threading.Thread(AddressOf LeerSocket)
                hiloMensajeServidor.Start()

                ' Set last inside the lock, so when Conectar sees True, the stream and the reader
                ' thread already exist.
                isConnected = True
            End SyncLock

        Catch ex As Exception
            isConnected = False
            If clienteTCP IsNot Nothing Then
                clienteTCP.Close()
            End If
        End Try

    End Sub

    Public Sub Desconectar()

        If clienteTCP IsNot Nothing Then
            clienteTCP.Close()
        End If
        If hiloMensajeServidor IsNot Nothing Then
            hiloMensajeServidor.Abort()
        End If

    End Sub

    Public Sub EnviarDatos(ByVal Datos As String)

        ' ASCII encoding turns characters outside ASCII into '?'.
        Dim bytesDatos() As Byte = System.Text.ASCIIEncoding.ASCII.GetBytes(Datos)

        ' The stream is Nothing until a connection succeeds, so data sent before then is dropped
        ' without error.
        If mensajesEnviarRecibir IsNot Nothing Then
            mensajesEnviarRecibir.Write(bytesDatos, 0, bytesDatos.Length)
        End If

    End Sub

    Private Sub LeerSocket()
        Dim bytesDatos() As Byte
        Dim strRecBytes As String
        Dim strAcumulado As String = ""
        Dim strMsg As String
        Dim nBytes, nFinMsg As Int32

        While True
            Try
                ' ReDim with an upper bound of 100 gives a 101-byte buffer.
                ReDim bytesDatos(100)
                nBytes = mensajesEnviarRecibir.Read(bytesDatos, 0, bytesDatos.Length)
                If nBytes = 0 Then
                    Exit While
                End If
                strRecBytes = System.Text.ASCIIEncoding.ASCII.GetString(bytesDatos)
                ' Only the nBytes characters actually read are appended. A message split across
                ' reads builds up here until its CRLF arrives.
                strAcumulado = strAcumulado & Mid$(strRecBytes, 1, nBytes)
                ' InStr is 1-based. For "AB" & vbCrLf & "C", it returns 3, so the message is "AB"
                ' and the remainder starts at position 5, leaving "C".
                nFinMsg = InStr(1, strAcumulado, vbCrLf, CompareMethod.Text)
                While nFinMsg <> 0
                    strMsg = Mid(strAcumulado, 1, nFinMsg - 1)
                    ' With "AB" & vbCrLf, the length is 4 and nFinMsg is 3, so 3 + 1 >= 4 and
                    ' nothing remains.
                    If nFinMsg + 1 >= strAcumulado.Length Then
                        strAcumulado = ""
                    Else
                        strAcumulado = Mid(strAcumulado, nFinMsg + 2, strAcumulado.Length)
                    End If
                    RaiseEvent DatosRecibidos(strMsg)
                    nFinMsg = InStr(1, strAcumulado, vbCrLf, CompareMethod.Text)
                End While
            Catch ex As Exception
                ' Any read error ends the loop the same way a zero-byte read does.
                Exit While
            End Try
        End While

        ' This event is raised on the reader thread, so handlers run there.
        RaiseEvent ConexionTerminada()

    End Sub

#End Region

End Class
