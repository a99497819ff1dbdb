Imports System.IO.Ports
Imports System.Threading

''' <summary>
''' Comunicación por puerto serie con un receptor GPS. Como ClaseClienteSocket, lee en un hilo
''' propio y lanza DatosRecibidos con cada línea sin su CR/LF, y ConexionTerminada al cerrarse.
''' </summary>
Public Class cSerialcommunication

    Dim puerto As SerialPort
    Dim hiloLectura As Thread
    Dim cerrando As Boolean

    Public PortName As String = ""
    Public BaudRate As Integer = 9600

    Public Event ConexionTerminada()
    Public Event DatosRecibidos(ByVal datos As String)

    ' abre el puerto; False si no se puede abrir
    Public Function OpenPort() As Boolean
        Try
            puerto = New SerialPort(PortName, BaudRate)
            puerto.NewLine = vbLf
            puerto.Open()
            cerrando = False
            hiloLectura = New Thread(AddressOf LeerPuerto)
            hiloLectura.IsBackground = True
            hiloLectura.Start()
            Return True
        Catch ex As Exception
            puerto = Nothing
            Return False
        End Try
    End Function

    Public Sub ClosePort()
        cerrando = True
        Try
            If Not puerto Is Nothing AndAlso puerto.IsOpen Then puerto.Close()
        Catch ex As Exception
        End Try
    End Sub

    ' hilo de lectura: una línea por evento, sin CR/LF
    Private Sub LeerPuerto()
        Dim linea As String
        While Not cerrando
            Try
                linea = puerto.ReadLine()
                linea = linea.TrimEnd(vbCr.ToCharArray)
                RaiseEvent DatosRecibidos(linea)
            Catch ex As Exception
                Exit While
            End Try
        End While
        RaiseEvent ConexionTerminada()
    End Sub

End Class
