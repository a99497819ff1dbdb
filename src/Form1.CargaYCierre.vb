Imports System.Math
Imports System.Collections.ObjectModel


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private WithEvents oEquipo As cEquipo
    Private WithEvents oEquipo2 As cEquipo
    Private WithEvents oEquipo3 As cEquipo



    ''' <summary>
    ''' A running timer means receivers are still connected, so closing needs confirmation. Yes
    ''' disconnects through the connect button first; No cancels the close and leaves everything as
    ''' it was.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim a As Integer

        If Timer1.Enabled Then
            a = MsgBox(frase31, vbYesNo, frase0)
            If a = DialogResult.Yes Then

                Toolconectar.PerformClick()

            Else
                e.Cancel = True
                Exit Sub

            End If
        End If


        ' The configuration is saved only when the licence check gave "Bo", so changes made in
        ' demo mode are never written back to the ini file.
        If Bo_ok = "Bo" Then oProyecto.GuardarConfiguracion(oProyecto.archivoini) ' se guarda la configuración del proyecto

        Me.Hide()

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Dim tira, tira2, tira3 As String
        Dim ss As Integer
        Dim oPuntoControl As cCoordPantalla

        tira = "" : tira2 = "" : tira3 = ""


        oProyecto = New cProyecto
        oEquipo = New cEquipo
        oEquipo2 = New cEquipo
        oEquipo3 = New cEquipo
        oLog = New cLog
        oMoviles = New cMoviles
        oCajon = New cCajon


        ' This must run before anything below, because every later step reads its values from
        ' oProyecto.
        oProyecto.LeerConfiguracion(oProyecto.archivoini)    ' se lee la configuración


        ventaplan.BackColor = Color.FromArgb(oProyecto.color_fondo)   ' color de fondo del gráfico de la plancha
        ventaplan.Left = 172
        ' The plan keeps a fixed 172 px left margin and fills the rest of the form. For a 1024 x
        ' 768 form it gets 834 px width and 536 px height.
        ventaplan.Width = Me.Width - 18 - ventaplan.Left
        ventaplan.Height = Me.Height - 165 - 67 '410
        ' DoEvents lets the new plan size take effect before anything is drawn on it.
        System.Windows.Forms.Application.DoEvents()


        oProyecto.PGMversion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build & "." & My.Application.Info.Version.MinorRevision
        ' se da el codigo de la versión
        Me.Text = "Norleto Neptune Case v" & oProyecto.PGMversion  ' se pone el nombre del programa en el formulario

        cargar_listaIdiomas()
        rut_cargarIdioma()
        rut_cabecerasGRID()   ' se ponen las cabeceras de los Grid


        gridSup.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        gridInf.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect


        cargar_tabla() ' se cargan las proyecciones utilizadas  
        cargar_tabla_elipsoides()      ' se cargan los elipsoides utilizados

        ' The caisson is configured first: dimensions, control points, GPS offsets and phase
        ' centre. The three base calculations after it use those values, so they must stay after
        ' this block.
        oCajon.ConfigurarCajon(oProyecto.cajon_Largo, oProyecto.cajon_Ancho, oProyecto.cajon_Alto)  ' se configura el cajón con sus dimensiones
        oCajon.ConfigurarPuntosControl(Application.StartupPath & "\PuntosControl.ini")               ' se configura con los puntos de control
        ' A receiver name of 0 or less means that GPS slot is unused, so no offset is registered
        ' for it.
        If oProyecto.cajon_AnomGPS > 0 Then                                  ' GPSA
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_AnomGPS, oProyecto.cajon_AoffsetX, oProyecto.cajon_AoffsetY, oProyecto.cajon_AoffsetZ)
        End If
        If oProyecto.cajon_BnomGPS > 0 Then                                 ' GPSB
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_BnomGPS, oProyecto.cajon_BoffsetX, oProyecto.cajon_BoffsetY, oProyecto.cajon_BoffsetZ)
        End If
        If oProyecto.cajon_CnomGPS > 0 Then                                  ' GPSC
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_CnomGPS, oProyecto.cajon_CoffsetX, oProyecto.cajon_CoffsetY, oProyecto.cajon_CoffsetZ)
        End If
        If oProyecto.cajon_DnomGPS > 0 Then
            oCajon.ConfigurarOffsetGPS(oProyecto.cajon_DnomGPS, oProyecto.cajon_DoffsetX, oProyecto.cajon_DoffsetY, oProyecto.cajon_DoffsetZ)
        End If
        oCajon.ConfigurarCentroFase(oProyecto.cajon_distCentroFaseGPS) ' se pone la distancia del centro geométrico al centro de fase

        oCajon.CalcularMatInicio()
        oCajon.CalculaBloque3D_Inicio()         ' se calcula la base del bloque
        oCajon.CalculaPuntosControl3D_Inicio()  ' se calcula la base de los puntos de control

        ' Collection indices start at 1, hence the loop from 1 to Count. Each control point gets a
        ' matching screen entry in the same order.
        oMoviles.ListaPuntosControl = New Collection
        ' se almacenan los puntos de control visibles
        For I = 1 To oCajon.ListaPuntosControl.Count
            oPuntoControl = New cCoordPantalla(oCajon.ListaPuntosControl(I).nombre, oCajon.ListaPuntosControl(I).activado, oCajon.ListaPuntosControl(I).Color, oCajon.ListaPuntosControl(I).Radio, oCajon.ListaPuntosControl(I).grosor, oCajon.ListaPuntosControl(I).tipo)
            oMoviles.ListaPuntosControl.Add(oPuntoControl, CStr(Nothing), Nothing, Nothing)
        Next I

        ToolText1.Visible = False
        ToolInfo1.Visible = False
        ToolInfo1.Text = ""
        ToolText2.Visible = False
        ToolInfo2.Visible = False
        ToolInfo2.Text = ""
        ToolText3.Visible = False
        ToolInfo3.Visible = False
        ToolInfo3.Text = ""
        ToolText4.Visible = False
        ToolInfo4.Visible = False
        ToolInfo4.Text = ""
        dinamicDist.Text = ""
        dinamicDist.Visible = False


        ' These options are stored as text, and any value other than "true" leaves the box
        ' unchecked.
        If oProyecto.grid_mostrar = "true" Then
            tlp5checkGrid.Checked = True
        Else
            tlp5checkGrid.Checked = False
        End If


        If oProyecto.GPS_mostrar = "true" Then
            tlp5checkGPS.Checked = True
        Else
            tlp5checkGPS.Checked = False
        End If

        If oProyecto.fondo1_mostrar = "true" Then
            tlp5checkFondo1.Checked = True
        Else
            tlp5checkFondo1.Checked = False
        End If


        If oProyecto.fondo2_mostrar = "true" Then
            tlp5checkFondo2.Checked = True
        Else
            tlp5checkFondo2.Checked = False
        End If


        If oProyecto.cajon_mostrar = "true" Then
            tlp5checkCajon.Checked = True
        Else
            tlp5checkCajon.Checked = False
        End If

        If oProyecto.eje_mostrar = "true" Then
            tlp5checkEje.Checked = True
        Else
            tlp5checkEje.Checked = False
        End If

        If oProyecto.cajon_verBloqueDatos = 1 Then
            tlp5checkVerBloqueDatos.Checked = True
        Else
            tlp5checkVerBloqueDatos.Checked = False
        End If


        If oProyecto.cajonteorico_mostrar = "true" Then
            tlp5checkCajonTeorico.Checked = True
        Else
            tlp5checkCajonTeorico.Checked = False
        End If

        If oProyecto.cajonfondeado_mostrar = "true" Then
            tlp5checkCajonFondeado.Checked = True
        Else
            tlp5checkCajonFondeado.Checked = False
        End If

        If oProyecto.cajon_verVertices = 1 Then
            tlp5checkVerVertices.Checked = True
        Else
            tlp5checkVerVertices.Checked = False
        End If

        ToolStripLabel_GPS1.Visible = False
        ToolStripLabel_GPS2.Visible = False
        ToolStripLabel_GPS3.Visible = False

        gridV1.Visible = False
        gridV2.Visible = False
        gridV3.Visible = False
        gridV4.Visible = False

        ' se cargan los valores de cada uno de los parámetros de la fase en cada punto de control
        oProyecto.CargarConfiguracion()

        ' halla los PK, X, Y y los vértices para el cajón teórico
        oCajon.calcular_PK_XYvertices_Teoricos()
        ' halla los valores Xmax, Xmin, Ymax, Ymin para el GPS y el Fondo
        hallar_valoresMaxMin_GPSFondosEje_activados()


        halla_nombre(oProyecto.nomDXF_1, tira)
        ToolTip1.SetToolTip(tlp5checkFondo1, tira)

        halla_nombre(oProyecto.nomDXF_2, tira2)
        ToolTip1.SetToolTip(tlp5checkFondo2, tira2)

        halla_nombre(oProyecto.nomEje, tira3)
        ToolTip1.SetToolTip(tlp5checkEje, tira3)



        DibujaFondoActivado = True

        formulariocargado = True

        centradoGPSactivo = True
        Dim mImg As Image   'cargar imagen para el boton de centrado GPS
        mImg = My.Resources.ResourceManager.GetObject("centrargps-2")
        ToolcentradoGPS.Image = mImg

        If oProyecto.orientacion_opcion = 0 Then
            ' Option 0 is a fixed orientation. The angle is stored negated and in radians, so 90
            ' degrees becomes about -1.5708 rad. Other options start the rotation box at 0 with
            ' the increment button disabled.
            angulogiroRad = -oProyecto.orientacion_valorfijo * PI / 180 ' se almacena el valor para cargarlo al principio y otras opciones
            Angrota.Text = CStr(oProyecto.orientacion_valorfijo)
            ToolIncrementGiro.Enabled = True
        Else
            Angrota.Text = "0"
            ToolIncrementGiro.Enabled = False
        End If

        ' The background is drawn only after the extents and the rotation angle have been set,
        ' because the drawing depends on both.
        dibuja_fondo(oMoviles, oEquipo, oEquipo2, oEquipo3, True, "tot")


        ' al principio que esté el PKinf visible
        If oProyecto.cajon_verPKinfsup = 0 Then
            PKinf.Checked = True
            PKsup.Checked = False
        Else
            PKinf.Checked = False
            PKsup.Checked = True
        End If

        ' al principio que estén las distancias inferiores obre el bloque
        If oProyecto.cajon_verDinfsup = 0 Then
            Distinf.Checked = True
            Distsup.Checked = False
        Else
            Distinf.Checked = False
            Distsup.Checked = True

        End If
        ' se actualizan los textos de los grid
        rut_actualiza_textosGridV1234()


        ' Setting ColumnCount to 0 removes every existing column, so each table is built up from
        ' empty.
        gridGPS.ColumnCount = 0


        inicializaTabla_gridGPS()


        gridInf.ColumnCount = 0


        inicializaTabla_gridVertices_inf()


        gridSup.ColumnCount = 0


        inicializaTabla_gridVertices_sup()

        gridPC.ColumnCount = 0


        inicializaTabla_gridPC()

        inicializaTabla_gridVertices_ext()
        inicializaTabla_gridGPS_ext()
        inicializaTabla_gridPC_ext()
        ' Showing the form once raises its Load event, so it is initialised before it is first
        ' needed. It is then hidden straight away.
        formVista.Show()
        formVista.Hide()

        ' Only 1, 2 or 3 decimals set a format. Any other value leaves ssDecimal unchanged.
        If oProyecto.Decimales = 1 Then   ' para poder mostrar los decimales que se han solicitado
            ssDecimal = "0.0"
        End If
        If oProyecto.Decimales = 2 Then   ' para poder mostrar los decimales que se han solicitado
            ssDecimal = "0.00"
        End If
        If oProyecto.Decimales = 3 Then   ' para poder mostrar los decimales que se han solicitado
            ssDecimal = "0.000"
        End If


        ' "NoBo" means a key is present but its licence is not valid. The licence window is opened
        ' and the key is checked again. If it is still not "Bo", the user is warned and the
        ' program runs as demo. "NoClau" means there is no key, which gives demo mode without a
        ' message.
        comprovar_clau(Bo_ok)
        If Bo_ok = "NoBo" Then ' si existe la clave se mira si es válido su licencia
            ToolStripInformaciónLicencias.PerformClick()
            comprovar_clau(Bo_ok)

            If Bo_ok = "NoBo" Or Bo_ok = "NoClau" Then

                mensaje(frase27, "A", frase0, ss)
                Me.Text = "Norleto Neptune Case v" & oProyecto.PGMversion & " [DEMO]"
                Exit Sub

            End If

        ElseIf Bo_ok = "NoClau" Then
            Me.Text = "Norleto Neptune Case v" & oProyecto.PGMversion & " [DEMO]"
        End If

    End Sub

    ''' <summary>
    ''' All three receivers share this handler, so a log entry does not record which receiver sent
    ''' the sentence.
    ''' </summary>
    Private Sub Datos_NMEA_Recibidos(ByVal sCadena As String) Handles oEquipo.Datos_NMEA_Recibidos, oEquipo2.Datos_NMEA_Recibidos, oEquipo3.Datos_NMEA_Recibidos

        Dim t As String
        Dim oLog_elem As cLogElement

        ' "HH" is a 24-hour clock, so 14:05:00 is logged as "14:05:00" and 02:05:00 as
        ' "02:05:00", giving a type field such as "14:05:00,RAWDATA,".
        t = System.DateTime.Now.ToString("HH:mm:ss")
        oLog_elem = New cLogElement
        oLog_elem.Tipus = t & ",RAWDATA,"
        oLog_elem.Cadena = sCadena
        oLog.AddLogElement(oLog_elem)
    End Sub

End Class
