' Edits a box's width, length and height, the X/Y/Z offsets of four antenna positions A–D with the
' GPS receiver chosen for each, a phase-centre distance, tolerances, a setback and display
' options, and writes them into the shared oProyecto object. Load copies the oProyecto values into
' the controls and then enables drawing. From then on, edits that affect the plan view redraw it
' through rut_dibuja_cajon, which also stores the pixel origin and scale that the mouse-move
' readout inverts. KeyPress filters and LostFocus clamps keep most boxes a decimal number inside
' fixed ranges. Aceptar refuses to close while two antenna combos share a selection; otherwise it
' saves the configuration file, pushes the values into oCajon and triggers its recalculations.
Imports System.Drawing.Drawing2D
Public Class Form_configCajon
    ''' <summary>
    ''' frase0..frase2 are filled by rut_cargarIdioma. frase1 becomes the first entry (index 0) of
    ''' every antenna combo, and frase0 and frase2 are the title and message of the duplicate-GPS
    ''' warning.
    ''' </summary>
    Private frase0 As String
    Private frase1 As String
    Private frase2 As String

    ''' <summary>
    ''' g_cajon draws into bmp_cajon, which PictureCajon shows. Both are replaced on each redraw,
    ''' and gmom_cajon, a Graphics created directly on the picture box, is disposed and recreated at
    ''' the same time.
    ''' </summary>
    Public g_cajon As Graphics
    Public gmom_cajon As Graphics
    Public bmp_cajon As Bitmap
    ''' <summary>
    ''' Pixels per model unit of the current plan view. rut_dibuja_cajon sets it and
    ''' PictureCajon_MouseMove reuses it to turn pixels back into coordinates.
    ''' </summary>
    Private escalaCajon As Double

    ''' <summary>
    ''' Stays False while Load fills the controls. The TextChanged and SelectedIndexChanged events
    ''' raised by that filling therefore leave rut_dibuja_cajon early instead of drawing from
    ''' half-loaded values.
    ''' </summary>
    Private dibujoCajonEnabled As Boolean = False
    ''' <summary>
    ''' Ranges enforced on focus loss: box dimensions 1..200, antenna offsets X and Y 0..50, offset
    ''' Z 0..20.
    ''' </summary>
    Private minimoAncho As Double = 1
    Private minimoLargo As Double = 1
    Private minimoAlto As Double = 1
    Private maximoAncho As Double = 200
    Private maximoLargo As Double = 200
    Private maximoAlto As Double = 200

    Private minimooffsetX As Double = 0
    Private minimooffsetY As Double = 0
    Private minimooffsetZ As Double = 0
    Private maximooffsetX As Double = 50
    Private maximooffsetY As Double = 50
    Private maximooffsetZ As Double = 20

    ''' <summary>
    ''' Range for the phase-centre distance box, 0..1, also enforced on focus loss.
    ''' </summary>
    Private minimocentrofase As Double = 0
    Private maximocentrofase As Double = 1
    ''' <summary>
    ''' Set by comprobacion_repeticion whenever any two antenna combos hold the same index. Aceptar
    ''' shows a warning and saves nothing while it is True.
    ''' </summary>
    Private GPSrepetido As Boolean = False

    ''' <summary>
    ''' Pixel position of model point (0,0), the lower-left corner of the drawn box.
    ''' rut_dibuja_cajon writes it and the mouse readout reads it.
    ''' </summary>
    Private origenX As Double
    Private origenY As Double
    '-------------------------------------------
    Private Sub Form_configCajon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '40-5  personalización idioma ventana
        rut_cargarIdioma()


        ' rut_cargarIdioma has already run, so frase1 holds its caption. Each combo gets four
        ' entries: index 0 is frase1 and indexes 1–3 are GPS1–GPS3. A stored index n > 0 therefore
        ' means GPSn, and the same index is later passed to oCajon as the GPS number.
        comboAgps.Items.Clear()
        comboAgps.Items.Add(frase1)
        comboAgps.Items.Add("GPS1")
        comboAgps.Items.Add("GPS2")
        comboAgps.Items.Add("GPS3")

        comboBgps.Items.Clear()
        comboBgps.Items.Add(frase1)
        comboBgps.Items.Add("GPS1")
        comboBgps.Items.Add("GPS2")
        comboBgps.Items.Add("GPS3")

        comboCgps.Items.Clear()
        comboCgps.Items.Add(frase1)
        comboCgps.Items.Add("GPS1")
        comboCgps.Items.Add("GPS2")
        comboCgps.Items.Add("GPS3")

        comboDgps.Items.Clear()
        comboDgps.Items.Add(frase1)
        comboDgps.Items.Add("GPS1")
        comboDgps.Items.Add("GPS2")
        comboDgps.Items.Add("GPS3")

        ' The project keeps on/off options as numbers. Zero clears the box and any other value
        ' checks it, while Aceptar writes back only 0 or 1.
        If oProyecto.cajon_verlineasdireccion = 0 Then
            checkLineasDireccionCajon.Checked = False
        Else
            checkLineasDireccionCajon.Checked = True
        End If


        ' Each value is shown with three decimals through Format, which uses the current culture's
        ' decimal separator. Val, which reads these boxes later, accepts only a period. rutpunto
        ' is applied to the text after every Format, the same pairing used throughout the form.
        txtAnchoCajon.Text = Format(oProyecto.cajon_Ancho, "0.000")
        rutpunto(txtAnchoCajon.Text)
        txtLargoCajon.Text = Format(oProyecto.cajon_Largo, "0.000")
        rutpunto(txtLargoCajon.Text)
        txtAltoCajon.Text = Format(oProyecto.cajon_Alto, "0.000")
        rutpunto(txtAltoCajon.Text)

        txtAoffsetX.Text = Format(oProyecto.cajon_AoffsetX, "0.000")
        rutpunto(txtAoffsetX.Text)
        txtAoffsetY.Text = Format(oProyecto.cajon_AoffsetY, "0.000")
        rutpunto(txtAoffsetY.Text)
        txtAoffsetZ.Text = Format(oProyecto.cajon_AoffsetZ, "0.000")
        rutpunto(txtAoffsetZ.Text)
        ' Setting SelectedIndex raises SelectedIndexChanged, which runs comprobacion_repeticion
        ' even though drawing is still off. Once D is set, the duplicate flag reflects all four
        ' loaded choices. A stored value outside -1..3 makes the ComboBox throw
        ' ArgumentOutOfRangeException.
        comboAgps.SelectedIndex = oProyecto.cajon_AnomGPS

        txtBoffsetX.Text = Format(oProyecto.cajon_BoffsetX, "0.000")
        rutpunto(txtBoffsetX.Text)
        txtBoffsetY.Text = Format(oProyecto.cajon_BoffsetY, "0.000")
        rutpunto(txtBoffsetY.Text)
        txtBoffsetZ.Text = Format(oProyecto.cajon_BoffsetZ, "0.000")
        rutpunto(txtBoffsetZ.Text)
        comboBgps.SelectedIndex = oProyecto.cajon_BnomGPS

        txtCoffsetX.Text = Format(oProyecto.cajon_CoffsetX, "0.000")
        rutpunto(txtCoffsetX.Text)
        txtCoffsetY.Text = Format(oProyecto.cajon_CoffsetY, "0.000")
        rutpunto(txtCoffsetY.Text)
        txtCoffsetZ.Text = Format(oProyecto.cajon_CoffsetZ, "0.000")
        rutpunto(txtCoffsetZ.Text)
        comboCgps.SelectedIndex = oProyecto.cajon_CnomGPS

        txtDoffsetX.Text = Format(oProyecto.cajon_DoffsetX, "0.000")
        rutpunto(txtDoffsetX.Text)
        txtDoffsetY.Text = Format(oProyecto.cajon_DoffsetY, "0.000")
        rutpunto(txtDoffsetY.Text)
        txtDoffsetZ.Text = Format(oProyecto.cajon_DoffsetZ, "0.000")
        rutpunto(txtDoffsetZ.Text)
        comboDgps.SelectedIndex = oProyecto.cajon_DnomGPS

        ' The phase-centre distance is loaded here but never drawn; it only reaches oCajon through
        ' Aceptar.
        txtCentroFase.Text = Format(oProyecto.cajon_distCentroFaseGPS, "0.000")
        rutpunto(txtCentroFase.Text)

        '---------------------
        'tolerancias Retranqueos  PK
        '---------------------
        txtToleranciaInt.Text = Format(oProyecto.cajon_toleranciaInt, "0.000")
        rutpunto(txtToleranciaInt.Text)
        txtToleranciaExt.Text = Format(oProyecto.cajon_toleranciaExt, "0.000")
        rutpunto(txtToleranciaExt.Text)
        txtRetranqueo.Text = Format(oProyecto.cajon_retranqueo, "0.000")
        rutpunto(txtRetranqueo.Text)


        '-------- opciones Pitchgrados, pitchporcentaje, rollgrados, rollporcentaje ---
        If oProyecto.cajon_unidadesPitch = 0 Then
            opcionPitchciento.Checked = True
        Else
            opcionPitchgrados.Checked = True
        End If
        If oProyecto.cajon_unidadesRoll = 0 Then
            opcionRollciento.Checked = True
        Else
            opcionRollgrados.Checked = True
        End If
        '----------------ver tablas vertices
        If oProyecto.cajon_verTablasVertices = 0 Then
            checkVerTablasVertices.Checked = False
        Else
            checkVerTablasVertices.Checked = True
        End If
        '-----------
        colGPS1.BackColor = Color.FromArgb(CInt(oProyecto.color_GPS1))
        colGPS2.BackColor = Color.FromArgb(CInt(oProyecto.color_GPS2))
        colGPS3.BackColor = Color.FromArgb(CInt(oProyecto.color_GPS3))

        ' Drawing is enabled only now, after every control holds its loaded value. One explicit
        ' redraw then produces the first picture.
        dibujoCajonEnabled = True
        rut_dibuja_cajon()

    End Sub
    '-------------------------------------------
    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click

        ' Every numeric box is passed through rutpunto once more before any Val below reads it.
        rutpunto(Me.txtAnchoCajon.Text)
        rutpunto(Me.txtLargoCajon.Text)
        rutpunto(Me.txtAltoCajon.Text)
        rutpunto(Me.txtAoffsetX.Text)
        rutpunto(Me.txtAoffsetY.Text)
        rutpunto(Me.txtAoffsetZ.Text)
        rutpunto(Me.txtBoffsetX.Text)
        rutpunto(Me.txtBoffsetY.Text)
        rutpunto(Me.txtBoffsetZ.Text)
        rutpunto(Me.txtCoffsetX.Text)
        rutpunto(Me.txtCoffsetY.Text)
        rutpunto(Me.txtCoffsetZ.Text)
        rutpunto(Me.txtDoffsetX.Text)
        rutpunto(Me.txtDoffsetY.Text)
        rutpunto(Me.txtDoffsetZ.Text)
        rutpunto(Me.txtCentroFase.Text)


        '----------------------
        'tolerancias
        rutpunto(Me.txtToleranciaInt.Text)
        rutpunto(Me.txtToleranciaExt.Text)
        rutpunto(Me.txtRetranqueo.Text)
        '---------------------------------
        If GPSrepetido = True Then
            MsgBox(frase2, MsgBoxStyle.Exclamation, frase0)
            Exit Sub
        End If
        '-----------------
        If checkLineasDireccionCajon.Checked = False Then
            ' Checkbox states are stored as 0/1 numbers, mirroring the test in Load.
            oProyecto.cajon_verlineasdireccion = 0
        Else
            oProyecto.cajon_verlineasdireccion = 1
        End If

        '----------------------------
        oProyecto.cajon_Ancho = Val(txtAnchoCajon.Text)
        oProyecto.cajon_Largo = Val(txtLargoCajon.Text)
        oProyecto.cajon_Alto = Val(txtAltoCajon.Text)

        oProyecto.cajon_AoffsetX = Val(txtAoffsetX.Text)
        oProyecto.cajon_AoffsetY = Val(txtAoffsetY.Text)
        oProyecto.cajon_AoffsetZ = Val(txtAoffsetZ.Text)
        ' The combo index itself is stored, not its text: 0 for the frase1 entry and 1–3 for
        ' GPS1–GPS3.
        oProyecto.cajon_AnomGPS = comboAgps.SelectedIndex

        oProyecto.cajon_BoffsetX = Val(txtBoffsetX.Text)
        oProyecto.cajon_BoffsetY = Val(txtBoffsetY.Text)
        oProyecto.cajon_BoffsetZ = Val(txtBoffsetZ.Text)
        oProyecto.cajon_BnomGPS = comboBgps.SelectedIndex

        oProyecto.cajon_CoffsetX = Val(txtCoffsetX.Text)
        oProyecto.cajon_CoffsetY = Val(txtCoffsetY.Text)
        oProyecto.cajon_CoffsetZ = Val(txtCoffsetZ.Text)
        oProyecto.cajon_CnomGPS = comboCgps.SelectedIndex

        oProyecto.cajon_DoffsetX = Val(txtDoffsetX.Text)
        oProyecto.cajon_DoffsetY = Val(txtDoffsetY.Text)
        oProyecto.cajon_DoffsetZ = Val(txtDoffsetZ.Text)
        oProyecto.cajon_DnomGPS = comboDgps.SelectedIndex

        ' The phase-centre distance is read without a further range check; its 0..1 limit comes
        ' only from the focus-loss handler.
        oProyecto.cajon_distCentroFaseGPS = Val(txtCentroFase.Text)

        ' The box colour stored is the GPS1 swatch colour, and the box line width is set to 1 on
        ' every Aceptar.
        oProyecto.color_Cajon = colGPS1.BackColor.ToArgb
        oProyecto.grosorlinea_Cajon = 1

        '----------------------------
        'tolerancias y retranqueo PK
        '----------------------------

        oProyecto.cajon_toleranciaInt = Val(txtToleranciaInt.Text)
        oProyecto.cajon_toleranciaExt = Val(txtToleranciaExt.Text)
        oProyecto.cajon_retranqueo = Val(txtRetranqueo.Text)

        ' The radio pairs become 0 for percent and 1 for degrees, the inverse of the test in Load.
        If opcionPitchciento.Checked = True Then
            oProyecto.cajon_unidadesPitch = 0
        Else
            oProyecto.cajon_unidadesPitch = 1
        End If
        If opcionRollciento.Checked = True Then
            oProyecto.cajon_unidadesRoll = 0
        Else
            oProyecto.cajon_unidadesRoll = 1
        End If

        ' The vertex-table option follows the same 0/1 convention as the other checkboxes.
        If checkVerTablasVertices.Checked = False Then
            oProyecto.cajon_verTablasVertices = 0
        Else
            oProyecto.cajon_verTablasVertices = 1
        End If
        '----------------------------
        oProyecto.color_GPS1 = colGPS1.BackColor.ToArgb
        oProyecto.color_GPS2 = colGPS2.BackColor.ToArgb
        oProyecto.color_GPS3 = colGPS3.BackColor.ToArgb

        '---------------------------------

        'graba los parámetros del fichero de cajon
        oProyecto.GuardarConfiguracion(oProyecto.archivoini)


        '********************************************************
        '*******  Grabar las variables en oCajon ********
        '********************************************************
        oCajon.ConfigurarCajon(oProyecto.cajon_Largo, oProyecto.cajon_Ancho, oProyecto.cajon_Alto)
        ' Only antennas with a GPS chosen (index > 0) pass offsets to oCajon, and the index serves
        ' as the GPS number. For example, A set to index 2 configures GPS2 with A's offsets.
        ' Antennas left on the frase1 entry make no call. Because duplicates were rejected above,
        ' no GPS number is configured twice.
        If oProyecto.cajon_AnomGPS > 0 Then
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_AnomGPS, oProyecto.cajon_AoffsetX, oProyecto.cajon_AoffsetY, oProyecto.cajon_AoffsetZ)
        End If
        If oProyecto.cajon_BnomGPS > 0 Then
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_BnomGPS, oProyecto.cajon_BoffsetX, oProyecto.cajon_BoffsetY, oProyecto.cajon_BoffsetZ)
        End If
        If oProyecto.cajon_CnomGPS > 0 Then
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_CnomGPS, oProyecto.cajon_CoffsetX, oProyecto.cajon_CoffsetY, oProyecto.cajon_CoffsetZ)
        End If
        If oProyecto.cajon_DnomGPS > 0 Then
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_DnomGPS, oProyecto.cajon_DoffsetX, oProyecto.cajon_DoffsetY, oProyecto.cajon_DoffsetZ)
        End If

        ' The phase-centre distance goes to oCajon unconditionally, whatever antennas are
        ' assigned.
        oCajon.ConfigurarCentroFase(oProyecto.cajon_distCentroFaseGPS)

        '-----------------
        oCajon.CalcularMatInicio()
        oCajon.CalculaBloque3D_Inicio()
        oCajon.CalculaPuntosControl3D_Inicio()
        '-----------------------------------

        If oProyecto.grid_mostrar = "true" Then
            My.Forms.Form1.tlp5checkGrid.Checked = True
        Else
            My.Forms.Form1.tlp5checkGrid.Checked = False
        End If
        If oProyecto.fondo1_mostrar = "true" Then
            My.Forms.Form1.tlp5checkFondo1.Checked = True
        Else
            My.Forms.Form1.tlp5checkFondo1.Checked = False
        End If
        If oProyecto.fondo2_mostrar = "true" Then
            My.Forms.Form1.tlp5checkFondo2.Checked = True
        Else
            My.Forms.Form1.tlp5checkFondo2.Checked = False
        End If

        ' Theoretical PK vertices are recomputed after oCajon has been reconfigured and before the
        ' main window's layout is rebuilt.
        oCajon.calcular_PK_XYvertices_Teoricos()

        'reordenar la pantalla de edición
        My.Forms.Form1.reordenar_ventana_sup()

        ' Hiding first removes the dialog from view before Close tears it down.
        Me.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without reading any box, so edits to sizes, offsets and options are discarded. GPS
    ''' colours are the exception: their click handlers have already written oProyecto.
    ''' </summary>
    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click

        Me.Hide()
        Me.Close()

    End Sub

    ''' <summary>
    ''' The colour dialog opens on the swatch's current colour. On OK, the swatch and
    ''' oProyecto.color_GPS1 both change at once, before Aceptar, and Cancelar does not restore the
    ''' previous colour.
    ''' </summary>
    Private Sub colGPS1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colGPS1.Click
        ColorDialog1.Color = colGPS1.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            colGPS1.BackColor = ColorDialog1.Color
            oProyecto.color_GPS1 = colGPS1.BackColor.ToArgb
        End If
    End Sub

    ''' <summary>
    ''' Same colour handling as the GPS1 swatch, for GPS2; the project field changes immediately on
    ''' OK.
    ''' </summary>
    Private Sub colGPS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colGPS2.Click
        ColorDialog1.Color = colGPS2.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            colGPS2.BackColor = ColorDialog1.Color
            oProyecto.color_GPS2 = colGPS2.BackColor.ToArgb
        End If
    End Sub


    ''' <summary>
    ''' Same colour handling for GPS3; a cancelled dialog changes neither the swatch nor the
    ''' project.
    ''' </summary>
    Private Sub colGPS3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colGPS3.Click
        ColorDialog1.Color = colGPS3.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            colGPS3.BackColor = ColorDialog1.Color
            oProyecto.color_GPS3 = colGPS3.BackColor.ToArgb

        End If
    End Sub

  
#Region "'----------------------variables-------------------"

    ''' <summary>
    ''' Keystroke filter shared in copies by every numeric box. A comma is first turned into a
    ''' period, a second period is swallowed, and only digits, the period and control characters get
    ''' through; anything else is marked Handled and never reaches the text. For example, typing
    ''' "2,5" produces "2.5", and a later "," or "." is dropped because the text already holds a
    ''' period. The minus sign is rejected, so these boxes accept no negative input.
    ''' </summary>
    Private Sub txtAnchoCajon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnchoCajon.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtAnchoCajon.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        ' Char.IsControl lets Backspace and clipboard shortcuts through, and pasted text is not
        ' examined by this handler.
        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter as the width box, applied to the length.
    ''' </summary>
    Private Sub txtLargoCajon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtLargoCajon.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtLargoCajon.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then

            Exit Sub
        End If
        e.Handled = True
    End Sub


    ''' <summary>
    ''' Same filter for the height; height is stored and sent to oCajon but not drawn.
    ''' </summary>
    Private Sub txtAltoCajon_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                            Handles txtAltoCajon.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtAltoCajon.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then

            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna A's X offset. Its lower limit of 0 means a refused minus sign loses
    ''' nothing.
    ''' </summary>
    Private Sub txtAoffsetX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoffsetX.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtAoffsetX.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna A's Y offset.
    ''' </summary>
    Private Sub txtAoffsetY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoffsetY.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtAoffsetY.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna A's Z offset, whose range is 0..20.
    ''' </summary>
    Private Sub txtAoffsetZ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAoffsetZ.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtAoffsetZ.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna B's X offset.
    ''' </summary>
    Private Sub txtBoffsetX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBoffsetX.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtBoffsetX.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna B's Y offset.
    ''' </summary>
    Private Sub txtBoffsetY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBoffsetY.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtBoffsetY.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna B's Z offset.
    ''' </summary>
    Private Sub txtBoffsetZ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBoffsetZ.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtBoffsetZ.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna C's X offset.
    ''' </summary>
    Private Sub txtCoffsetX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoffsetX.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtCoffsetX.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna C's Y offset.
    ''' </summary>
    Private Sub txtCoffsetY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoffsetY.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtCoffsetY.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna C's Z offset.
    ''' </summary>
    Private Sub txtCoffsetZ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCoffsetZ.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtCoffsetZ.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna D's X offset.
    ''' </summary>
    Private Sub txtDoffsetX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoffsetX.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtDoffsetX.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna D's Y offset.
    ''' </summary>
    Private Sub txtDoffsetY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoffsetY.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtDoffsetY.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for antenna D's Z offset.
    ''' </summary>
    Private Sub txtDoffsetZ_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoffsetZ.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtDoffsetZ.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for the phase-centre distance, whose range is 0..1.
    ''' </summary>
    Private Sub txtCentroFase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCentroFase.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtCentroFase.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True


    End Sub


#Region " ------- TOLERANCIAS ---------- "

    ''' <summary>
    ''' Same filter for the inner tolerance; this box is not clamped on focus loss.
    ''' </summary>
    Private Sub txtToleranciaInt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToleranciaInt.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtToleranciaInt.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter for the outer tolerance, also without a focus-loss clamp.
    ''' </summary>
    Private Sub txtToleranciaExt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtToleranciaExt.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtToleranciaExt.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Unlike the other boxes, the setback also admits "-", so a negative setback can be typed. The
    ''' minus is accepted at any position, and Val stops at a minus that is not leading, so "1-2" is
    ''' read as 1. This box has no focus-loss clamp.
    ''' </summary>
    Private Sub txtRetranqueo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRetranqueo.KeyPress
        'si el  carácter es la coma, pongo punto
        If e.KeyChar = "," Then
            e.KeyChar = "."
        End If

        'si ya hay un punto decimal y se escribe otro
        If txtRetranqueo.Text.IndexOf(".") <> -1 And e.KeyChar = "." Then
            'elimino el carácter tecleado
            e.Handled = True
            Exit Sub
        End If

        If Char.IsNumber(e.KeyChar) Or e.KeyChar = "-" Or e.KeyChar = "." _
             Or e.KeyChar = "," Or Char.IsControl(e.KeyChar) Then
            Exit Sub
        End If
        e.Handled = True
    End Sub


#End Region

#Region " ------- LOSTFOCUS ---------- "

    ''' <summary>
    ''' On focus loss the width is clamped, reformatted with three decimals and redrawn. For
    ''' example, "250" becomes 200.000, "0.4" becomes 1.000, and empty text reads as 0 and also
    ''' becomes 1.000. The comparisons use Val, so they run after rutpunto.
    ''' </summary>
    Private Sub txtAnchoCajon_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnchoCajon.LostFocus
        rutpunto(txtAnchoCajon.Text)

        If Val(txtAnchoCajon.Text) < minimoAncho Then txtAnchoCajon.Text = Format(minimoAncho, "0.000")
        If Val(txtAnchoCajon.Text) > maximoAncho Then txtAnchoCajon.Text = Format(maximoAncho, "0.000")

        ' Reformatting after the clamp gives every accepted value the same three-decimal form,
        ' e.g. "3" becomes 3.000.
        txtAnchoCajon.Text = Format(Val(txtAnchoCajon.Text), "0.000")
        rutpunto(txtAnchoCajon.Text)


        rut_dibuja_cajon()

    End Sub
    ''' <summary>
    ''' Length also ends in 1..200. Below 1 it is replaced with minimoAncho (1.000) and above 200
    ''' with maximoAncho (200.000), which hold the same values as the length limits.
    ''' </summary>
    Private Sub txtLargoCajon_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLargoCajon.LostFocus
        rutpunto(txtLargoCajon.Text)

        If Val(txtLargoCajon.Text) < minimoLargo Then txtLargoCajon.Text = Format(minimoAncho, "0.000")
        If Val(txtLargoCajon.Text) > maximoLargo Then txtLargoCajon.Text = Format(maximoAncho, "0.000")

        txtLargoCajon.Text = Format(Val(txtLargoCajon.Text), "0.000")
        rutpunto(txtLargoCajon.Text)

        rut_dibuja_cajon()

    End Sub
    ''' <summary>
    ''' Height likewise ends in 1..200 through the width limits' values. It is not drawn in the plan
    ''' view, but focus loss still redraws.
    ''' </summary>
    Private Sub txtAltoCajon_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltoCajon.LostFocus
        rutpunto(txtAltoCajon.Text)

        If Val(txtAltoCajon.Text) < minimoAlto Then txtAltoCajon.Text = Format(minimoAncho, "0.000")
        If Val(txtAltoCajon.Text) > maximoAlto Then txtAltoCajon.Text = Format(maximoAncho, "0.000")

        txtAltoCajon.Text = Format(Val(txtAltoCajon.Text), "0.000")


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' X offsets are clamped to 0..50. For example, "75.5" becomes 50.000. The redraw moves the
    ''' marker to the corrected position.
    ''' </summary>
    Private Sub txtAoffsetX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoffsetX.LostFocus
        rutpunto(txtAoffsetX.Text)

        If Val(txtAoffsetX.Text) < minimooffsetX Then txtAoffsetX.Text = Format(minimooffsetX, "0.000")
        If Val(txtAoffsetX.Text) > maximooffsetX Then txtAoffsetX.Text = Format(maximooffsetX, "0.000")


        txtAoffsetX.Text = Format(Val(txtAoffsetX.Text), "0.000")
        rutpunto(txtAoffsetX.Text)

        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Y offsets are clamped to 0..50 and redrawn, since the Y offset sets the marker's vertical
    ''' position.
    ''' </summary>
    Private Sub txtAoffsetY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoffsetY.LostFocus
        rutpunto(txtAoffsetY.Text)

        If Val(txtAoffsetY.Text) < minimooffsetY Then txtAoffsetY.Text = Format(minimooffsetY, "0.000")
        If Val(txtAoffsetY.Text) > maximooffsetY Then txtAoffsetY.Text = Format(maximooffsetY, "0.000")


        txtAoffsetY.Text = Format(Val(txtAoffsetY.Text), "0.000")
        rutpunto(txtAoffsetY.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Z offsets are clamped to 0..20 and, unlike X and Y, cause no redraw, because the plan view
    ''' uses only X and Y.
    ''' </summary>
    Private Sub txtAoffsetZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAoffsetZ.LostFocus
        rutpunto(txtAoffsetZ.Text)

        If Val(txtAoffsetZ.Text) < minimooffsetZ Then txtAoffsetZ.Text = Format(minimooffsetZ, "0.000")
        If Val(txtAoffsetZ.Text) > maximooffsetZ Then txtAoffsetZ.Text = Format(maximooffsetZ, "0.000")


        txtAoffsetZ.Text = Format(Val(txtAoffsetZ.Text), "0.000")
        rutpunto(txtAoffsetZ.Text)



    End Sub
    '------------

    Private Sub txtBoffsetX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBoffsetX.LostFocus
        ' Antenna B's X offset, same 0..50 clamp and redraw as antenna A.
        rutpunto(txtBoffsetX.Text)

        If Val(txtBoffsetX.Text) < minimooffsetX Then txtBoffsetX.Text = Format(minimooffsetX, "0.000")
        If Val(txtBoffsetX.Text) > maximooffsetX Then txtBoffsetX.Text = Format(maximooffsetX, "0.000")


        txtBoffsetX.Text = Format(Val(txtBoffsetX.Text), "0.000")
        rutpunto(txtBoffsetX.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Antenna B's Y offset, same 0..50 clamp and redraw.
    ''' </summary>
    Private Sub txtBoffsetY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBoffsetY.LostFocus
        rutpunto(txtBoffsetY.Text)

        If Val(txtBoffsetY.Text) < minimooffsetY Then txtBoffsetY.Text = Format(minimooffsetY, "0.000")
        If Val(txtBoffsetY.Text) > maximooffsetY Then txtBoffsetY.Text = Format(maximooffsetY, "0.000")


        txtBoffsetY.Text = Format(Val(txtBoffsetY.Text), "0.000")
        rutpunto(txtBoffsetY.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Antenna B's Z offset, 0..20 with no redraw.
    ''' </summary>
    Private Sub txtBoffsetZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBoffsetZ.LostFocus
        rutpunto(txtBoffsetZ.Text)

        If Val(txtBoffsetZ.Text) < minimooffsetZ Then txtBoffsetZ.Text = Format(minimooffsetZ, "0.000")
        If Val(txtBoffsetZ.Text) > maximooffsetZ Then txtBoffsetZ.Text = Format(maximooffsetZ, "0.000")


        txtBoffsetZ.Text = Format(Val(txtBoffsetZ.Text), "0.000")
        rutpunto(txtBoffsetZ.Text)


    End Sub
    '----------------
    Private Sub txtCoffsetX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoffsetX.LostFocus
        ' Antenna C's X offset, 0..50 and redraw.
        rutpunto(txtCoffsetX.Text)

        If Val(txtCoffsetX.Text) < minimooffsetX Then txtCoffsetX.Text = Format(minimooffsetX, "0.000")
        If Val(txtCoffsetX.Text) > maximooffsetX Then txtCoffsetX.Text = Format(maximooffsetX, "0.000")


        txtCoffsetX.Text = Format(Val(txtCoffsetX.Text), "0.000")
        rutpunto(txtCoffsetX.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Antenna C's Y offset, 0..50 and redraw.
    ''' </summary>
    Private Sub txtCoffsetY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoffsetY.LostFocus
        rutpunto(txtCoffsetY.Text)

        If Val(txtCoffsetY.Text) < minimooffsetY Then txtCoffsetY.Text = Format(minimooffsetY, "0.000")
        If Val(txtCoffsetY.Text) > maximooffsetY Then txtCoffsetY.Text = Format(maximooffsetY, "0.000")


        txtCoffsetY.Text = Format(Val(txtCoffsetY.Text), "0.000")
        rutpunto(txtCoffsetY.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Antenna C's Z offset, 0..20 with no redraw.
    ''' </summary>
    Private Sub txtCoffsetZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoffsetZ.LostFocus
        rutpunto(txtCoffsetZ.Text)

        If Val(txtCoffsetZ.Text) < minimooffsetZ Then txtCoffsetZ.Text = Format(minimooffsetZ, "0.000")
        If Val(txtCoffsetZ.Text) > maximooffsetZ Then txtCoffsetZ.Text = Format(maximooffsetZ, "0.000")


        txtCoffsetZ.Text = Format(Val(txtCoffsetZ.Text), "0.000")
        rutpunto(txtCoffsetZ.Text)


    End Sub
    '--------------
    Private Sub txtDoffsetX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoffsetX.LostFocus
        ' Antenna D's X offset, 0..50 and redraw.
        rutpunto(txtDoffsetX.Text)

        If Val(txtDoffsetX.Text) < minimooffsetX Then txtDoffsetX.Text = Format(minimooffsetX, "0.000")
        If Val(txtDoffsetX.Text) > maximooffsetX Then txtDoffsetX.Text = Format(maximooffsetX, "0.000")


        txtDoffsetX.Text = Format(Val(txtDoffsetX.Text), "0.000")
        rutpunto(txtDoffsetX.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Antenna D's Y offset, 0..50 and redraw.
    ''' </summary>
    Private Sub txtDoffsetY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoffsetY.LostFocus
        rutpunto(txtDoffsetY.Text)

        If Val(txtDoffsetY.Text) < minimooffsetY Then txtDoffsetY.Text = Format(minimooffsetY, "0.000")
        If Val(txtDoffsetY.Text) > maximooffsetY Then txtDoffsetY.Text = Format(maximooffsetY, "0.000")


        txtDoffsetY.Text = Format(Val(txtDoffsetY.Text), "0.000")
        rutpunto(txtDoffsetY.Text)


        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Antenna D's Z offset, 0..20 with no redraw.
    ''' </summary>
    Private Sub txtDoffsetZ_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDoffsetZ.LostFocus
        rutpunto(txtDoffsetZ.Text)

        If Val(txtDoffsetZ.Text) < minimooffsetZ Then txtDoffsetZ.Text = Format(minimooffsetZ, "0.000")
        If Val(txtDoffsetZ.Text) > maximooffsetZ Then txtDoffsetZ.Text = Format(maximooffsetZ, "0.000")

        txtDoffsetZ.Text = Format(Val(txtDoffsetZ.Text), "0.000")
        rutpunto(txtDoffsetZ.Text)


    End Sub
    '--------------
    Private Sub txtCentroFase_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCentroFase.LostFocus
        ' Phase-centre distance clamped to 0..1. For example, "1.25" becomes 1.000. It is not
        ' drawn, so nothing is redrawn.
        rutpunto(txtCentroFase.Text)

        If Val(txtCentroFase.Text) < minimocentrofase Then txtCentroFase.Text = Format(minimocentrofase, "0.000")
        If Val(txtCentroFase.Text) > maximocentrofase Then txtCentroFase.Text = Format(maximocentrofase, "0.000")


        txtCentroFase.Text = Format(Val(txtCentroFase.Text), "0.000")
        rutpunto(txtCentroFase.Text)

    End Sub

#End Region

#Region " ---------- MOUSEUP SELECTALL ---------"
    ''' <summary>
    ''' Releasing the mouse in a box selects its whole text, so the next typed digit replaces the
    ''' value instead of inserting into it.
    ''' </summary>
    Private Sub txtAnchoCajon_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAnchoCajon.MouseUp
        txtAnchoCajon.SelectAll()

    End Sub
    Private Sub txtLargoCajon_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtLargoCajon.MouseUp
        txtLargoCajon.SelectAll()

    End Sub
    Private Sub txtAltoCajon_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAltoCajon.MouseUp
        txtAltoCajon.SelectAll()

    End Sub

    ''' <summary>
    ''' Same select-all behaviour for each antenna offset box.
    ''' </summary>
    Private Sub txtAoffsetX_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAoffsetX.MouseUp
        txtAoffsetX.SelectAll()

    End Sub

    Private Sub txtAoffsetY_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAoffsetY.MouseUp
        txtAoffsetY.SelectAll()

    End Sub

    Private Sub txtAoffsetZ_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtAoffsetZ.MouseUp
        txtAoffsetZ.SelectAll()

    End Sub
    'B
    Private Sub txtBoffsetX_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoffsetX.MouseUp
        txtBoffsetX.SelectAll()

    End Sub

    Private Sub txtBoffsetY_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtBoffsetY.MouseUp
        txtBoffsetY.SelectAll()

    End Sub

    Private Sub txtCoffsetX_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCoffsetX.MouseUp
        txtCoffsetX.SelectAll()

    End Sub

    Private Sub txtCoffsetY_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCoffsetY.MouseUp
        txtCoffsetY.SelectAll()

    End Sub

    Private Sub txtCoffsetZ_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCoffsetZ.MouseUp
        txtCoffsetZ.SelectAll()

    End Sub

    Private Sub txtDoffsetX_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDoffsetX.MouseUp
        txtDoffsetX.SelectAll()

    End Sub

    Private Sub txtDoffsetY_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDoffsetY.MouseUp
        txtDoffsetY.SelectAll()

    End Sub

    Private Sub txtDoffsetZ_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDoffsetZ.MouseUp
        txtDoffsetZ.SelectAll()

    End Sub

    ''' <summary>
    ''' Select-all for the phase-centre box.
    ''' </summary>
    Private Sub txtCentroFase_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtCentroFase.MouseUp
        txtCentroFase.SelectAll()

    End Sub

#Region " -------------- TOLERANCIAS ------------------"
    ''' <summary>
    ''' Select-all for the tolerance and setback boxes.
    ''' </summary>
    Private Sub txtToleranciaInt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtToleranciaInt.MouseUp
        txtToleranciaInt.SelectAll()
    End Sub
    Private Sub txtToleranciaExt_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtToleranciaExt.MouseUp
        txtToleranciaExt.SelectAll()
    End Sub
    Private Sub txtRetranqueo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtRetranqueo.MouseUp
        txtRetranqueo.SelectAll()
    End Sub
#End Region

#End Region

#Region " ---------- TEXTCHANGED ---------"

    ''' <summary>
    ''' Width and height redraw on every text change, not only on focus loss, so the picture follows
    ''' partially typed values before they are clamped.
    ''' </summary>
    Private Sub txtAnchoCajon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAnchoCajon.TextChanged
        rut_dibuja_cajon()
    End Sub

    Private Sub txtAltoCajon_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltoCajon.TextChanged
        rut_dibuja_cajon()
    End Sub

    Private Sub txtAoffsetX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtAoffsetY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtBoffsetX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtBoffsetY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtCoffsetX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtCoffsetY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtDoffsetX_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    Private Sub txtDoffsetY_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Rebuilds the plan view from the current text of the boxes, not from oProyecto. It draws a
    ''' fresh bitmap with the box outline and its pointed top, the four antenna markers with their
    ''' GPS labels, and a vertical setback line with direction arrows. It also sets escalaCajon,
    ''' origenX and origenY for the mouse readout, and it returns at once while dibujoCajonEnabled
    ''' is False.
    ''' </summary>
    Private Sub rut_dibuja_cajon()
        Dim colorLinea As Color
        Dim color2 As Color
        Dim ColorValor As Integer = 255

        Dim brush_letras As New SolidBrush(Color.White)


        If Me.dibujoCajonEnabled = False Then Exit Sub

        ' The old bitmap is held until the picture box shows the new one and only then disposed,
        ' so the control never displays a disposed image. The Graphics objects go first because
        ' they target the old surfaces. The new bitmap takes PictureCajon's current size.
        Dim bmpAnterior As Bitmap = Me.bmp_cajon
        If Me.g_cajon IsNot Nothing Then Me.g_cajon.Dispose()
        If Me.gmom_cajon IsNot Nothing Then Me.gmom_cajon.Dispose()
        Me.bmp_cajon = New Bitmap(PictureCajon.Width, PictureCajon.Height)
        Me.g_cajon = Graphics.FromImage(bmp_cajon)
        Me.PictureCajon.Image = Me.bmp_cajon
        If bmpAnterior IsNot Nothing Then bmpAnterior.Dispose()
        Me.gmom_cajon = Me.PictureCajon.CreateGraphics()

        Dim i As Integer
        Dim a As Double  'Ancho del cajón en metros
        Dim l As Double  'Largo del cajón en metros
        Dim borde As Integer

        Dim w1 As Integer
        Dim h1 As Integer
        Dim anchoDib As Single
        Dim altoDib As Single
        Dim x0 As Double
        Dim y0 As Double
        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim y2 As Single
        Dim x3 As Single
        Dim y3 As Single
        Dim x4 As Single
        Dim y4 As Single
        Dim gruesodib As Single

        Dim textoGPS As String

        Dim grosorlineaTMP As Integer
        Dim tipolineaTMP As Integer

        '-------------------------------- cajon ---------------------------
        rutpunto(Me.txtAnchoCajon.Text)
        rutpunto(Me.txtLargoCajon.Text)
        rutpunto(Me.txtAltoCajon.Text)

        ' Length runs vertically on screen and width horizontally.
        l = Val(txtLargoCajon.Text)
        a = Val(txtAnchoCajon.Text)

        'muestreo
        borde = 45
        '-----------------------------------------------
        h1 = Me.PictureCajon.Height - borde * 2
        w1 = Me.PictureCajon.Width - borde * 2
        If h1 / l < w1 / a Then
            escalaCajon = h1 / l
        Else
            escalaCajon = w1 / a
        End If
        ' The origin is the box's lower-left corner, with the box centred in the picture.
        ' Continuing the example: y0 = 400 − (400 − 310)/2 = 355 and x0 = (300 − 77.5)/2 = 111.25.
        y0 = Me.PictureCajon.Height - (Me.PictureCajon.Height - l * escalaCajon) / 2
        x0 = (Me.PictureCajon.Width - a * escalaCajon) / 2

        '------------ vistalateral base -------------
        x1 = x0
        y1 = y0
        x2 = x0
        y2 = y0 - l * escalaCajon
        '------------vistalateral  tapa -------------
        x3 = x0 + a * escalaCajon
        y3 = y0 - l * escalaCajon
        x4 = x0 + a * escalaCajon
        y4 = y0
        '----------------------------------------------------
        'rectangulo Base: (A, A2, B2, B)
        '----------------------------------------------------

        'y vertical invertido
        x1 = x2
        y1 = y2

        'ancho y largo positivos
        anchoDib = x4 - x1
        altoDib = y4 - y1

        grosorlineaTMP = 1
        tipolineaTMP = 1
        colorLinea = Color.Blue
        ColorValor = 255
      
        ' Outline plus two lines from the midpoints of the side edges to the middle of the top
        ' edge, forming a point in the upper half. In the example they run from (111.25, 200) and
        ' (188.75, 200) to (150, 45).
        Modul_graficos.pinta_cuadro3(g_cajon, x1, y1, anchoDib, altoDib, grosorlineaTMP, tipolineaTMP, colorLinea, ColorValor)
        Modul_graficos.pinta_recta3(g_cajon, x1, y1 + altoDib / 2, x1 + anchoDib / 2, y1, grosorlineaTMP, tipolineaTMP, colorLinea, ColorValor)
        Modul_graficos.pinta_recta3(g_cajon, x1 + anchoDib, y1 + altoDib / 2, x1 + anchoDib / 2, y1, grosorlineaTMP, tipolineaTMP, colorLinea, ColorValor)

        'defino la escala para el dibujo
        origenX = x0
        origenY = y0

        '----------------------------------------
        'antenas
        '----------------------------------------

        color2 = Color.White

        grosorlineaTMP = 2
        tipolineaTMP = 1
        gruesodib = 3
        ColorValor = 255

        'A
        textoGPS = "A "
        ' The label is "A " plus "(GPSn)" only when the combo text begins with "GPS". An entry not
        ' starting with GPS leaves just the letter.
        If Mid(Me.comboAgps.Text, 1, 3) = "GPS" Then
            textoGPS = textoGPS + "(" + Me.comboAgps.Text + ")"
        End If
        ' Model to pixel: X adds to the right of the origin and Y subtracts because screen y grows
        ' downward. For example, offsets (1.5, 6) at the scale above give (111.25 + 38.75, 355 −
        ' 155) = (150, 200). The label sits 4 px right of and 8 px above the marker.
        x1 = origenX + Val(txtAoffsetX.Text) * escalaCajon
        y1 = origenY - Val(txtAoffsetY.Text) * escalaCajon
        Modul_graficos.pinta_circulo3(g_cajon, x1, y1, grosorlineaTMP, tipolineaTMP, gruesodib, color2, 255)
        Modul_graficos.nuevoDrawRotatedText(g_cajon, "Arial", 8, brush_letras, textoGPS, x1 + 4, y1 - 8, 0.0)

        'B antena
        textoGPS = "B "
        If Mid(Me.comboBgps.Text, 1, 3) = "GPS" Then
            textoGPS = textoGPS + "(" + Me.comboBgps.Text + ")"
        End If
        ' Same mapping for antenna B. The Z offset plays no part in this view.
        x1 = origenX + Val(txtBoffsetX.Text) * escalaCajon
        y1 = origenY - Val(txtBoffsetY.Text) * escalaCajon
        Modul_graficos.pinta_circulo3(g_cajon, x1, y1, grosorlineaTMP, tipolineaTMP, gruesodib, color2, 255)
        Modul_graficos.nuevoDrawRotatedText(g_cajon, "Arial", 8, brush_letras, textoGPS, x1 + 4, y1 - 8, 0.0)


        'C antena
        textoGPS = "C "
        If Mid(Me.comboCgps.Text, 1, 3) = "GPS" Then
            textoGPS = textoGPS + "(" + Me.comboCgps.Text + ")"
        End If
        ' Same mapping for antenna C; markers can overlap when two antennas share offsets.
        x1 = origenX + Val(txtCoffsetX.Text) * escalaCajon
        y1 = origenY - Val(txtCoffsetY.Text) * escalaCajon
        Modul_graficos.pinta_circulo3(g_cajon, x1, y1, grosorlineaTMP, tipolineaTMP, gruesodib, color2, 255)
        Modul_graficos.nuevoDrawRotatedText(g_cajon, "Arial", 8, brush_letras, textoGPS, x1 + 4, y1 - 8, 0.0)

        'D antena
        textoGPS = "D "
        If Mid(Me.comboDgps.Text, 1, 3) = "GPS" Then
            textoGPS = textoGPS + "(" + Me.comboDgps.Text + ")"
        End If
        ' Same mapping for antenna D.
        x1 = origenX + Val(txtDoffsetX.Text) * escalaCajon
        y1 = origenY - Val(txtDoffsetY.Text) * escalaCajon
        Modul_graficos.pinta_circulo3(g_cajon, x1, y1, grosorlineaTMP, tipolineaTMP, gruesodib, color2, 255)
        Modul_graficos.nuevoDrawRotatedText(g_cajon, "Arial", 8, brush_letras, textoGPS, x1 + 4, y1 - 8, 0.0)

        '--------------------
        'líneas retranqueo
        'x1= centro cajon +retranqueo en m* escala
        '--------------------
        Dim retranq As Double
        Dim offset As Double

        ' Direction flag 0 places the setback line retranq units right of the origin; any other
        ' value places it to the left. For example, at scale 25.83 with retranq 1.5, direction 0
        ' gives x = 111.25 + 38.75 = 150 and direction 1 gives x = 72.5.
        retranq = Val(txtRetranqueo.Text)
        If oProyecto.referen_SentidoPK = 0 Then
            offset = retranq
        Else
            offset = -retranq
        End If


        'dibujo línea vertical indicando centro del cajón

        x1 = origenX + offset * escalaCajon
        x2 = x1
        y1 = 0
        y2 = Me.PictureCajon.Height
        colorLinea = Color.Yellow
        grosorlineaTMP = 1
        tipolineaTMP = 1


        Modul_graficos.pinta_recta3(g_cajon, x1, y1, x2, y2, grosorlineaTMP, tipolineaTMP, colorLinea, ColorValor)
        'pinta flecha sentido


        If oProyecto.referen_SentidoPK = 0 Then
            i = 0
        Else
            i = 1
        End If

        ' Three arrows are centred on the line: 25 px from the top, at mid-height and 25 px from
        ' the bottom.
        dibuja_flecha(colorLinea, 1, 1, x1, 25, i)
        dibuja_flecha(colorLinea, 1, 1, x1, Me.PictureCajon.Height / 2, i)
        dibuja_flecha(colorLinea, 1, 1, x1, Me.PictureCajon.Height - 25, i)

        ' The brush is disposed here because it was created with New at the start of this routine.
        brush_letras.Dispose()


    End Sub

    ''' <summary>
    ''' Draws a triangle 10 px tall and 8 px wide, centred vertically on (X, Y). sentido 0 puts the
    ''' apex 5 px above Y with the base 5 px below, pointing up; any other value mirrors it
    ''' downward. For example, (150, 25) with sentido 0 gives apex (150, 20) and base (146,
    ''' 30)–(154, 30). It draws on g_cajon, so it is only valid after rut_dibuja_cajon has created
    ''' that Graphics.
    ''' </summary>
    Private Sub dibuja_flecha(ByVal color As Color, ByVal tipolinea As Integer, ByVal grosor As Integer, ByVal X As Single, ByVal Y As Single, ByVal sentido As Integer)

        If sentido = 0 Then
            Y -= 5
            Modul_graficos.pinta_recta3(g_cajon, X, Y, X + 4, Y + 10, tipolinea, grosor, color, 255)
            Modul_graficos.pinta_recta3(g_cajon, X, Y, X - 4, Y + 10, tipolinea, grosor, color, 255)
            Modul_graficos.pinta_recta3(g_cajon, X + 4, Y + 10, X - 4, Y + 10, tipolinea, grosor, color, 255)
        Else


            Y += 5
            Modul_graficos.pinta_recta3(g_cajon, X, Y, X + 4, Y - 10, tipolinea, grosor, color, 255)
            Modul_graficos.pinta_recta3(g_cajon, X, Y, X - 4, Y - 10, tipolinea, grosor, color, 255)
            Modul_graficos.pinta_recta3(g_cajon, X + 4, Y - 10, X - 4, Y - 10, tipolinea, grosor, color, 255)

        End If



    End Sub

    ''' <summary>
    ''' Each preset gives the four combos the indexes 0–3 once each, so no preset leaves the
    ''' duplicate flag set. Button_A puts GPS1 on A, GPS2 on B and GPS3 on D, and leaves C on the
    ''' frase1 entry. Each assignment raises SelectedIndexChanged, so intermediate states can be
    ''' flagged briefly; the check after the last actual change sees the final values.
    ''' </summary>
    Private Sub Button_A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_A.Click
        comboAgps.SelectedIndex = 1
        comboBgps.SelectedIndex = 2
        comboCgps.SelectedIndex = 0
        comboDgps.SelectedIndex = 3
        rut_dibuja_cajon()
    End Sub

    ''' <summary>
    ''' Preset B: GPS1 on B, GPS2 on A, GPS3 on C, with D on the frase1 entry.
    ''' </summary>
    Private Sub Button_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_B.Click
        comboAgps.SelectedIndex = 2
        comboBgps.SelectedIndex = 1
        comboCgps.SelectedIndex = 3
        comboDgps.SelectedIndex = 0
        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Preset C: GPS1 on C, GPS2 on D, GPS3 on B, with A on the frase1 entry.
    ''' </summary>
    Private Sub Button_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_C.Click
        comboAgps.SelectedIndex = 0
        comboBgps.SelectedIndex = 3
        comboCgps.SelectedIndex = 1
        comboDgps.SelectedIndex = 2
        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Preset D: GPS1 on D, GPS2 on C, GPS3 on A, with B on the frase1 entry.
    ''' </summary>
    Private Sub Button_D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_D.Click
        comboAgps.SelectedIndex = 3
        comboBgps.SelectedIndex = 0
        comboCgps.SelectedIndex = 2
        comboDgps.SelectedIndex = 1
        rut_dibuja_cajon()

    End Sub

    ''' <summary>
    ''' Every combo change rechecks duplicates before redrawing, so the red marking and the drawn
    ''' labels always describe the same selection.
    ''' </summary>
    Private Sub comboAgps_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboAgps.SelectedIndexChanged
        comprobacion_repeticion()
        rut_dibuja_cajon()
    End Sub

    Private Sub comboBgps_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboBgps.SelectedIndexChanged
        comprobacion_repeticion()
        rut_dibuja_cajon()
    End Sub

    Private Sub comboCgps_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboCgps.SelectedIndexChanged
        comprobacion_repeticion()
        rut_dibuja_cajon()
    End Sub

    Private Sub comboDgps_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles comboDgps.SelectedIndexChanged
        comprobacion_repeticion()
        rut_dibuja_cajon()
    End Sub
    '---------------------

    Private Sub txtRetranqueo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRetranqueo.TextChanged
        ' The setback box redraws on every change because the yellow line's position depends on
        ' it. It is the only box in its group with a TextChanged redraw.
        rut_dibuja_cajon()
    End Sub


    ''' <summary>
    ''' Resets all four combos to black, compares each pair of SelectedIndex values and turns all
    ''' four red if any pair matches. Index 0 counts like any other, so two antennas both left on
    ''' the frase1 entry are flagged just as two sharing GPS2 are. Two combos with no selection (-1)
    ''' also match.
    ''' </summary>
    Private Sub comprobacion_repeticion()



        comboAgps.ForeColor = Color.Black
        comboBgps.ForeColor = Color.Black
        comboCgps.ForeColor = Color.Black
        comboDgps.ForeColor = Color.Black

        ' The flag is cleared before the tests, so one clean pass after a correction is enough to
        ' unblock Aceptar.
        GPSrepetido = False
        If comboAgps.SelectedIndex = comboBgps.SelectedIndex Or comboAgps.SelectedIndex = comboCgps.SelectedIndex Or comboAgps.SelectedIndex = comboDgps.SelectedIndex Then
            GPSrepetido = True
        End If
        If comboBgps.SelectedIndex = comboAgps.SelectedIndex Or comboBgps.SelectedIndex = comboCgps.SelectedIndex Or comboBgps.SelectedIndex = comboDgps.SelectedIndex Then
            GPSrepetido = True
        End If
        If comboCgps.SelectedIndex = comboAgps.SelectedIndex Or comboCgps.SelectedIndex = comboBgps.SelectedIndex Or comboCgps.SelectedIndex = comboDgps.SelectedIndex Then
            GPSrepetido = True
        End If
        If comboDgps.SelectedIndex = comboAgps.SelectedIndex Or comboDgps.SelectedIndex = comboBgps.SelectedIndex Or comboDgps.SelectedIndex = comboCgps.SelectedIndex Then
            GPSrepetido = True
        End If
        If GPSrepetido = True Then
            comboAgps.ForeColor = Color.Red
            comboBgps.ForeColor = Color.Red
            comboCgps.ForeColor = Color.Red
            comboDgps.ForeColor = Color.Red
        End If
    End Sub


    ''' <summary>
    ''' Inverts the drawing's mapping to show model coordinates under the cursor. For example, pixel
    ''' (150, 200) with origin (111.25, 355) and scale 25.83 reads as (1.500, 6.000). Y is measured
    ''' upward from the origin, so points above the box's base come out positive.
    ''' </summary>
    Private Sub PictureCajon_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureCajon.MouseMove
        Dim x As Double = e.X
        Dim y As Double = e.Y

        x = (x - origenX) / escalaCajon
        y = (origenY - y) / escalaCajon

        LabCoordenadas.Text = "( " + Trim(Format(x, "0.000")) + " , " + Trim(Format(y, "0.000")) + " )"
    End Sub

#End Region

#End Region

   
    ''' <summary>
    ''' Sets every caption from the "cfgCajon" section through leeretiqueta. Load calls it first
    ''' because the combos are filled with frase1 right afterwards.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("cfgCajon", "me")

        'grupo propiedades cajón
        grup1.Text = leeretiqueta("cfgCajon", "grup1")
        lab11.Text = leeretiqueta("cfgCajon", "lab11")
        lab12.Text = leeretiqueta("cfgCajon", "lab12")
        lab13.Text = leeretiqueta("cfgCajon", "lab13")

        checkLineasDireccionCajon.Text = leeretiqueta("cfgCajon", "checkdireccionCajon")

        grup2.Text = leeretiqueta("cfgCajon", "grup2")
        lab21.Text = leeretiqueta("cfgCajon", "lab21")

        grup3.Text = leeretiqueta("cfgCajon", "grup3")
        lab31.Text = leeretiqueta("cfgCajon", "lab31")
        lab32.Text = leeretiqueta("cfgCajon", "lab32")
        lab33.Text = leeretiqueta("cfgCajon", "lab33")

        grup4.Text = leeretiqueta("cfgCajon", "grup4")

        grup5.Text = leeretiqueta("cfgCajon", "grup5")
        opcionPitchgrados.Text = leeretiqueta("cfgCajon", "Pitchgrados")

        grup6.Text = leeretiqueta("cfgCajon", "grup6")
        opcionRollgrados.Text = leeretiqueta("cfgCajon", "Rollgrados")

        grup7.Text = leeretiqueta("cfgCajon", "grup7")
        checkVerTablasVertices.Text = leeretiqueta("cfgCajon", "checkTablasVertices")

        Button_Aceptar.Text = leeretiqueta("cfgCajon", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("cfgCajon", "Cancelar")
      
        ' These three texts go to fields rather than controls: frase1 is inserted into the combos
        ' in Load, and frase0 and frase2 are used only for the duplicate warning in Aceptar.
        frase0 = leeretiqueta("cfgCajon", "frase0")
        frase1 = leeretiqueta("cfgCajon", "frase1")
        frase2 = leeretiqueta("cfgCajon", "frase2")

    End Sub

  
End Class
