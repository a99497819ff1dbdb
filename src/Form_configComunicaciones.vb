' Edits the connection settings of three GPS receivers held in oProyecto: for each, either TCP/IP
' (address and port) or serial (COM port and baud rate), plus a mode picked from three translated
' entries. Load reads the translated texts first, fills the fixed combo lists, then copies the
' stored values into the controls. The LostFocus handlers check the address and port boxes, tint
' them and keep a message per field. The Aceptar click refuses to save while any message is
' non-empty; otherwise it writes every control back to oProyecto and calls GuardarConfiguracion,
' while Cancelar closes without writing.
Imports System.Math
Public Class Form_configComunicaciones

    ''' <summary>
    ''' Filled only by rut_cargarIdioma and used as the three mode entries, so they must be read
    ''' before Load fills the mode combos.
    ''' </summary>
    Dim txt1Combo, txt2Combo, txt3Combo As String
    ''' <summary>
    ''' frase0 is the message box title in the Aceptar click, frase1 is appended to address errors
    ''' and frase2 to port errors.
    ''' </summary>
    Dim frase0, frase1, frase2 As String
    Private Sub Form_configComunicaciones_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strPuerto As String = ""
        ' Copies the current xmin, ymin, escala, increx and increy into their ...ant counterparts
        ' before anything else; nothing in this form reads those copies.
        xminant = xmin
        yminant = ymin
        escalaant = escala
        increxant = increx
        increyant = increy

        ' Must run before the mode combos are filled; until then txt1Combo, txt2Combo and
        ' txt3Combo are still Nothing.
        rut_cargarIdioma()

        ComboGPS1_PuertoSerie.Items.Clear()
        ComboGPS2_PuertoSerie.Items.Clear()
        ComboGPS3_PuertoSerie.Items.Clear()
        ' Lists COM1 to COM30 whatever ports exist on the machine. Str gives a leading space for
        ' positive numbers, so Trim turns " 7" into "7" and the item reads "COM7".
        For i = 1 To 30
            strPuerto = "COM" + Trim(Str(i))
            ComboGPS1_PuertoSerie.Items.Add(strPuerto)
            ComboGPS2_PuertoSerie.Items.Add(strPuerto)
            ComboGPS3_PuertoSerie.Items.Add(strPuerto)
        Next
        ' Default selection only; the stored port set further down replaces it when it matches a
        ' list entry.
        ComboGPS1_PuertoSerie.SelectedIndex = 0
        ComboGPS2_PuertoSerie.SelectedIndex = 0
        ComboGPS3_PuertoSerie.SelectedIndex = 0

        ComboGPS1_Baudios.Items.Clear()
        ComboGPS2_Baudios.Items.Clear()
        ComboGPS3_Baudios.Items.Clear()
        ComboGPS1_Baudios.Items.Add("4800")
        ComboGPS2_Baudios.Items.Add("4800")
        ComboGPS3_Baudios.Items.Add("4800")
        ComboGPS1_Baudios.Items.Add("9600")
        ComboGPS2_Baudios.Items.Add("9600")
        ComboGPS3_Baudios.Items.Add("9600")
        ComboGPS1_Baudios.Items.Add("19200")
        ComboGPS2_Baudios.Items.Add("19200")
        ComboGPS3_Baudios.Items.Add("19200")
        ComboGPS1_Baudios.Items.Add("38400")
        ComboGPS2_Baudios.Items.Add("38400")
        ComboGPS3_Baudios.Items.Add("38400")
        ComboGPS1_Baudios.Items.Add("57600")
        ComboGPS2_Baudios.Items.Add("57600")
        ComboGPS3_Baudios.Items.Add("57600")
        ComboGPS1_Baudios.Items.Add("115200")
        ComboGPS2_Baudios.Items.Add("115200")
        ComboGPS3_Baudios.Items.Add("115200")

        ' Index 1 is "9600", the default until the stored baud rate is applied.
        ComboGPS1_Baudios.SelectedIndex = 1
        ComboGPS2_Baudios.SelectedIndex = 1
        ComboGPS3_Baudios.SelectedIndex = 1

        comboGPS1Modo.Items.Clear()
        comboGPS1Modo.Items.Add(txt1Combo)
        comboGPS1Modo.Items.Add(txt2Combo)
        comboGPS1Modo.Items.Add(txt3Combo)

        comboGPS2Modo.Items.Clear()
        comboGPS2Modo.Items.Add(txt1Combo)
        comboGPS2Modo.Items.Add(txt2Combo)
        comboGPS2Modo.Items.Add(txt3Combo)

        ComboGPS3Modo.Items.Clear()
        ComboGPS3Modo.Items.Add(txt1Combo)
        ComboGPS3Modo.Items.Add(txt2Combo)
        ComboGPS3Modo.Items.Add(txt3Combo)

        txtGPS1_IP.Text = oProyecto.GPS1_IP
        txtGPS1_Puerto.Text = oProyecto.GPS1_PuertoTCP
        ComboGPS1_PuertoSerie.Text = oProyecto.GPS1_PuertoSerie
        ComboGPS1_Baudios.Text = oProyecto.GPS1_Baudios
        ' The stored mode is an index into the three entries; a value outside 0 to 2 makes
        ' SelectedIndex throw.
        comboGPS1Modo.SelectedIndex = oProyecto.GPS1_modo
        ' "0" means TCP/IP and any other value means serial, matching what the Aceptar click
        ' writes. Checking the TCP/IP radio raises its CheckedChanged handler, which enables the
        ' address and port boxes.
        If oProyecto.GPS1_tipoConexion = "0" Then
            RadioButtonGPS1_Connect_TCPIP.Checked = True
        Else
            RadioButtonGPS1_Connect_Serial.Checked = True
        End If

        txtGPS2_IP.Text = oProyecto.GPS2_IP
        txtGPS2_Puerto.Text = oProyecto.GPS2_PuertoTCP
        ComboGPS2_PuertoSerie.Text = oProyecto.GPS2_PuertoSerie
        ComboGPS2_Baudios.Text = oProyecto.GPS2_Baudios
        comboGPS2Modo.SelectedIndex = oProyecto.GPS2_modo
        If oProyecto.GPS2_tipoConexion = "0" Then
            RadioButtonGPS2_Connect_TCPIP.Checked = True
        Else
            RadioButtonGPS2_Connect_Serial.Checked = True
        End If

        txtGPS3_IP.Text = oProyecto.GPS3_IP
        txtGPS3_Puerto.Text = oProyecto.GPS3_PuertoTCP
        ComboGPS3_PuertoSerie.Text = oProyecto.GPS3_PuertoSerie
        ComboGPS3_Baudios.Text = oProyecto.GPS3_Baudios
        ComboGPS3Modo.SelectedIndex = oProyecto.GPS3_modo
        If oProyecto.GPS3_tipoConexion = "0" Then
            RadioButtonGPS3_Connect_TCPIP.Checked = True
        Else
            RadioButtonGPS3_Connect_Serial.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Leaves oProyecto untouched, so every edit made in the form is dropped.
    ''' </summary>
    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click
        ' These messages come only from the LostFocus handlers, so a box that never lost focus
        ' counts as valid even if its loaded value would fail. The first message found is shown,
        ' in the order addresses 1 to 3 then ports 1 to 3, and nothing is saved.
        If mensaje_errorIP1 <> "" Then MsgBox(mensaje_errorIP1, MsgBoxStyle.Information, frase0) : Exit Sub
        If mensaje_errorIP2 <> "" Then MsgBox(mensaje_errorIP2, MsgBoxStyle.Information, frase0) : Exit Sub
        If mensaje_errorIP3 <> "" Then MsgBox(mensaje_errorIP3, MsgBoxStyle.Information, frase0) : Exit Sub

        If mensaje_errorPort1 <> "" Then MsgBox(mensaje_errorPort1, MsgBoxStyle.Information, frase0) : Exit Sub
        If mensaje_errorPort2 <> "" Then MsgBox(mensaje_errorPort2, MsgBoxStyle.Information, frase0) : Exit Sub
        If mensaje_errorPort3 <> "" Then MsgBox(mensaje_errorPort3, MsgBoxStyle.Information, frase0) : Exit Sub

        ' Writes the same "0"/"1" code that Load reads.
        If RadioButtonGPS1_Connect_TCPIP.Checked = True Then
            oProyecto.GPS1_tipoConexion = "0"
        Else
            oProyecto.GPS1_tipoConexion = "1"
        End If
        oProyecto.GPS1_IP = txtGPS1_IP.Text
        oProyecto.GPS1_PuertoTCP = txtGPS1_Puerto.Text
        oProyecto.GPS1_PuertoSerie = ComboGPS1_PuertoSerie.Text
        oProyecto.GPS1_Baudios = ComboGPS1_Baudios.Text
        ' Saved as an index; -1 if no mode is selected.
        oProyecto.GPS1_modo = comboGPS1Modo.SelectedIndex

        If RadioButtonGPS2_Connect_TCPIP.Checked = True Then
            oProyecto.GPS2_tipoConexion = "0"
        Else
            oProyecto.GPS2_tipoConexion = "1"
        End If
        oProyecto.GPS2_IP = txtGPS2_IP.Text
        oProyecto.GPS2_PuertoTCP = txtGPS2_Puerto.Text
        oProyecto.GPS2_PuertoSerie = ComboGPS2_PuertoSerie.Text
        oProyecto.GPS2_Baudios = ComboGPS2_Baudios.Text
        oProyecto.GPS2_modo = comboGPS2Modo.SelectedIndex

        If RadioButtonGPS3_Connect_TCPIP.Checked = True Then
            oProyecto.GPS3_tipoConexion = "0"
        Else
            oProyecto.GPS3_tipoConexion = "1"
        End If
        oProyecto.GPS3_IP = txtGPS3_IP.Text
        oProyecto.GPS3_PuertoTCP = txtGPS3_Puerto.Text
        oProyecto.GPS3_PuertoSerie = ComboGPS3_PuertoSerie.Text
        oProyecto.GPS3_Baudios = ComboGPS3_Baudios.Text
        oProyecto.GPS3_modo = ComboGPS3Modo.SelectedIndex

        ' Persists all three receivers at once, only after every field has been copied into
        ' oProyecto.
        oProyecto.GuardarConfiguracion(oProyecto.archivoini)
        Me.Hide()
        Me.Close()
    End Sub


    ''' <summary>
    ''' One message per box; empty means the last check of that box passed.
    ''' </summary>
    Private mensaje_errorIP1 As String = ""
    Private mensaje_errorIP2 As String = ""
    Private mensaje_errorIP3 As String = ""
    Private mensaje_errorPort1 As String = ""
    Private mensaje_errorPort2 As String = ""
    Private mensaje_errorPort3 As String = ""

    ''' <summary>
    ''' Accepts only four dot-separated decimal numbers from 0 to 255. The first character that is
    ''' neither "." (46) nor a digit (48 to 57) returns False at once, so spaces or signs fail. An
    ''' empty string skips the loop and fails the length test.
    ''' </summary>
    Public Function IP_ok(ByVal strIP As String) As Boolean
        Dim res As Boolean
        Dim i As Integer
        For i = 1 To Len(strIP)
            If (Asc(Mid(strIP, i, 1)) = 46) Or (Asc(Mid(strIP, i, 1)) >= 48 And Asc(Mid(strIP, i, 1)) <= 57) Then
                res = True
            Else
                res = False
                IP_ok = res
                Exit Function
            End If
        Next
        If Len(strIP) < 7 Or Len(strIP) > 15 Then
            res = False
        Else
            Dim num As Integer = Len(strIP) - Len(Replace(strIP, ".", ""))
            If num = 3 Then
                Dim Bytes() As String
                Dim cont As Integer = 0
                Bytes = Split(strIP, ".")
                For i = 0 To num
                    ' Empty parts are skipped, so "1..2.3" reaches only cont = 3 and fails.
                    If Trim(Bytes(i)) <> "" Then
                        If Bytes(i) > -1 And Bytes(i) < 256 Then
                            cont = cont + 1
                        End If
                    End If
                Next
                If cont = 4 Then
                    res = True 'CANTIDAD CORRECTA DE BYTES
                Else
                    res = False
                End If
            Else
                res = False
            End If
        End If
        IP_ok = res
    End Function


    ''' <summary>
    ''' Runs each time the box loses focus, so the tint and the message always reflect the latest
    ''' text.
    ''' </summary>
    Private Sub txtGPS1_IP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPS1_IP.LostFocus
        If IP_ok(txtGPS1_IP.Text) = False Then
            txtGPS1_IP.BackColor = Color.LightPink
            mensaje_errorIP1 = "GPS1 _ " + frase1
        Else
            txtGPS1_IP.BackColor = Color.White
            mensaje_errorIP1 = ""
        End If
    End Sub
    Private Sub txtGPS2_IP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPS2_IP.LostFocus
        If IP_ok(txtGPS2_IP.Text) = False Then
            txtGPS2_IP.BackColor = Color.LightPink
            mensaje_errorIP2 = "GPS2 _ " + frase1
        Else
            txtGPS2_IP.BackColor = Color.White
            mensaje_errorIP2 = ""
        End If
    End Sub
    Private Sub txtGPS3_IP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPS3_IP.LostFocus
        If IP_ok(txtGPS3_IP.Text) = False Then
            txtGPS3_IP.BackColor = Color.LightPink
            mensaje_errorIP3 = "GPS3 _ " + frase1
        Else
            txtGPS3_IP.BackColor = Color.White
            mensaje_errorIP3 = ""
        End If
    End Sub


    Private Sub txtGPS1_Puerto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPS1_Puerto.LostFocus
        ' The text must be a whole number, so "80x", "abc" or an empty box fail. Values from 0
        ' to 65535 are accepted.
        Dim puerto As Integer
        If Not Integer.TryParse(txtGPS1_Puerto.Text, puerto) OrElse puerto < 0 OrElse puerto > 65535 Then
            txtGPS1_Puerto.BackColor = Color.LightPink
            mensaje_errorPort1 = "GPS1 _ " + frase2
        Else
            txtGPS1_Puerto.BackColor = Color.White
            mensaje_errorPort1 = ""
        End If
    End Sub
    ''' <summary>
    ''' Same rule as for GPS1. Integer.TryParse with its default style also allows surrounding
    ''' spaces and a leading sign, so " +80" passes and that text is saved unchanged.
    ''' </summary>
    Private Sub txtGPS2_Puerto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPS2_Puerto.LostFocus
        Dim puerto As Integer
        If Not Integer.TryParse(txtGPS2_Puerto.Text, puerto) OrElse puerto < 0 OrElse puerto > 65535 Then
            txtGPS2_Puerto.BackColor = Color.LightPink
            mensaje_errorPort2 = "GPS2 _ " + frase2
        Else
            txtGPS2_Puerto.BackColor = Color.White
            mensaje_errorPort2 = ""
        End If
    End Sub
    Private Sub txtGPS3_Puerto_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGPS3_Puerto.LostFocus
        Dim puerto As Integer
        If Not Integer.TryParse(txtGPS3_Puerto.Text, puerto) OrElse puerto < 0 OrElse puerto > 65535 Then
            txtGPS3_Puerto.BackColor = Color.LightPink
            mensaje_errorPort3 = "GPS3 _ " + frase2
        Else
            txtGPS3_Puerto.BackColor = Color.White
            mensaje_errorPort3 = ""
        End If
    End Sub


    ''' <summary>
    ''' Runs when the TCP/IP radio is checked and when it is unchecked, so one handler switches
    ''' between the address/port boxes and the serial combos. Disabled boxes keep any earlier error
    ''' message, which still blocks saving.
    ''' </summary>
    Private Sub RadioButtonGPS1_Connect_TCPIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGPS1_Connect_TCPIP.CheckedChanged
        If RadioButtonGPS1_Connect_TCPIP.Checked = True Then
            txtGPS1_IP.Enabled = True
            txtGPS1_Puerto.Enabled = True
            ComboGPS1_PuertoSerie.Enabled = False
            ComboGPS1_Baudios.Enabled = False
        Else
            txtGPS1_IP.Enabled = False
            txtGPS1_Puerto.Enabled = False
            ComboGPS1_PuertoSerie.Enabled = True
            ComboGPS1_Baudios.Enabled = True
        End If
    End Sub
    Private Sub RadioButtonGPS2_Connect_TCPIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGPS2_Connect_TCPIP.CheckedChanged
        If RadioButtonGPS2_Connect_TCPIP.Checked = True Then
            txtGPS2_IP.Enabled = True
            txtGPS2_Puerto.Enabled = True
            ComboGPS2_PuertoSerie.Enabled = False
            ComboGPS2_Baudios.Enabled = False
        Else
            txtGPS2_IP.Enabled = False
            txtGPS2_Puerto.Enabled = False
            ComboGPS2_PuertoSerie.Enabled = True
            ComboGPS2_Baudios.Enabled = True
        End If
    End Sub
    Private Sub RadioButtonGPS3_Connect_TCPIP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonGPS3_Connect_TCPIP.CheckedChanged
        If RadioButtonGPS3_Connect_TCPIP.Checked = True Then
            txtGPS3_IP.Enabled = True
            txtGPS3_Puerto.Enabled = True
            ComboGPS3_PuertoSerie.Enabled = False
            ComboGPS3_Baudios.Enabled = False
        Else
            txtGPS3_IP.Enabled = False
            txtGPS3_Puerto.Enabled = False
            ComboGPS3_PuertoSerie.Enabled = True
            ComboGPS3_Baudios.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each text comes from leeretiqueta under section "cfgComunicaciones"; the same keys fill the
    ''' matching labels of all three GPS panels.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("cfgComunicaciones", "me")

        txt1Combo = leeretiqueta("cfgComunicaciones", "txt1Combo")
        txt2Combo = leeretiqueta("cfgComunicaciones", "txt2Combo")
        txt3Combo = leeretiqueta("cfgComunicaciones", "txt3Combo")

        labPuerto1.Text = leeretiqueta("cfgComunicaciones", "labPuerto")
        labPuertoSerie1.Text = leeretiqueta("cfgComunicaciones", "labPuertoSerie")
        labBaudios1.Text = leeretiqueta("cfgComunicaciones", "labBaudios")
        labModo1.Text = leeretiqueta("cfgComunicaciones", "labModo")

        labPuerto2.Text = leeretiqueta("cfgComunicaciones", "labPuerto")
        labPuertoSerie2.Text = leeretiqueta("cfgComunicaciones", "labPuertoSerie")
        labBaudios2.Text = leeretiqueta("cfgComunicaciones", "labBaudios")
        labModo2.Text = leeretiqueta("cfgComunicaciones", "labModo")

        labPuerto3.Text = leeretiqueta("cfgComunicaciones", "labPuerto")
        labPuertoSerie3.Text = leeretiqueta("cfgComunicaciones", "labPuertoSerie")
        labBaudios3.Text = leeretiqueta("cfgComunicaciones", "labBaudios")
        labModo3.Text = leeretiqueta("cfgComunicaciones", "labModo")

        Button_Aceptar.Text = leeretiqueta("cfgComunicaciones", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("cfgComunicaciones", "Cancelar")

        ' Read here but used only later, by the Aceptar click and the LostFocus checks.
        frase0 = leeretiqueta("cfgComunicaciones", "frase0")
        frase1 = leeretiqueta("cfgComunicaciones", "frase1")
        frase2 = leeretiqueta("cfgComunicaciones", "frase2")
    End Sub

End Class
