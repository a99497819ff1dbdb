' Lets the user pick, clear or generate the background DXF files, the axis file, the caisson file
' and a GPS log to replay. It then loads whatever changed and redraws the main view. Load copies
' the current view window and the last-used file names into the form. The pick and delete buttons
' only change the project names and the shared loaded flags (fondo1cargado, fondo2cargado,
' ejecargado, cajonfondeadocargado). Button_Aceptar then does the real loading for each file whose
' flag is False, saves the configuration and refreshes Form1's check boxes. Closing without
' Aceptar leaves the file names changed but nothing loaded.
Option Explicit On
Imports System.IO
Imports System.Drawing.Drawing2D

Public Class Form_configArchivos

    ' Ctrl+K+C 'comentar
    ' Ctrl+K+U 'quitar comentario

    'ojo: es imposible poner ficheros de MDT rutina cargaEjemdt

    Dim frase0 As String
    Dim frase1 As String
    Dim frase2 As String
    Dim frase3 As String
    Dim frase4 As String
    Dim frase5 As String
    Dim frase6 As String
    Dim frase7 As String
    Dim frase8 As String
    Dim frase9 As String
    Dim frase10 As String
    Dim frase11 As String
    Dim frase12 As String
    Dim frase13 As String
    Dim frase14 As String
    Dim frase15 As String
    Dim frase16 As String

    ''' <summary>
    ''' Saving the view window here lets Button_Aceptar restore the same pan and zoom after
    ''' redrawing, instead of resetting to a full zoom.
    ''' </summary>
    Private Sub Form_configArchivos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        xminant = xmin
        yminant = ymin
        escalaant = escala
        increxant = increx
        increyant = increy

        ' traducir
        rut_cargarIdioma()


        ' A file that is already loaded is shown on white. Otherwise the last-used name is copied
        ' back into the current name and shown on pink, so the user sees it is named but not yet
        ' loaded; an empty name keeps the default color.
        If fondo1cargado = True Then
            txtFondo1.Text = oProyecto.nomDXF_1
            txtFondo1.BackColor = Color.White
        Else
            oProyecto.nomDXF_1 = oProyecto.ultimoFich_fondosDXF1
            txtFondo1.Text = oProyecto.nomDXF_1
            If Not Trim(oProyecto.nomDXF_1) = "" Then
                txtFondo1.BackColor = Color.LightPink
            End If
        End If

        If fondo2cargado = True Then
            txtFondo2.Text = oProyecto.nomDXF_2
            txtFondo2.BackColor = Color.White
        Else
            oProyecto.nomDXF_2 = oProyecto.ultimoFich_fondosDXF2
            txtFondo2.Text = oProyecto.nomDXF_2
            If Not Trim(oProyecto.nomDXF_2) = "" Then
                txtFondo2.BackColor = Color.LightPink
            End If
        End If

        If ejecargado = True Then
            txtFicheroEje.Text = oProyecto.nomEje
            txtFicheroEje.BackColor = Color.White
        Else
            oProyecto.nomEje = oProyecto.ultimoFich_eje
            txtFicheroEje.Text = oProyecto.nomEje
            If Not Trim(oProyecto.nomEje) = "" Then
                txtFicheroEje.BackColor = Color.LightPink
            End If
        End If

        If cajonfondeadocargado = True Then
            txtFicheroCajonFondeado.Text = oProyecto.nomCajonFondeado
            txtFicheroCajonFondeado.BackColor = Color.White
        Else
            oProyecto.nomCajonFondeado = oProyecto.ultimoFich_cajonfondeado
            txtFicheroCajonFondeado.Text = oProyecto.nomCajonFondeado
            If Not Trim(oProyecto.nomCajonFondeado) = "" Then
                txtFicheroCajonFondeado.BackColor = Color.LightPink
            End If
        End If

        ' The log name and replay flag come straight from the project. The log is only read when
        ' Aceptar is pressed with the box checked.
        txtFicheroLog.Text = oProyecto.Simulacion_Fichero
        CheckReproducirLog.Checked = oProyecto.Simulacion_Activada


        CheckReproducirLog.Select()

    End Sub

    Private Sub Button_Aceptar_Click(sender As Object, e As EventArgs) Handles Button_Aceptar.Click
        ' Working buffer handed to the DXF loader along with num; neither is read again in this
        ' method.
        Dim coment(2000) As String

        ' New instances, not otherwise used here, passed only because dibuja_fondo takes them as
        ' parameters.
        Dim oMovil1 As New cMoviles
        Dim CAMION1 As New cEquipo
        Dim CAMION2 As New cEquipo
        Dim GPS1 As New cEquipo
        Dim num As Integer
        Dim ret As Integer


        'activar la muestra de checks
        If fondo1cargado = False Then
            Form1.tlp5checkFondo1.Enabled = False
        Else
            Form1.tlp5checkFondo1.Enabled = True
        End If
        If fondo2cargado = False Then
            Form1.tlp5checkFondo2.Enabled = False
        Else
            Form1.tlp5checkFondo2.Enabled = True
        End If
        If ejecargado = False Then
            Form1.tlp5checkEje.Enabled = False
        Else
            Form1.tlp5checkEje.Enabled = True
        End If
        If cajonfondeadocargado = False Then
            Form1.tlp5checkCajonFondeado.Enabled = False
        Else
            Form1.tlp5checkCajonFondeado.Enabled = True
        End If

        'Leer fondo eje cajonfondeado log si son diferentes
        If fondo1cargado = False And oProyecto.nomDXF_1 <> "" Then
            If System.IO.File.Exists(oProyecto.nomDXF_1) Then
                alist1.Clear()
                Labproceso.Text = frase1
                ' DoEvents lets the progress label paint before the loader blocks the UI thread.
                Application.DoEvents()
                cargar_fondoDXF_matcapas(oProyecto.nomDXF_1, alist1, num, coment)
                rut_obtener_colorVB(alist1)
                ' The bounds kept here feed hallar_valoresMaxMin_GPSFondosEje_activados further
                ' down, which works out the overall drawing extent.
                hallar_minmaxDXF(alist1, xminDXF1, yminDXF1, xmaxDXF1, ymaxDXF1)
                txtFondo1.BackColor = Color.White

                fondo1cargado = True

                Labproceso.Text = ""
                Application.DoEvents()
                ' Recording the name as last-used is what Form_configArchivos_Load restores the
                ' next time it opens.
                oProyecto.ultimoFich_fondosDXF1 = oProyecto.nomDXF_1
                Form1.tlp5checkFondo1.Enabled = True
            End If
        End If

        If fondo2cargado = False And oProyecto.nomDXF_2 <> "" Then
            If System.IO.File.Exists(oProyecto.nomDXF_2) Then
                alist2.Clear()
                Labproceso.Text = frase2
                Application.DoEvents()
                cargar_fondoDXF_matcapas(oProyecto.nomDXF_2, alist2, num, coment)
                rut_obtener_colorVB(alist2)
                hallar_minmaxDXF(alist2, xminDXF2, yminDXF2, xmaxDXF2, ymaxDXF2)
                txtFondo2.BackColor = Color.White

                fondo2cargado = True

                Labproceso.Text = ""
                Application.DoEvents()
                oProyecto.ultimoFich_fondosDXF2 = oProyecto.nomDXF_2

                Form1.tlp5checkFondo2.Enabled = True
            End If
        End If
        If ejecargado = False And oProyecto.nomEje <> "" Then
            If System.IO.File.Exists(oProyecto.nomEje) Then
                alisteje.Clear()
                Labproceso.Text = frase3
                Application.DoEvents()
                ' The axis is parsed according to eje_formato, which eligeEje_Click or
                ' generarFichEje_Click set from the chosen format, not from the file extension.
                cargar_eje(oProyecto.nomEje, oProyecto.eje_formato, alisteje)
                hallar_minmaxEje(alisteje, xminEje, yminEje, xmaxEje, ymaxEje)
                Me.txtFicheroEje.BackColor = Color.White

                ejecargado = True

                Labproceso.Text = ""
                Application.DoEvents()
                oProyecto.ultimoFich_eje = oProyecto.nomEje

                Form1.tlp5checkEje.Enabled = True
            End If
        End If
        If cajonfondeadocargado = False And oProyecto.nomCajonFondeado <> "" Then
            If System.IO.File.Exists(oProyecto.nomCajonFondeado) Then
                ' Reallocates the vertex matrix as 9 by 3 zeros before loading, so nothing from a
                ' previous caisson survives.
                ReDim oCajon.mat_Vfonde(8, 2)
                Labproceso.Text = frase16
                Application.DoEvents()
                oCajon.cargar_cajonfondeado(oProyecto.nomCajonFondeado, oCajon.mat_Vfonde)
                txtFicheroCajonFondeado.BackColor = Color.White

                cajonfondeadocargado = True

                Labproceso.Text = ""
                Application.DoEvents()
                oProyecto.ultimoFich_cajonfondeado = oProyecto.nomCajonFondeado

                Form1.tlp5checkCajonFondeado.Enabled = True
            End If
        End If

        ' The text box wins over oProyecto.nomfichLOG. An empty box keeps the previously stored
        ' replay file.
        If txtFicheroLog.Text <> "" Then
            oProyecto.Simulacion_Fichero = txtFicheroLog.Text
        End If
        If CheckReproducirLog.Checked = True Then
            ' A missing log aborts before GuardarConfiguracion and before the form closes. Any
            ' DXF, axis or caisson files loaded above stay loaded, and the user can correct the
            ' log and press Aceptar again.
            If System.IO.File.Exists(oProyecto.Simulacion_Fichero) = False Then
                mensaje(frase12 + "  " + oProyecto.Simulacion_Fichero + "  " + frase13, "A", "Atención", ret)
                Exit Sub
            End If
            oProyecto.Simulacion_Activada = True

            ' Each accepted replay builds a fresh cSimula, so the log is re-imported even if it
            ' has not changed.
            oSimula = New cSimula  'estaba en rutina form_load
            oSimula.Importar(oProyecto.Simulacion_Fichero)
        Else
            oProyecto.Simulacion_Activada = False
        End If

        ' Saved before the redraw, so the chosen names and replay flag persist even if drawing
        ' later fails.
        oProyecto.GuardarConfiguracion(oProyecto.archivoini)

        'activar grid
        If (oProyecto.grid_mostrar = "true") Then
            Form1.tlp5checkGrid.Checked = True
        Else
            Form1.tlp5checkGrid.Checked = False
        End If

        'activar eje
        If (oProyecto.eje_mostrar = "true") Then
            Form1.tlp5checkEje.Checked = True
        Else
            Form1.tlp5checkEje.Checked = False
        End If

        'activar fondo1
        If (oProyecto.fondo1_mostrar = "true") Then
            Form1.tlp5checkFondo1.Checked = True
        Else
            Form1.tlp5checkFondo1.Checked = False
        End If
        'activar fondo2
        If (oProyecto.fondo2_mostrar = "true") Then
            Form1.tlp5checkFondo2.Checked = True
        Else
            Form1.tlp5checkFondo2.Checked = False
        End If

        hallar_valoresMaxMin_GPSFondosEje_activados()

        ' The caisson's theoretical vertices are recomputed after the extents, presumably against
        ' the axis that may just have been loaded.
        oCajon.calcular_PK_XYvertices_Teoricos()

        calIntervalPKeje = False


        ' A scale of 0 means no view window has been set yet. A full zoom is drawn, and the
        ' resulting window is stored as the new saved state. Any other scale restores the window
        ' captured in Load, undoing any change the calls above made to xmin, ymin, escala, increx
        ' and increy.
        If escala = 0 Then
            zoom = 0
            dibuja_fondo(oMovil1, GPS1, CAMION1, CAMION2, True, "tot") 'hacer zoom total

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
            dibuja_fondo(oMovil1, GPS1, CAMION1, CAMION2, True, "tot")
        End If
        Me.Hide()
        Me.Close()
    End Sub


    Private Sub eligeFondo1_Click(sender As Object, e As EventArgs) Handles eligeFondo1.Click
        ' Reset clears any previous filter index and file name before the folder and filter are
        ' set again.
        dialogoDXF_1.Reset()
        dialogoDXF_1.InitialDirectory = oProyecto.ruta_fondosDXF
        dialogoDXF_1.Filter = frase4 + " (.dxf)|*.dxf"
        If dialogoDXF_1.ShowDialog = Windows.Forms.DialogResult.OK Then
            oProyecto.nomDXF_1 = dialogoDXF_1.FileName
            ' halla_path is given the chosen file and the project's DXF folder, which the next
            ' dialog uses as its InitialDirectory.
            halla_path(dialogoDXF_1.FileName, oProyecto.ruta_fondosDXF)
            txtFondo1.Text = oProyecto.nomDXF_1

            ' Only the flag is cleared here; the old DXF data in alist1 stays until Aceptar
            ' reloads it.
            fondo1cargado = False
            txtFondo1.BackColor = Color.White
        End If
    End Sub
    Private Sub eliminaFichFondo1_Click(sender As Object, e As EventArgs) Handles eliminaFichFondo1.Click
        ' Clearing ultimoFich_fondosDXF1 as well stops Load from offering this file again the next
        ' time the form opens.
        If MsgBox(frase5, MsgBoxStyle.YesNo, frase0) = MsgBoxResult.Yes Then
            oProyecto.nomDXF_1 = ""
            oProyecto.ultimoFich_fondosDXF1 = ""
            alist1.Clear()
            fondo1cargado = False
            txtFondo1.BackColor = Color.White
            txtFondo1.Text = ""
        End If
    End Sub
    Private Sub eligeFondo2_Click(sender As Object, e As EventArgs) Handles eligeFondo2.Click
        dialogoDXF_2.Reset()
        dialogoDXF_2.InitialDirectory = oProyecto.ruta_fondosDXF
        dialogoDXF_2.Filter = frase4 + " (.dxf)|*.dxf"
        If dialogoDXF_2.ShowDialog = Windows.Forms.DialogResult.OK Then
            oProyecto.nomDXF_2 = dialogoDXF_2.FileName
            halla_path(dialogoDXF_2.FileName, oProyecto.ruta_fondosDXF)
            txtFondo2.Text = oProyecto.nomDXF_2

            fondo2cargado = False
            txtFondo2.BackColor = Color.White
        End If
    End Sub
    Private Sub eliminaFichFondo2_Click(sender As Object, e As EventArgs) Handles eliminaFichFondo2.Click
        ' Same as the first background: both the current and the last-used name are cleared, so
        ' nothing is restored on the next load.
        If MsgBox(frase6, MsgBoxStyle.YesNo, frase0) = MsgBoxResult.Yes Then
            oProyecto.nomDXF_2 = ""
            oProyecto.ultimoFich_fondosDXF2 = ""

            alist2.Clear()
            fondo2cargado = False
            txtFondo2.BackColor = Color.White
            txtFondo2.Text = ""
        End If
    End Sub

    Private Sub eligeEje_Click(sender As Object, e As EventArgs) Handles eligeEje.Click
        dialogoEje.Reset()
        dialogoEje.InitialDirectory = oProyecto.ruta_ejes
        ' The order of this filter list fixes the FilterIndex values tested below. It has two
        ' *.xml entries (LandXML at 2, InRoads at 8) and two *.txt entries (Cartomap at 6, MXROAD
        ' at 9), so the format is decided by the list entry chosen, not by the extension.
        dialogoEje.Filter = "Trimble Roads(.rxl)|*.rxl|LandXML(.xml)|*.xml|MDT(.eje)|*.eje|Clip(.plt)|*.plt|Data Convert(.mpl)|*.mpl|Cartomap(.txt)|*.txt|ISPOL(.ali)|*.ali|INROADS(.xml)|*.xml|MXROAD(.txt)|*.txt|HTRAZADO(.sal)|*.sal|PROTOPO(.asc)|*.asc|SIERRASOFT(.gdx)|*.gdx"
        If dialogoEje.ShowDialog = Windows.Forms.DialogResult.OK Then
            oProyecto.nomEje = dialogoEje.FileName
            ' FilterIndex is 1-based. For example, choosing the seventh entry, "ISPOL(.ali)",
            ' gives 7 and the format "ISPOL".
            Dim indiceFiltro As Integer = dialogoEje.FilterIndex
            If indiceFiltro = 1 Then
                oProyecto.eje_formato = "TRIMBLE ROADS (RXL)"
            End If

            If indiceFiltro = 2 Then
                oProyecto.eje_formato = "LANDXML"
            End If

            If indiceFiltro = 3 Then
                oProyecto.eje_formato = "MDT"
            End If

            If indiceFiltro = 4 Then
                oProyecto.eje_formato = "CLIP"
            End If

            If indiceFiltro = 5 Then
                oProyecto.eje_formato = "Data Convert"
            End If

            If indiceFiltro = 6 Then
                oProyecto.eje_formato = "CARTOMAP"

            End If

            If indiceFiltro = 7 Then
                oProyecto.eje_formato = "ISPOL"
            End If

            If indiceFiltro = 8 Then
                oProyecto.eje_formato = "INROADS"
            End If

            If indiceFiltro = 9 Then
                oProyecto.eje_formato = "MXROAD"
            End If


            If indiceFiltro = 10 Then
                oProyecto.eje_formato = "HTRAZADO"
            End If


            If indiceFiltro = 11 Then
                oProyecto.eje_formato = "PROTOPO"
            End If


            If indiceFiltro = 12 Then
                oProyecto.eje_formato = "SIERRASOFT"
            End If


            halla_path(dialogoEje.FileName, oProyecto.ruta_ejes)
            txtFicheroEje.Text = oProyecto.nomEje

            ' Forces Aceptar to re-read the axis with the new name and format.
            ejecargado = False
            txtFicheroEje.BackColor = Color.White
        End If
    End Sub
    Private Sub eliminaFichEje_Click(sender As Object, e As EventArgs) Handles eliminaFichEje.Click
        ' Both names are cleared so Load will not bring the axis back. The parsed points in
        ' alisteje are dropped at once.
        If MsgBox(frase10, MsgBoxStyle.YesNo, frase0) = MsgBoxResult.Yes Then
            oProyecto.nomEje = ""
            oProyecto.ultimoFich_eje = ""
            alisteje.Clear()
            ejecargado = False
            txtFicheroEje.BackColor = Color.White
            txtFicheroEje.Text = ""
        End If
    End Sub
    Private Sub generarFichEje_Click(sender As Object, e As EventArgs) Handles generarFichEje.Click

        'leer a travez de texto
        Dim frm As New Form_entraEje

        ' nomEixcreat is shared with Form_entraEje, and it is emptied first so that an empty value
        ' after the dialog means no axis was created.
        nomEixcreat = ""
        frm.ShowDialog()
        frm.Dispose()
        If nomEixcreat <> "" Then
            ' The old axis is fully cleared first, then the new file is adopted as both current
            ' and last-used name with the Data Convert format. It is left unloaded so Aceptar
            ' parses it.
            oProyecto.nomEje = ""
            oProyecto.ultimoFich_eje = ""
            alisteje.Clear()
            ejecargado = False
            txtFicheroEje.BackColor = Color.White
            txtFicheroEje.Text = ""

            txtFicheroEje.Text = Trim(nomEixcreat)
            oProyecto.nomEje = Trim(nomEixcreat)
            oProyecto.ultimoFich_eje = Trim(nomEixcreat)
            oProyecto.eje_formato = "Data Convert"


        End If
    End Sub

    Private Sub eligeCajonFondeado_Click(sender As Object, e As EventArgs) Handles eligeCajonFondeado.Click
        dialogoCajonFondeado.Reset()
        dialogoCajonFondeado.InitialDirectory = oProyecto.ruta_cajonfondeado
        dialogoCajonFondeado.Filter = frase14 + " (.txt)|*.txt"

        ' Like the other pickers, this only sets the name and clears the loaded flag; Aceptar does
        ' the reading.
        If dialogoCajonFondeado.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oProyecto.nomCajonFondeado = dialogoCajonFondeado.FileName
            halla_path(dialogoCajonFondeado.FileName, oProyecto.ruta_cajonfondeado)
            txtFicheroCajonFondeado.Text = oProyecto.nomCajonFondeado

            cajonfondeadocargado = False
            txtFicheroCajonFondeado.BackColor = Color.White
        End If
    End Sub

    Private Sub eliminaFichCajonFondeado_Click(sender As Object, e As EventArgs) Handles eliminaFichCajonFondeado.Click
        If MsgBox(frase15, MsgBoxStyle.YesNo, frase0) = MsgBoxResult.Yes Then
            oProyecto.nomCajonFondeado = ""
            oProyecto.ultimoFich_cajonfondeado = ""
            ' The vertex matrix is reset to 9 by 3 zeros, the same shape Aceptar allocates before
            ' loading.
            ReDim oCajon.mat_Vfonde(8, 2)
            cajonfondeadocargado = False
            txtFicheroCajonFondeado.BackColor = Color.White
            txtFicheroCajonFondeado.Text = ""
        End If
    End Sub

    Private Sub eligeFicheroLog_Click(sender As Object, e As EventArgs) Handles eligeFicheroLog.Click
        dialogoReproductor.Reset()
        dialogoReproductor.InitialDirectory = oProyecto.ruta_ficherosLOG
        dialogoReproductor.Filter = frase11 + "(.log)|*.log|" + frase8 + "(*.*)|*.*"
        If dialogoReproductor.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The picked name only goes into nomfichLOG and the text box. Simulacion_Fichero is
            ' set from the box when Aceptar is pressed.
            oProyecto.nomfichLOG = dialogoReproductor.FileName
            halla_path(dialogoReproductor.FileName, oProyecto.ruta_ficherosLOG)
            txtFicheroLog.Text = oProyecto.nomfichLOG
        End If
    End Sub

    ''' <summary>
    ''' Each caption and message is looked up under the "cfgArchivos" section. lab3 and lab4 share
    ''' the "nombre" key, so they always show the same text.
    ''' </summary>
    Private Sub rut_cargarIdioma()

        Me.Text = leeretiqueta("cfgArchivos", "me")

        grup1.Text = leeretiqueta("cfgArchivos", "grup1")
        lab1.Text = leeretiqueta("cfgArchivos", "lab1")
        lab2.Text = leeretiqueta("cfgArchivos", "lab2")

        grup2.Text = leeretiqueta("cfgArchivos", "grup2")
        lab3.Text = leeretiqueta("cfgArchivos", "nombre")

        grup3.Text = leeretiqueta("cfgArchivos", "grup3")
        CheckReproducirLog.Text = leeretiqueta("cfgArchivos", "CheckReproducirLog")
        lab4.Text = leeretiqueta("cfgArchivos", "nombre")

        frase0 = leeretiqueta("cfgArchivos", "frase0")
        frase1 = leeretiqueta("cfgArchivos", "frase1")
        frase2 = leeretiqueta("cfgArchivos", "frase2")
        frase3 = leeretiqueta("cfgArchivos", "frase3")
        frase4 = leeretiqueta("cfgArchivos", "frase4")
        frase5 = leeretiqueta("cfgArchivos", "frase5")
        frase6 = leeretiqueta("cfgArchivos", "frase6")
        frase7 = leeretiqueta("cfgArchivos", "frase7")
        frase8 = leeretiqueta("cfgArchivos", "frase8")
        frase10 = leeretiqueta("cfgArchivos", "frase10")
        frase11 = leeretiqueta("cfgArchivos", "frase11")
        frase12 = leeretiqueta("cfgArchivos", "frase12")
        frase13 = leeretiqueta("cfgArchivos", "frase13")
        frase14 = leeretiqueta("cfgArchivos", "frase14")
        frase15 = leeretiqueta("cfgArchivos", "frase15")
        frase16 = leeretiqueta("cfgArchivos", "frase16")

        Button_Aceptar.Text = leeretiqueta("cfgArchivos", "Aceptar")

    End Sub
End Class
