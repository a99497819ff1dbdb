' Pushes the texts of the chosen language into the main form's menus, tooltips, labels, grid
' headers and status-bar phrase fields, each one fetched by key through leeretiqueta. Several menu
' handlers behave as mutually exclusive choices: each checks its own item, clears its siblings and
' stores a numeric flag in oProyecto or in posicionCentrado. The PK and distance choices then
' rewrite the row captions of gridV1 to gridV4. Other handlers rotate the drawing in 90-degree
' steps and redraw it, save the log, or open the control-points dialog. The last routine builds
' the three-row GPS DataTable and binds it to gridGPS.
Imports System.ComponentModel

Partial Public Class Form1
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Reads the language settings from the project's ini file, then assigns every translatable
    ''' text on the form. All lookups use the "Form1" section, so each key below must exist there
    ''' for its control to get a text.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        ' Rutina para cargar el nombre de los menús en función de Fichidioma

        Dim oIniAr As New CIniArray
        Dim archivoini As String
        Dim lit1 As String
        Dim lit2 As String
        Dim lit3 As String
        Dim lit4 As String
        Dim lit5 As String
        Dim lit6 As String
        Dim lit7 As String
        Dim lit8 As String

        archivoini = oProyecto.archivoini

        ' Both values come from the Config section of oProyecto.archivoini and are stored on
        ' oProyecto before any leeretiqueta call in this routine. An empty string is passed as the
        ' last argument of each IniGet call.
        oProyecto.idioma = oIniAr.IniGet(archivoini, "Config", "idioma", "")
        oProyecto.Fichidioma = oIniAr.IniGet(archivoini, "Config", "Fichidioma", "")


        ' Archivo
        Me.ToolStripDropArchivo.Text = leeretiqueta("Form1", "ts0Archivo")
        Me.ImportarConfiguraciónToolStripMenuItem.Text = leeretiqueta("Form1", "ts0ArchivoImport")
        Me.ExportarConfiguraciónToolStripMenuItem.Text = leeretiqueta("Form1", "ts0ArchivoExport")
        Me.SalirToolStripMenuItem.Text = leeretiqueta("Form1", "ts0ArchivoSalir")
        ' Configuración
        Me.ToolStripDropConfiguracion.Text = leeretiqueta("Form1", "ts0Configuracion")
        Me.ToolStripComunicacion.Text = leeretiqueta("Form1", "tsoConfigComunicacion")
        Me.ToolStripFicheros.Text = leeretiqueta("Form1", "ts0ConfigFicheros")
        Me.ToolStripVisualizacion.Text = leeretiqueta("Form1", "ts0ConfigVisualización")
        Me.ToolStripGeodesia.Text = leeretiqueta("Form1", "ts0ConfigGeodesia")
        Me.ToolStripIdioma.Text = leeretiqueta("Form1", "ts0ConfigIdioma")

        ' Ver
        Me.ToolStripDropVer.Text = leeretiqueta("Form1", "ts0Ver")
        Me.ToolStripCentrarGPS.Text = leeretiqueta("Form1", "ts0VerCentrarGPS")
        Me.ToolStripZoomMenos.Text = leeretiqueta("Form1", "ts0VerZmenos")
        Me.ToolStripZoomMas.Text = leeretiqueta("Form1", "ts0VerZmas")
        Me.ToolStripZoomTotal.Text = leeretiqueta("Form1", "ts0VerZtot")
        Me.ToolStripZoomVentana.Text = leeretiqueta("Form1", "ts0VerZventana")
        Me.ToolStripVerTablaDatos.Text = leeretiqueta("Form1", "ts0VerTablaDatos")
        Me.ToolStripVisualizarTablaDeDatosCompleta.Text = leeretiqueta("Form1", "ts0VerTablaDatosCompleta")

        ' Herramientas
        Me.ToolStripDropHerramientas.Text = leeretiqueta("Form1", "ts0Herramientas")
        Me.ToolStripConectarDesconectar.Text = leeretiqueta("Form1", "ts0HerrConectar")
        Me.ToolStripGuardarFicheroLOG.Text = leeretiqueta("Form1", "ts0HerrGuardarLog")
        Me.ToolStripMedirDistancia.Text = leeretiqueta("Form1", "ts0HerrMedir")
        Me.ToolStripCapturarPunto.Text = leeretiqueta("Form1", "ts0HerrCapturar")

        ' Ayuda
        Me.ToolStripDropAyuda.Text = leeretiqueta("Form1", "ts0Ayuda")
        Me.ToolStripAcercaDe.Text = leeretiqueta("Form1", "ts0AyudaAcerca")
        Me.ToolStripInformaciónLicencias.Text = leeretiqueta("Form1", "ts0AyudaLicencias")

        ' Toolstrip superior

        Me.Toolconectar.ToolTipText = leeretiqueta("Form1", "ts2Conectar")
        Me.ToolconfigComunicaciones.ToolTipText = leeretiqueta("Form1", "ts2Comunicaciones")
        Me.ToolconfigArchivos.ToolTipText = leeretiqueta("Form1", "ts2ConfigArchivo")
        Me.ToolconfigGraficos.ToolTipText = leeretiqueta("Form1", "ts2ConfigGraficos")
        Me.ToolconfigCajon.ToolTipText = leeretiqueta("Form1", "ts2ConfigCajon")
        Me.ToolconfigReferencias.ToolTipText = leeretiqueta("Form1", "ts2ConfigReferencias")
        Me.ToolconfigGeodesia.ToolTipText = leeretiqueta("Form1", "ts2ConfigGeodesia")
        Me.ToolcentradoGPS.ToolTipText = leeretiqueta("Form1", "ts2CentradoGPS")
        Me.ToolMedir.ToolTipText = leeretiqueta("Form1", "ts2Medir")
        Me.ToolCaptura.ToolTipText = leeretiqueta("Form1", "ts2Capturar")
        Me.Toolzoommenos.ToolTipText = leeretiqueta("Form1", "ts2Zmenos")
        Me.Toolzoommas.ToolTipText = leeretiqueta("Form1", "ts2Zmas")
        Me.Toolzoomtot.ToolTipText = leeretiqueta("Form1", "ts2Ztot")
        Me.Toolzoomventana.ToolTipText = leeretiqueta("Form1", "ts2Zventana")
        Me.Toolvisualizartablas.ToolTipText = leeretiqueta("Form1", "ts2Vertablas")
        Me.Toolpilotes.ToolTipText = leeretiqueta("Form1", "ts2Pilotes")
        Me.ToolVerPerfil.ToolTipText = leeretiqueta("Form1", "ts2Perfil")


        ' tableLayoutPanel1
        tlp1Info.Text = leeretiqueta("Form1", "tlp1Info")

        'tableLayoutPanel3
        'cabeceras
        labtl3_1.Text = leeretiqueta("Form1", "labtl3_1")
        labtl3_2.Text = leeretiqueta("Form1", "labtl3_2")
        labtl3_3.Text = leeretiqueta("Form1", "labtl3_3")


        'tableLayoutPanel4
        'cabeceras
        labtl4_1.Text = leeretiqueta("Form1", "labtl4_1")
        labtl4_2.Text = leeretiqueta("Form1", "labtl4_2")
        labtl4_3.Text = leeretiqueta("Form1", "labtl4_3")


        'tableLayoutPanel6
        'cabeceras
        labtl6_1.Text = leeretiqueta("Form1", "labtl6_1") ' Posición
        labtl6_2.Text = leeretiqueta("Form1", "labtl6_2") 'Máximos
        labtl6_3.Text = leeretiqueta("Form1", "labtl6_3") 'Maximo Espesor y amplitud

        'tableLayoutPanel5
        tlp5Capas.Text = leeretiqueta("Form1", "tlp5Capas")
        tlp5checkGrid.Text = leeretiqueta("Form1", "tlp5Grid")
        tlp5checkFondo1.Text = leeretiqueta("Form1", "tlp5Fondo1")
        tlp5checkFondo2.Text = leeretiqueta("Form1", "tlp5Fondo2")
        tlp5checkCajon.Text = leeretiqueta("Form1", "tlp5Cajon")
        tlp5checkEje.Text = leeretiqueta("Form1", "tlp5Eje")
        tlp5checkVerBloqueDatos.Text = leeretiqueta("Form1", "tlp5VerBloqueDatos")
        tlp5checkCajonTeorico.Text = leeretiqueta("Form1", "tlp5CajonTeorico")
        tlp5checkCajonFondeado.Text = leeretiqueta("Form1", "tlp5CajonFondeado")

        'Inf, GPS, sup
        lit1 = leeretiqueta("Form1", "grids_0")
        lit2 = leeretiqueta("Form1", "grids_1")
        lit3 = leeretiqueta("Form1", "grids_2")
        lit4 = leeretiqueta("Form1", "grids_3")
        lit5 = leeretiqueta("Form1", "grids_4")
        lit6 = leeretiqueta("Form1", "grids_5")
        lit7 = leeretiqueta("Form1", "grids_6")
        lit8 = leeretiqueta("Form1", "grids_7")
        ' gridInf and gridSup get the same six headers in the same order. Column 2 takes grids_6
        ' and column 3 takes grids_4, so the column order is not the key order. If gridGPS takes
        ' its columns from the DataSource set in inicializaTabla_gridGPS, that routine has to run
        ' before this one, or Columns(0) to Columns(3) would be out of range.
        Me.gridInf.Columns(0).HeaderText = lit1
        Me.gridInf.Columns(1).HeaderText = lit4
        Me.gridInf.Columns(2).HeaderText = lit7
        Me.gridInf.Columns(3).HeaderText = lit5
        Me.gridInf.Columns(4).HeaderText = lit6
        Me.gridInf.Columns(5).HeaderText = lit8

        ' gridGPS and gridPC differ only in their first header (grids_1 against grids_2). Their
        ' other three columns reuse the same literals as gridInf's columns 1, 3 and 4.
        Me.gridGPS.Columns(0).HeaderText = lit2
        Me.gridGPS.Columns(1).HeaderText = lit4
        Me.gridGPS.Columns(2).HeaderText = lit5
        Me.gridGPS.Columns(3).HeaderText = lit6

        Me.gridSup.Columns(0).HeaderText = lit1
        Me.gridSup.Columns(1).HeaderText = lit4
        Me.gridSup.Columns(2).HeaderText = lit7
        Me.gridSup.Columns(3).HeaderText = lit5
        Me.gridSup.Columns(4).HeaderText = lit6
        Me.gridSup.Columns(5).HeaderText = lit8

        Me.gridPC.Columns(0).HeaderText = lit3
        Me.gridPC.Columns(1).HeaderText = lit4
        Me.gridPC.Columns(2).HeaderText = lit5
        Me.gridPC.Columns(3).HeaderText = lit6


        ' Textos visualizados en la franja inferior del programa
        frase0 = leeretiqueta("Form1", "frase0")
        frase1 = leeretiqueta("Form1", "frase1")
        frase2 = leeretiqueta("Form1", "frase2")
        frase3 = leeretiqueta("Form1", "frase3")
        frase4 = leeretiqueta("Form1", "frase4")
        frase5 = leeretiqueta("Form1", "frase5")
        frase6 = leeretiqueta("Form1", "frase6")
        frase7 = leeretiqueta("Form1", "frase7")
        frase8 = leeretiqueta("Form1", "frase8")
        frase9 = leeretiqueta("Form1", "frase9")
        frase10 = leeretiqueta("Form1", "frase10")
        frase11 = leeretiqueta("Form1", "frase11")
        frase12 = leeretiqueta("Form1", "frase12")
        frase13 = leeretiqueta("Form1", "frase13")
        frase14 = leeretiqueta("Form1", "frase14")
        frase16 = leeretiqueta("Form1", "frase16")
        frase18 = leeretiqueta("Form1", "frase18")
        frase19 = leeretiqueta("Form1", "frase19")
        frase20 = leeretiqueta("Form1", "frase20")
        frase21 = leeretiqueta("Form1", "frase21")
        frase22 = leeretiqueta("Form1", "frase22")
        frase27 = leeretiqueta("Form1", "frase27")
        frase28 = leeretiqueta("Form1", "frase28")
        frase29 = leeretiqueta("Form1", "frase29")
        frase30 = leeretiqueta("Form1", "frase30")
        frase31 = leeretiqueta("Form1", "frase31")


    End Sub

    ''' <summary>
    ''' Shown modelessly through the form's default instance, so the main form stays usable while
    ''' the table is open.
    ''' </summary>
    Private Sub ToolStripVisualizarTablaDeDatosCompleta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripVisualizarTablaDeDatosCompleta.Click

        Form_verticesXYZ.Show()


    End Sub


    ''' <summary>
    ''' PKinf and PKsup form a two-way exclusive choice. Either click sets its own check, clears the
    ''' other, and stores 0 (inf) or 1 (sup) in cajon_verPKinfsup before refreshing the row
    ''' captions.
    ''' </summary>
    Private Sub PKinf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PKinf.Click

        PKinf.Checked = True
        PKsup.Checked = False
        oProyecto.cajon_verPKinfsup = 0
        rut_actualiza_textosGridV1234()

    End Sub

    Private Sub PKsup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PKsup.Click

        PKsup.Checked = True
        PKinf.Checked = False
        oProyecto.cajon_verPKinfsup = 1
        rut_actualiza_textosGridV1234()

    End Sub

    ''' <summary>
    ''' The distance pair repeats the PK pattern on cajon_verDinfsup: Distinf stores 0 and Distsup
    ''' stores 1. The captions are then rebuilt, so the grids reflect the new flag at once.
    ''' </summary>
    Private Sub Distinf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Distinf.Click

        Distinf.Checked = True
        Distsup.Checked = False
        oProyecto.cajon_verDinfsup = 0
        rut_actualiza_textosGridV1234()

    End Sub

    Private Sub Distsup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Distsup.Click

        Distsup.Checked = True
        Distinf.Checked = False
        oProyecto.cajon_verDinfsup = 1
        rut_actualiza_textosGridV1234()

    End Sub

    ''' <summary>
    ''' The five centering items act like radio buttons. Each handler clears the other four and
    ''' stores its code in posicionCentrado: 1 to 4 for centrarV1 to centrarV4, and 5 for
    ''' centrarCentro. These handlers trigger no redraw.
    ''' </summary>
    Private Sub centrarV1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centrarV1.Click

        centrarV1.Checked = True
        centrarV2.Checked = False
        centrarV3.Checked = False
        centrarV4.Checked = False
        centrarCentro.Checked = False

        posicionCentrado = 1

    End Sub

    Private Sub centrarV2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centrarV2.Click

        centrarV1.Checked = False
        centrarV2.Checked = True
        centrarV3.Checked = False
        centrarV4.Checked = False
        centrarCentro.Checked = False

        posicionCentrado = 2

    End Sub

    Private Sub centrarV3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centrarV3.Click

        centrarV1.Checked = False
        centrarV2.Checked = False
        centrarV3.Checked = True
        centrarV4.Checked = False
        centrarCentro.Checked = False

        posicionCentrado = 3

    End Sub

    Private Sub centrarV4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centrarV4.Click

        centrarV1.Checked = False
        centrarV2.Checked = False
        centrarV3.Checked = False
        centrarV4.Checked = True
        centrarCentro.Checked = False

        posicionCentrado = 4

    End Sub

    Private Sub centrarCentro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles centrarCentro.Click

        centrarV1.Checked = False
        centrarV2.Checked = False
        centrarV3.Checked = False
        centrarV4.Checked = False
        centrarCentro.Checked = True

        posicionCentrado = 5

    End Sub
    ''' <summary>
    ''' Builds the first-column captions of the four vertex grids from the two oProyecto flags. Zero
    ''' selects the "inf" text and any other value selects "sup". For example, cajon_verPKinfsup = 1
    ''' and cajon_verDinfsup = 0 give "PK sup. :" and "Dist. Eje inf.:". These literals are written
    ''' directly and do not go through leeretiqueta.
    ''' </summary>
    Private Sub rut_actualiza_textosGridV1234()

        Dim litd As String
        Dim litp As String

        If oProyecto.cajon_verPKinfsup = 0 Then
            litp = "PK inf. :"
        Else
            litp = "PK sup. :"
        End If

        If oProyecto.cajon_verDinfsup = 0 Then
            litd = "Dist. Eje inf.:"
        Else
            litd = "Dist. Eje sup.:"
        End If

        ' Setting RowCount adds or removes rows until exactly two exist, so both caption cells are
        ' addressable. Setting RowCount on a DataGridView is only allowed when the grid is not
        ' data-bound, so gridV1 to gridV4 must stay unbound. Only column 0 is written; the value
        ' cells of both rows are left as they are.
        Me.gridV1.RowCount = 2
        Me.gridV1(0, 0).Value = litp
        Me.gridV1(0, 1).Value = litd

        Me.gridV2.RowCount = 2
        Me.gridV2(0, 0).Value = litp
        Me.gridV2(0, 1).Value = litd

        Me.gridV3.RowCount = 2
        Me.gridV3(0, 0).Value = litp
        Me.gridV3(0, 1).Value = litd

        Me.gridV4.RowCount = 2
        Me.gridV4(0, 0).Value = litp
        Me.gridV4(0, 1).Value = litd


    End Sub

    ''' <summary>
    ''' Advances the rotation one quarter turn per click, keeping two counters in Modul_graficos.
    ''' The displayed increment cycles 90, 180, 270, 0: for example 270 + 90 = 360 wraps to 0.
    ''' </summary>
    Private Sub ToolIncrementGiro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolIncrementGiro.Click

        Modul_graficos.incrementgiro = Modul_graficos.incrementgiro + 90.0!
        If Modul_graficos.incrementgiro >= 360 Then
            Modul_graficos.incrementgiro = Modul_graficos.incrementgiro - 360
        End If
        Me.ToolIncrementGiro.Text = CStr(Modul_graficos.incrementgiro)

        ' The angle in radians moves the opposite way, by -π/2 each click. It only wraps when it
        ' goes below -2π, so from -2π the next click gives -5π/2, and adding 2π brings that back
        ' to -π/2.
        Modul_graficos.angulogiroRad = Modul_graficos.angulogiroRad - Math.PI / 2

        If Modul_graficos.angulogiroRad < -2 * Math.PI Then
            Modul_graficos.angulogiroRad = Modul_graficos.angulogiroRad + 2 * Math.PI
        End If

        Dim angulogiroGrad As Single
        ' Negating the radians turns them into positive degrees for display. At -2π this gives
        ' 360, which the check below turns into 0, so the text stays within 0 to below 360.
        angulogiroGrad = -Modul_graficos.angulogiroRad * 180 / Math.PI
        If angulogiroGrad >= 360 Then
            angulogiroGrad = angulogiroGrad - 360
        End If

        Me.Angrota.Text = CStr(angulogiroGrad)

        ' The background is redrawn with the "tot" argument and True, so the new angle shows
        ' immediately after the click.
        Modul_graficos.dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")

    End Sub

    ''' <summary>
    ''' The log is saved only when the user clicks this button, through oLog.
    ''' </summary>
    Private Sub ToolGrabacion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolGrabacion.Click

        oLog.Grabar_Log()


    End Sub

    ''' <summary>
    ''' A new Form_PuntosControl is created on each click rather than reusing the default instance.
    ''' </summary>
    Private Sub Toolpilotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Toolpilotes.Click

        Dim nuevo_pilotes As New Form_PuntosControl

        ' Desactivamos temporalmente el botón de conexión
        Toolconectar.Enabled = False

        ' ShowDialog blocks until the dialog closes, so Toolconectar stays disabled exactly as
        ' long as the control-points dialog is open.
        nuevo_pilotes.ShowDialog()

        Toolconectar.Enabled = True


    End Sub

    ''' <summary>
    ''' Defines four string columns on tablaGPS, seeds one row each for GPS1 to GPS3, binds the
    ''' table to gridGPS and then styles the generated columns. It can run only once per tablaGPS,
    ''' because adding a second column named "GPS" would be rejected by the DataTable's column
    ''' collection.
    ''' </summary>
    Private Sub inicializaTabla_gridGPS()

        ' definir estructura de tabla de datos 

        colDT_GPS = New System.Data.DataColumn
        colDT_GPS.DataType = System.Type.GetType("System.String")
        colDT_GPS.ColumnName = "GPS"
        colDT_GPS.ReadOnly = False
        colDT_GPS.Unique = False
        tablaGPS.Columns.Add(colDT_GPS)
        ' A fresh DataColumn is created for each column, because a DataColumn object can belong to
        ' only one position in one table.
        colDT_GPS = New System.Data.DataColumn
        colDT_GPS.DataType = System.Type.GetType("System.String")
        colDT_GPS.ColumnName = "PK"
        colDT_GPS.ReadOnly = False
        colDT_GPS.Unique = False
        tablaGPS.Columns.Add(colDT_GPS)
        colDT_GPS = New System.Data.DataColumn
        colDT_GPS.DataType = System.Type.GetType("System.String")
        colDT_GPS.ColumnName = "Dist. Eje"
        colDT_GPS.ReadOnly = False
        colDT_GPS.Unique = False
        tablaGPS.Columns.Add(colDT_GPS)
        colDT_GPS = New System.Data.DataColumn
        colDT_GPS.DataType = System.Type.GetType("System.String")
        colDT_GPS.ColumnName = "Cota Abs"
        colDT_GPS.ReadOnly = False
        colDT_GPS.Unique = False
        tablaGPS.Columns.Add(colDT_GPS)

        ' Introducir valores predeterminados en la tabla de datos
        filDT_GPS = tablaGPS.NewRow

        ' Data cells start as a single space. The GPS name in column 0 is what identifies each of
        ' the three rows.
        filDT_GPS(0) = "GPS1"
        filDT_GPS(1) = " "
        filDT_GPS(2) = " "
        filDT_GPS(3) = " "

        tablaGPS.Rows.Add(filDT_GPS)

        filDT_GPS = tablaGPS.NewRow

        filDT_GPS(0) = "GPS2"
        filDT_GPS(1) = " "
        filDT_GPS(2) = " "
        filDT_GPS(3) = " "

        tablaGPS.Rows.Add(filDT_GPS)


        filDT_GPS = tablaGPS.NewRow

        filDT_GPS(0) = "GPS3"
        filDT_GPS(1) = " "
        filDT_GPS(2) = " "
        filDT_GPS(3) = " "

        tablaGPS.Rows.Add(filDT_GPS)

        ' Relacionar tabla de datos con el dataGridView
        gridGPS.DataSource = tablaGPS

        ' Configurar tamaño y posición relativa de columnas
        gridGPS.Columns(0).Width = 60
        gridGPS.Columns(1).Width = 70
        gridGPS.Columns(2).Width = 70
        gridGPS.Columns(3).Width = 70

        ' organizar alineación de datos en columnas
        gridGPS.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' The GPS name sits on the left, while the PK, axis distance and elevation columns are
        ' right-aligned.
        gridGPS.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridGPS.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridGPS.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Column 0 uses the same Gainsboro for its normal and selected backgrounds, so selection
        ' never highlights the name cell. The three data columns turn white when selected.
        ' RowHeaderSelect lets a click on the row header select the whole row.
        gridGPS.Columns(0).DefaultCellStyle.BackColor = System.Drawing.Color.Gainsboro
        gridGPS.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        gridGPS.Columns(0).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.Gainsboro
        gridGPS.Columns(1).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        gridGPS.Columns(2).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White
        gridGPS.Columns(3).DefaultCellStyle.SelectionBackColor = System.Drawing.Color.White

    End Sub


End Class
