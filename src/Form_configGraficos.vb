' Edits the drawing settings held in the shared oProyecto object: background and grid colours,
' grid mode, view orientation, two background layers, axis PK labels, the line style of the
' CajonTeorico and CajonFondeado outlines, decimal precision and the timer interval. Load
' snapshots the current view globals and the two colours, loads captions through rut_cargarIdioma,
' fills the combos and copies oProyecto values into the controls. Aceptar copies the controls
' back, saves with GuardarConfiguracion, pushes the grid, background and rotation state onto Form1
' and redraws through dibuja_fondo. Cancelar only puts back the two colours that the colour
' handlers write immediately. Yes/no settings are stored as the text "true" or "false".
Imports System.Math
Public Class Form_configGraficos

    ''' <summary>
    ''' frase0 to frase4 hold captions read by rut_cargarIdioma; frase1 to frase4 become the four
    ''' items of both line-type combos, so their order defines the stored tipolinea index 0 to 3.
    ''' </summary>
    Dim frase0 As String
    Dim frase1 As String
    Dim frase2 As String
    Dim frase3 As String
    Dim frase4 As String
    ''' <summary>
    ''' Background and grid colours as they were at load, kept so Cancelar can undo the immediate
    ''' writes made by colfondo_Click and colrejilla_Click.
    ''' </summary>
    Dim colorfondoant As Integer
    Dim colorrejillaant As Integer

    Private Sub Form_configGraficos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Snapshot of the view globals; when escala is nonzero Aceptar restores exactly these
        ' values before redrawing, so the view returns to its state at the moment this form
        ' opened.
        xminant = xmin
        yminant = ymin
        escalaant = escala
        increxant = increx
        increyant = increy
        'Carga idioma
        rut_cargarIdioma()
        'Carga de valores en formulario
        'parámetros de grid
        ComboGridintervalo.Items.Clear()
        ' Grid interval choices; the stored grid_lineasintervalo is shown as text below and need
        ' not match one of these items.
        ComboGridintervalo.Items.Add("50")
        ComboGridintervalo.Items.Add("100")
        ComboGridintervalo.Items.Add("200")
        ComboGridintervalo.Items.Add("400")
        ComboGridintervalo.Items.Add("500")
        ComboGridintervalo.Items.Add("1000")
        ComboGridintervalo.Items.Add("2000")

        colorfondoant = oProyecto.color_fondo
        colorrejillaant = oProyecto.color_rejilla
        ' Colours are stored as packed ARGB integers; FromArgb here and ToArgb in Aceptar convert
        ' them both ways.
        colfondo.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_fondo)
        colrejilla.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_rejilla)
        ' Setting Checked raises CheckGrid_CheckedChanged when the value changes, which enables or
        ' disables the grid sub-controls.
        If oProyecto.grid_mostrar = "true" Then CheckGrid.Checked = True Else CheckGrid.Checked = False
        ' grid_modo "true" selects the fixed-count option (nfijo); any other value selects the
        ' interval option.
        If oProyecto.grid_modo = "true" Then nfijo.Checked = True Else intervalo.Checked = True
        ' Str puts a leading space before non-negative numbers, so 10 shows as " 10" here; Val in
        ' Aceptar skips that space when reading it back.
        numfijo.Text = Str(oProyecto.grid_lineasfijas)
        ComboGridintervalo.Text = Trim(Str(oProyecto.grid_lineasintervalo))

        'orientacion
        If Val(oProyecto.orientacion_opcion) = 0 Then opcionOrientaFija.Checked = True Else opcionOrientaCajon.Checked = True
        ' Three decimals: a stored 12.5 shows as "12.500".
        gradosgirofijo.Text = Format(oProyecto.orientacion_valorfijo, "0.000")

        ' Fondo 1
        If oProyecto.fondo1_mostrar = "true" Then CheckFondo1.Checked = True Else CheckFondo1.Checked = False
        ' The stored value must lie within the trackbar's Minimum to Maximum range, otherwise this
        ' assignment throws.
        TrackBarVisibilidad1.Value = oProyecto.fondo_visibilidad1
        If oProyecto.fondo_vertexto1 = "true" Then CheckVerTextoFondo1.Checked = True Else CheckVerTextoFondo1.Checked = False
        ' fondo_modocolor1 "true" means original colours; otherwise the fixed colour option is
        ' selected and coltrazofijo1 supplies the colour.
        If oProyecto.fondo_modocolor1 = "true" Then colortrazofondoorigen1.Checked = True Else colortrazofondofijo1.Checked = True
        coltrazofijo1.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_trazofijo1)

        'Fondo 2
        If oProyecto.fondo2_mostrar = "true" Then CheckFondo2.Checked = True Else CheckFondo2.Checked = False
        TrackBarVisibilidad2.Value = oProyecto.fondo_visibilidad2
        If oProyecto.fondo_vertexto2 = "true" Then CheckVerTextoFondo2.Checked = True Else CheckVerTextoFondo2.Checked = False
        If oProyecto.fondo_modocolor2 = "true" Then colortrazofondoorigen2.Checked = True Else colortrazofondofijo2.Checked = True
        coltrazofijo2.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_trazofijo2)

        ' These combos start disabled and are re-enabled only by the CheckPK handlers, which run
        ' when the checkboxes below are given a value different from their current one.
        comboFuenteSingular.Enabled = False
        ComboSizeSingular.Enabled = False
        ComboFuenteMaestro.Enabled = False
        ComboSizeMaestro.Enabled = False
        ComboIntervaloMaestro.Enabled = False
        ComboIntervaloNormal.Enabled = False

        comboFuenteSingular.Items.Clear()
        comboFuenteSingular.Items.Add("Arial")
        comboFuenteSingular.Items.Add("Courier New")
        comboFuenteSingular.Items.Add("Microsoft Sans Serif")
        comboFuenteSingular.Items.Add("Times New Roman")

        ComboFuenteMaestro.Items.Clear()
        ComboFuenteMaestro.Items.Add("Arial")
        ComboFuenteMaestro.Items.Add("Courier New")
        ComboFuenteMaestro.Items.Add("Microsoft Sans Serif")
        ComboFuenteMaestro.Items.Add("Times New Roman")

        ComboSizeSingular.Items.Clear()
        ComboSizeSingular.Items.Add("8")
        ComboSizeSingular.Items.Add("9")
        ComboSizeSingular.Items.Add("10")
        ComboSizeSingular.Items.Add("12")
        ComboSizeSingular.Items.Add("14")
        ComboSizeSingular.Items.Add("16")

        ComboSizeMaestro.Items.Clear()
        ComboSizeMaestro.Items.Add("8")
        ComboSizeMaestro.Items.Add("9")
        ComboSizeMaestro.Items.Add("10")
        ComboSizeMaestro.Items.Add("12")
        ComboSizeMaestro.Items.Add("14")
        ComboSizeMaestro.Items.Add("16")

        ' Major PK interval choices, largest first; the normal interval list below also runs from
        ' largest to smallest.
        ComboIntervaloMaestro.Items.Clear()
        ComboIntervaloMaestro.Items.Add("1000")
        ComboIntervaloMaestro.Items.Add("500")
        ComboIntervaloMaestro.Items.Add("200")
        ComboIntervaloMaestro.Items.Add("100")
        ComboIntervaloMaestro.Items.Add("50")
        ComboIntervaloMaestro.Items.Add("20")
        ComboIntervaloMaestro.Items.Add("10")

        ComboIntervaloNormal.Items.Clear()
        ComboIntervaloNormal.Items.Add("100")
        ComboIntervaloNormal.Items.Add("50")
        ComboIntervaloNormal.Items.Add("20")
        ComboIntervaloNormal.Items.Add("10")
        ComboIntervaloNormal.Items.Add("5")
        ComboIntervaloNormal.Items.Add("1")

        ' Checking raises CheckPKsingular_CheckedChanged, which enables the font and size combos
        ' for singular PKs.
        If oProyecto.eje_verPKsingular = "true" Then CheckPKsingular.Checked = True Else CheckPKsingular.Checked = False
        comboFuenteSingular.Text = Trim(oProyecto.eje_fuentePKsingular)
        ComboSizeSingular.Text = Trim(Str(oProyecto.eje_sizePKsingular))

        ' Unchecking raises CheckPKmaestro_CheckedChanged, which also disables and unchecks
        ' CheckPKnormal; the normal-PK block runs after this one, so CheckPKnormal still takes its
        ' stored value, even while disabled.
        If oProyecto.eje_verPKmaestro = "true" Then CheckPKmaestro.Checked = True Else CheckPKmaestro.Checked = False
        ComboFuenteMaestro.Text = Trim(oProyecto.eje_fuentePKmaestro)
        ComboSizeMaestro.Text = Trim(Str(oProyecto.eje_sizePKmaestro))
        ComboIntervaloMaestro.Text = Trim(Str(oProyecto.eje_intervaloPKmaestro))


        If oProyecto.eje_verPKnormal = "true" Then CheckPKnormal.Checked = True Else CheckPKnormal.Checked = False
        ComboIntervaloNormal.Text = Trim(Str(oProyecto.eje_intervaloPKnormal))

        colPKeje.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_PKeje)


        'TIPO
        comboTipoLineaTeo.Items.Clear()
        ' frase1 to frase4 are filled by rut_cargarIdioma, which Load calls first; this fill must
        ' stay after that call.
        comboTipoLineaTeo.Items.Add(frase1)
        comboTipoLineaTeo.Items.Add(frase2)
        comboTipoLineaTeo.Items.Add(frase3)
        comboTipoLineaTeo.Items.Add(frase4)

        colCajonTeorico.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_CajonTeorico)


        ' The stored index must be between 0 and 3 (or -1) for the four items just added, or
        ' SelectedIndex throws.
        comboTipoLineaTeo.SelectedIndex = oProyecto.cajonteorico_tipolinea

        ' NumericUpDown.Value throws if the stored width lies outside the control's Minimum to
        ' Maximum range.
        NumericGrosorlineaCajonTeo.Value = oProyecto.cajonteorico_ancholinea

        comboTipoLineaFon.Items.Clear()
        comboTipoLineaFon.Items.Add(frase1)
        comboTipoLineaFon.Items.Add(frase2)
        comboTipoLineaFon.Items.Add(frase3)
        comboTipoLineaFon.Items.Add(frase4)

        colCajonFondeado.BackColor = System.Drawing.Color.FromArgb(oProyecto.color_CajonFondeado)


        comboTipoLineaFon.SelectedIndex = oProyecto.cajonfondeado_tipolinea

        NumericGrosorlineaCajonFon.Value = oProyecto.cajonfondeado_ancholinea

        ' configuración de la precisión:
        comboDecimales.Items.Clear()
        comboDecimales.Items.Add("0.0")
        comboDecimales.Items.Add("0.00")
        comboDecimales.Items.Add("0.000")
        ' Decimales 1 to 3 maps to index 0 to 2: a stored 2 selects index 1, "0.00". Aceptar adds
        ' the 1 back.
        comboDecimales.SelectedIndex = CInt(oProyecto.Decimales) - 1

        comboTimer.Items.Clear()
        comboTimer.Items.Add("0.5")
        comboTimer.Items.Add("1")
        comboTimer.Items.Add("2")
        comboTimer.Items.Add("3")
        comboTimer.Items.Add("4")
        comboTimer.Items.Add("5")

        ' Timer_Tick is in milliseconds and the combo in seconds: 500 becomes 0.5 and 2000 becomes
        ' 2, and the number is turned into text by implicit conversion.
        comboTimer.Text = oProyecto.Timer_Tick / 1000


    End Sub

    ''' <summary>
    ''' Commits every control to oProyecto, saves the configuration, then applies the visible
    ''' toggles and rotation to Form1 and redraws the drawing.
    ''' </summary>
    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click
        Dim giro As Single
        ' New instances created on each click and used only as arguments to dibuja_fondo below.
        Dim oMoviles As New cMoviles
        Dim oCabeza As New cEquipo
        Dim oPopa As New cEquipo
        Dim oBlancoprov As New cEquipo
        giro = 0

        'Colores
        With oProyecto
            .color_fondo = colfondo.BackColor.ToArgb
            .color_rejilla = colrejilla.BackColor.ToArgb
        End With
        ' parámetros de grid
        If CheckGrid.Checked = True Then oProyecto.grid_mostrar = "true" Else oProyecto.grid_mostrar = "false"
        If nfijo.Checked = True Then oProyecto.grid_modo = "true" Else oProyecto.grid_modo = "false"
        ' Val reads leading digits and returns 0 for empty or non-numeric text, so a blank numfijo
        ' stores 0.
        oProyecto.grid_lineasfijas = Val(numfijo.Text)
        oProyecto.grid_lineasintervalo = Val(ComboGridintervalo.Text)

        'Orientación
        rutpunto(gradosgirofijo.Text)
        If opcionOrientaFija.Checked Then
            oProyecto.orientacion_opcion = 0
            ' With incrementgiro zeroed here, the later rotation sum reduces to
            ' orientacion_valorfijo alone.
            incrementgiro = 0
            Form1.ToolIncrementGiro.Enabled = True
        Else
            oProyecto.orientacion_opcion = 1
            ' The box-following option clears the displayed angle and locks the increment tool.
            Form1.Angrota.Text = "0"
            Form1.ToolIncrementGiro.Enabled = False
        End If

        oProyecto.orientacion_valorfijo = Val(gradosgirofijo.Text)

        'FONDO 1:
        If CheckFondo1.Checked Then oProyecto.fondo1_mostrar = "true" Else oProyecto.fondo1_mostrar = "false"
        ' TrackBar.Value is already an Integer; Val converts it through its text form.
        oProyecto.fondo_visibilidad1 = Val(TrackBarVisibilidad1.Value)
        If CheckVerTextoFondo1.Checked Then oProyecto.fondo_vertexto1 = "true" Else oProyecto.fondo_vertexto1 = "false"
        If colortrazofondoorigen1.Checked Then oProyecto.fondo_modocolor1 = "true" Else oProyecto.fondo_modocolor1 = "false"
        oProyecto.color_trazofijo1 = coltrazofijo1.BackColor.ToArgb

        'FONDO 2
        If CheckFondo2.Checked Then oProyecto.fondo2_mostrar = "true" Else oProyecto.fondo2_mostrar = "false"
        oProyecto.fondo_visibilidad2 = Val(TrackBarVisibilidad2.Value)
        If CheckVerTextoFondo2.Checked Then oProyecto.fondo_vertexto2 = "true" Else oProyecto.fondo_vertexto2 = "false"
        If colortrazofondoorigen2.Checked Then oProyecto.fondo_modocolor2 = "true" Else oProyecto.fondo_modocolor2 = "false"
        oProyecto.color_trazofijo2 = coltrazofijo2.BackColor.ToArgb

        'EJE
        ' pk's eje 
        ' singulares
        If CheckPKsingular.Checked Then oProyecto.eje_verPKsingular = "true" Else oProyecto.eje_verPKsingular = "false"
        oProyecto.eje_fuentePKsingular = Trim(comboFuenteSingular.Text)
        oProyecto.eje_sizePKsingular = Val(ComboSizeSingular.Text)
        ' maestros
        If CheckPKmaestro.Checked Then oProyecto.eje_verPKmaestro = "true" Else oProyecto.eje_verPKmaestro = "false"
        oProyecto.eje_fuentePKmaestro = Trim(ComboFuenteMaestro.Text)
        oProyecto.eje_sizePKmaestro = Val(ComboSizeMaestro.Text)
        oProyecto.eje_intervaloPKmaestro = Val(ComboIntervaloMaestro.Text)
        ' normales
        If CheckPKnormal.Checked Then oProyecto.eje_verPKnormal = "true" Else oProyecto.eje_verPKnormal = "false"
        oProyecto.eje_intervaloPKnormal = Val(ComboIntervaloNormal.Text)
        oProyecto.color_PKeje = colPKeje.BackColor.ToArgb

        ' Graficos Cajón fondeado - Cajón Teorico
        oProyecto.color_CajonTeorico = colCajonTeorico.BackColor.ToArgb
        oProyecto.cajonteorico_tipolinea = comboTipoLineaTeo.SelectedIndex
        oProyecto.cajonteorico_ancholinea = NumericGrosorlineaCajonTeo.Value

        oProyecto.color_CajonFondeado = colCajonFondeado.BackColor.ToArgb
        oProyecto.cajonfondeado_tipolinea = comboTipoLineaFon.SelectedIndex
        oProyecto.cajonfondeado_ancholinea = NumericGrosorlineaCajonFon.Value

        'Parámetros de precisión numerica

        oProyecto.Decimales = CInt(comboDecimales.SelectedIndex) + 1
        rutpunto(comboTimer.Text)

        ' Seconds back to milliseconds: "0.5" gives 500.
        oProyecto.Timer_Tick = Val(comboTimer.Text) * 1000
        ' ssDecimal receives the format pattern itself, for example "0.00", not a count.
        ssDecimal = comboDecimales.Text

        'Graba configuración
        oProyecto.GuardarConfiguracion(oProyecto.archivoini)


        'Aplica configuración grafica
        If oProyecto.grid_mostrar = "true" Then
            ' Mirrors the saved grid and background flags onto Form1's checkboxes, keeping them in
            ' step with oProyecto.
            Form1.tlp5checkGrid.Checked = True
        Else
            Form1.tlp5checkGrid.Checked = False
        End If

        If oProyecto.fondo1_mostrar = "true" Then
            Form1.tlp5checkFondo1.Checked = True
        Else
            Form1.tlp5checkFondo1.Checked = False
        End If

        If oProyecto.fondo2_mostrar = "true" Then
            Form1.tlp5checkFondo2.Checked = True
        Else
            Form1.tlp5checkFondo2.Checked = False
        End If

        If oProyecto.orientacion_opcion = 0 Then
            ' Only one 360 is subtracted: a fixed angle of 400 gives 40, 800 gives 440, and
            ' negative angles pass unchanged. The radian value is negated, so 90 degrees gives
            ' about -1.5708.
            giro = oProyecto.orientacion_valorfijo + incrementgiro
            If giro > 360 Then giro = giro - 360
            angulogiroRad = -(giro * PI) / 180
            Form1.Angrota.Text = giro
            Form1.ToolIncrementGiro.Enabled = True
            ' The increment box is reset to match incrementgiro, which this orientation branch set
            ' to 0.
            Form1.ToolIncrementGiro.Text = "0"
        End If
        If oProyecto.orientacion_opcion = 1 Then
            Form1.ToolIncrementGiro.Enabled = False
        End If

        ' Cleared before dibuja_fondo runs below.
        calIntervalPKeje = False

        ' escala 0 redraws with zoom 0 and then records the resulting view as the new snapshot;
        ' otherwise zoom -1 puts back the snapshot taken at load before the same full redraw
        ' ("tot").
        If escala = 0 Then
            zoom = 0
            dibuja_fondo(oMoviles, oCabeza, oPopa, oBlancoprov, True, "tot")
            xminant = xmin
            yminant = ymin
            escalaant = escala
            increxant = increx
            increyant = increy
        Else
            zoom = -1
            xmin = xminant
            ymin = yminant
            escala = escalaant
            increx = increxant
            increy = increyant
            dibuja_fondo(oMoviles, oCabeza, oPopa, oBlancoprov, True, "tot")
        End If
        ' Hides first, then closes and releases the form.
        Me.Hide()
        Close()
    End Sub

    ''' <summary>
    ''' Only color_fondo and color_rejilla are put back; the other settings reach oProyecto only
    ''' through Aceptar, which has not run.
    ''' </summary>
    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        oProyecto.color_fondo = colorfondoant
        oProyecto.color_rejilla = colorrejillaant
        Me.Hide()
        Close()

    End Sub

    ''' <summary>
    ''' The background toggles between black and white only; any other stored colour, including
    ''' black with a different alpha, becomes black on the first click.
    ''' </summary>
    Private Sub colfondo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colfondo.Click
        If colfondo.BackColor.ToArgb = Drawing.Color.Black.ToArgb Then
            colfondo.BackColor = Drawing.Color.White
        Else
            colfondo.BackColor = Drawing.Color.Black
        End If
        ' Written to oProyecto at once. Cancelar restores the value held when the form loaded.
        oProyecto.color_fondo = colfondo.BackColor.ToArgb
    End Sub

    Private Sub colrejilla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles colrejilla.Click
        Me.ColorDialog1.Color = colrejilla.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            colrejilla.BackColor = Me.ColorDialog1.Color
            ' Also written immediately, and restored by Cancelar, unlike the two trace colours
            ' and the PK colour, which reach oProyecto only through Aceptar.
            oProyecto.color_rejilla = colrejilla.BackColor.ToArgb
        End If
    End Sub

    ''' <summary>
    ''' Changes only the swatch; Aceptar reads its BackColor into color_trazofijo1.
    ''' </summary>
    Private Sub coltrazofijo1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles coltrazofijo1.Click
        Me.ColorDialog1.Color = coltrazofijo1.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            coltrazofijo1.BackColor = Me.ColorDialog1.Color
        End If

    End Sub
    ''' <summary>
    ''' Same as coltrazofijo1_Click, for the second background layer; committed by Aceptar into
    ''' color_trazofijo2.
    ''' </summary>
    Private Sub coltrazofijo2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles coltrazofijo2.Click
        Me.ColorDialog1.Color = coltrazofijo2.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            coltrazofijo2.BackColor = Me.ColorDialog1.Color
        End If

    End Sub

    ''' <summary>
    ''' Swatch only; Aceptar stores it in color_PKeje.
    ''' </summary>
    Private Sub colPKeje_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles colPKeje.Click
        Me.ColorDialog1.Color = colPKeje.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            colPKeje.BackColor = Me.ColorDialog1.Color
        End If
    End Sub

    ''' <summary>
    ''' Written to oProyecto at once as well as to the swatch; Aceptar later writes the same swatch
    ''' value again.
    ''' </summary>
    Private Sub colCajonTeorico_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colCajonTeorico.Click
        Me.ColorDialog1.Color = colCajonTeorico.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            colCajonTeorico.BackColor = Me.ColorDialog1.Color
            oProyecto.color_CajonTeorico = colCajonTeorico.BackColor.ToArgb
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as colCajonTeorico_Click, for the CajonFondeado outline colour.
    ''' </summary>
    Private Sub colCajonFondeado_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles colCajonFondeado.Click
        Me.ColorDialog1.Color = colCajonFondeado.BackColor
        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            colCajonFondeado.BackColor = Me.ColorDialog1.Color
            oProyecto.color_CajonFondeado = colCajonFondeado.BackColor.ToArgb
        End If

    End Sub
    ''' <summary>
    ''' Grid mode and interval controls follow CheckGrid; Load triggers this by setting Checked from
    ''' oProyecto.
    ''' </summary>
    Private Sub CheckGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckGrid.CheckedChanged
        If CheckGrid.Checked = True Then
            nfijo.Enabled = True
            numfijo.Enabled = True
            intervalo.Enabled = True
            ComboGridintervalo.Enabled = True
        Else
            nfijo.Enabled = False
            numfijo.Enabled = False
            intervalo.Enabled = False
            ComboGridintervalo.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Greys the visibility label and disables every layer 1 option while the layer is hidden; the
    ''' stored values are still saved by Aceptar.
    ''' </summary>
    Private Sub CheckFondo1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFondo1.CheckedChanged
        If CheckFondo1.Checked = True Then
            labVisibilidad1.ForeColor = Color.Black
            TrackBarVisibilidad1.Enabled = True
            CheckVerTextoFondo1.Enabled = True
            colortrazofondoorigen1.Enabled = True
            colortrazofondofijo1.Enabled = True
            coltrazofijo1.Enabled = True
        Else
            labVisibilidad1.ForeColor = Color.DimGray
            TrackBarVisibilidad1.Enabled = False
            CheckVerTextoFondo1.Enabled = False
            colortrazofondoorigen1.Enabled = False
            colortrazofondofijo1.Enabled = False
            coltrazofijo1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Mirror of CheckFondo1_CheckedChanged for the second background layer.
    ''' </summary>
    Private Sub CheckFondo2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckFondo2.CheckedChanged
        If CheckFondo2.Checked = True Then
            labVisibilidad2.ForeColor = Color.Black
            TrackBarVisibilidad2.Enabled = True
            CheckVerTextoFondo2.Enabled = True
            colortrazofondoorigen2.Enabled = True
            colortrazofondofijo2.Enabled = True
            coltrazofijo2.Enabled = True
        Else
            labVisibilidad2.ForeColor = Color.DimGray
            TrackBarVisibilidad2.Enabled = False
            CheckVerTextoFondo2.Enabled = False
            colortrazofondoorigen2.Enabled = False
            colortrazofondofijo2.Enabled = False
            coltrazofijo2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Reads every caption from the "cfgGraficos" section through leeretiqueta, keyed by control
    ''' name or a shared key, and also fills frase0 to frase4 for the combos Load builds afterwards.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("cfgGraficos", "me")
        'Matriz de configuración -------------------------------
        pestaña_graficos.Text = leeretiqueta("cfgGraficos", "pestaña_graficos")
        pestaña_unidades.Text = leeretiqueta("cfgGraficos", "pestaña_unidades")

        grup1.Text = leeretiqueta("cfgGraficos", "grup1")
        lab1.Text = leeretiqueta("cfgGraficos", "lab1")
        lab2.Text = leeretiqueta("cfgGraficos", "lab2")
        CheckGrid.Text = leeretiqueta("cfgGraficos", "CheckGrid")
        nfijo.Text = leeretiqueta("cfgGraficos", "nfijo")
        intervalo.Text = leeretiqueta("cfgGraficos", "intervalo")
        grup2.Text = leeretiqueta("cfgGraficos", "grup2")
        opcionOrientaFija.Text = leeretiqueta("cfgGraficos", "opcionOrientaFija")
        opcionOrientaCajon.Text = leeretiqueta("cfgGraficos", "opcionOrientaCajon")
        CheckFondo1.Text = leeretiqueta("cfgGraficos", "CheckFondo1")
        ' Both layers share the keys "Visibilidad", "Ver_texto", "Colores_originales" and
        ' "Color_fijo", so one translation serves both.
        labVisibilidad1.Text = leeretiqueta("cfgGraficos", "Visibilidad")
        CheckVerTextoFondo1.Text = leeretiqueta("cfgGraficos", "Ver_texto")
        colortrazofondoorigen1.Text = leeretiqueta("cfgGraficos", "Colores_originales")
        colortrazofondofijo1.Text = leeretiqueta("cfgGraficos", "Color_fijo")
        CheckFondo2.Text = leeretiqueta("cfgGraficos", "CheckFondo2")
        labVisibilidad2.Text = leeretiqueta("cfgGraficos", "Visibilidad")
        CheckVerTextoFondo2.Text = leeretiqueta("cfgGraficos", "Ver_texto")
        colortrazofondoorigen2.Text = leeretiqueta("cfgGraficos", "Colores_originales")
        colortrazofondofijo2.Text = leeretiqueta("cfgGraficos", "Color_fijo")
        grupPK.Text = leeretiqueta("cfgGraficos", "grupPK")
        CheckPKsingular.Text = leeretiqueta("cfgGraficos", "CheckPKsingular")
        CheckPKmaestro.Text = leeretiqueta("cfgGraficos", "CheckPKmaestro")
        CheckPKnormal.Text = leeretiqueta("cfgGraficos", "CheckPKnormal")
        lab5.Text = leeretiqueta("cfgGraficos", "lab5")
        lab6.Text = leeretiqueta("cfgGraficos", "lab6")
        lab7.Text = leeretiqueta("cfgGraficos", "lab7")
        lab8.Text = leeretiqueta("cfgGraficos", "lab8")


        'configuración 2: --------------------------------- 

        ' matriz de Configuración-----------------
        grupCajonTeorico.Text = leeretiqueta("cfgGraficos", "grupCajonTeorico")
        labTipoTeo.Text = leeretiqueta("cfgGraficos", "labTipoTeo")
        labAnchuraTeo.Text = leeretiqueta("cfgGraficos", "labAnchuraTeo")
        labColorTeo.Text = leeretiqueta("cfgGraficos", "labColorTeo")
        grupCajonFondeado.Text = leeretiqueta("cfgGraficos", "grupCajonFondeado")
        labTipoFon.Text = leeretiqueta("cfgGraficos", "labTipoFon")
        labAnchuraFon.Text = leeretiqueta("cfgGraficos", "labAnchuraFon")
        labColorFon.Text = leeretiqueta("cfgGraficos", "labColorFon")
        grupPrecision.Text = leeretiqueta("cfgGraficos", "grupPrecision")
        lab9.Text = leeretiqueta("cfgGraficos", "lab9")
        lab10.Text = leeretiqueta("cfgGraficos", "lab10")
        frase0 = leeretiqueta("cfgGraficos", "frase0")
        frase1 = leeretiqueta("cfgGraficos", "frase1")
        frase2 = leeretiqueta("cfgGraficos", "frase2")
        frase3 = leeretiqueta("cfgGraficos", "frase3")
        frase4 = leeretiqueta("cfgGraficos", "frase4")

        'comunes---------------------
        Button_Aceptar.Text = leeretiqueta("cfgGraficos", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("cfgGraficos", "Cancelar")

    End Sub
    ''' <summary>
    ''' Font and size combos for singular PKs follow this checkbox.
    ''' </summary>
    Private Sub CheckPKsingular_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPKsingular.CheckedChanged
        If CheckPKsingular.Checked = True Then
            comboFuenteSingular.Enabled = True
            ComboSizeSingular.Enabled = True
        Else
            comboFuenteSingular.Enabled = False
            ComboSizeSingular.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Normal PKs depend on major PKs: unchecking here also unchecks CheckPKnormal, whose own
    ''' handler then disables ComboIntervaloNormal.
    ''' </summary>
    Private Sub CheckPKmaestro_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPKmaestro.CheckedChanged
        If CheckPKmaestro.Checked = True Then
            ComboFuenteMaestro.Enabled = True
            ComboSizeMaestro.Enabled = True
            ComboIntervaloMaestro.Enabled = True
            CheckPKnormal.Enabled = True
        End If
        If CheckPKmaestro.Checked = False Then
            ComboFuenteMaestro.Enabled = False
            ComboSizeMaestro.Enabled = False
            ComboIntervaloMaestro.Enabled = False
            CheckPKnormal.Enabled = False
            CheckPKnormal.Checked = False
        End If

    End Sub
    ''' <summary>
    ''' Interval combo for normal PKs follows this checkbox, including when CheckPKmaestro unchecks
    ''' it.
    ''' </summary>
    Private Sub CheckPKnormal_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckPKnormal.CheckedChanged
        If CheckPKnormal.Checked = True Then
            ComboIntervaloNormal.Enabled = True
        Else
            ComboIntervaloNormal.Enabled = False
        End If

    End Sub
End Class
