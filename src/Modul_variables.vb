' Holds the program's shared state and constants: geoid and positioning-mode codes, GGA
' fix-quality values with display texts, and connection and error codes. It also holds the global
' project objects, scratch strings, simulation bounds, the vertex, GPS and control-point tables,
' colour palettes and drawing buffers. All of it is module-level, so any file can read or change
' it; leeretiqueta, for one, reads oProyecto.Fichidioma on every call.
Imports System.Net.Sockets
Imports System.Data.OleDb

Module Modul_variables

    ''' <summary>
    ''' One control-point record. VBFixedString makes nom 20 characters in VB file records, so
    ''' longer names are cut and shorter ones padded.
    ''' </summary>
    Structure regispuntocontrol
        Dim ver As Boolean
        <VBFixedString(20)> Dim nom As String
        Dim offsetX As Double
        Dim offsetY As Double
        Dim offsetZ As Double
        Dim PK As Double
        Dim disteje As Double
        Dim radio As Double
        Dim color As Double
        Dim trans_X As Double
        Dim trans_Y As Double
        Dim trans_Z As Double
        Dim UTM_X As Double
        Dim UTM_Y As Double
        Dim UTM_Z As Double
    End Structure

    ' Resultados GGA
    Public Const GEOIDE_NINGUNO As Integer = 0
    ' We suppose EGM96 has index = 1 and care about that also below !!!
    Public Const GEOIDE_EGM96 As Integer = 1
    Public Const GEOIDE_EGM08 As Integer = 2

    Public Const GEOIDE_NO_APLICAR_OFFSET As Integer = 0
    Public Const GEOIDE_APLICAR_OFFSET As Integer = 1

    Public Const modo_Autonomo As Integer = 0
    Public Const modo_DGPS As Integer = 1
    'None matches this one, it has been put at the end !!!!
    Public Const modo_RTKfijo As Integer = 2

    ''' <summary>
    ''' These follow the GGA fix-quality field, where 4 is fixed RTK and 5 float RTK, so the numbers
    ''' are out of order. They are a separate scale from the modo_ constants, where fixed RTK is 2.
    ''' </summary>
    Public Const GPS_INVALID As Integer = 0
    Public Const GPS_AUTONOMOUS As Integer = 1
    Public Const GPS_DGPS As Integer = 2
    Public Const GPS_RTK_FLOAT As Integer = 5
    Public Const GPS_RTK As Integer = 4

    Public Const GPS_INVALID_str As String = "Inválido"
    Public Const GPS_AUTONOMOUS_str As String = "Autónomo"
    Public Const GPS_DGPS_str As String = "DGPS"
    Public Const GPS_RTK_FLOAT_str As String = "RTK Flotante"
    Public Const GPS_RTK_str As String = "RTK Fijo"


    Public Const GPS_ESTADO_CONECTADO As String = "Conectado"
    Public Const GPS_ESTADO_DESCONECTADO As String = "Desconectado"
    Public Const GPS_ESTADO_CONECTANDO As String = "Conectando..."

    Public GPS1_ModoEstadoMinimo As Boolean
    Public GPS2_ModoEstadoMinimo As Boolean
    Public GPS3_ModoEstadoMinimo As Boolean

    Public Const COMUNICACION_RED As Integer = 0
    Public Const COMUNICACION_SERIE As Integer = 1

    Public Const ERROR_UNKNOWN As Integer = 0
    Public Const ERROR_COMPORT_ALREADY_OPEN As Integer = 1
    Public Const ERROR_COMPORT_NOT_EXIST As Integer = 2

    ' estado del receptor (cEquipo.Estado): -1 sin datos
    Public Enum EQUI_ESTADOS
        EQUI_APAGADO = -1
    End Enum

    ''' <summary>
    ''' Must be assigned before leeretiqueta or mensaje runs, since both end up reading oProyecto.
    ''' </summary>
    Public oProyecto As cProyecto
    Public oCajon As cCajon
    Public oMoviles As cMoviles

    Public vcadena1 As String
    Public vcadena2 As String
    Public vcadena3 As String
    Public vcadena4 As String
    Public vcadena5 As String
    Public vcadena6 As String
    Public finalizar As Boolean
    Public vcadena22 As String
    Public vcadena33 As String
    Public vcadena44 As String
    Public vcadena55 As String
    Public vcadena66 As String
    Public vcadena77 As String
    Public vcadena88 As String
    Public vcadena222 As String
    Public vcadena333 As String
    Public vcadena444 As String
    Public vcadena555 As String
    Public vcadena666 As String
    Public vcadena777 As String
    Public vcadena888 As String
    ''-----------para la simulación-----------------
    Public oSimula As cSimula
    Public SimulacionContador As Double
    Public xminfijo As Double
    Public yminfijo As Double
    Public xmaxfijo As Double
    Public ymaxfijo As Double
    Public nomEixcreat As String
    Public calIntervalPKeje As Boolean
    Public numsecmentosPKeje As Integer
    Public cuentaseg As Integer

    ''' <summary>
    ''' VB array bounds are upper indexes: tipodatosal has six slots (0–5), the (9) palettes ten,
    ''' (8) nine and (1) two.
    ''' </summary>
    Public tipodatosal(5) As String
    Public alistPC As New ArrayList
    Public tablaV As New DataTable("tabla_Vertices_completa")
    Public tablaG As New DataTable("tabla_GPS_completa")
    Public tablaC As New DataTable("tabla_PC_completa")

    Public colorVcomple_distancia(9) As Color
    Public colorVcomple_PK(9) As Color
    Public colorVcomple_fondo(9) As Color
    Public colorCcomple_distancia(1) As Color
    Public colorV_distancia(8) As Color
    Public colorV_PK(8) As Color
    Public colorV_fondo(8) As Color
    Public colorC_distancia(1) As Color

    ''' <summary>
    ''' 2001 rows each; matdibupla has four columns per row, 0 to 3.
    ''' </summary>
    Public matdibuplatip(2000) As Integer
    Public matdibupla(2000, 3) As Double


    ''' <summary>
    ''' A three-decimal format mask, the same kind rut_darforma builds.
    ''' </summary>
    Public ssDecimal As String = "0.000"

End Module
