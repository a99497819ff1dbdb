''' <summary>
''' Edits the reference settings held on the shared oProyecto object: seabed elevation and its
''' tolerance, reference vertex, target PK and its tolerance, and PK direction. On load, the labels
''' are localized and the stored values are shown with three decimals. Aceptar parses the fields
''' back, saves the configuration to oProyecto.archivoini and recalculates oCajon's theoretical
''' vertices. Cancelar discards the edits.
''' </summary>
Public Class Form_configReferencias

    Private Sub Form_configReferencias_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        Call rut_cargarIdioma()

        txtCotaFondo.Text = Format(oProyecto.referen_CotaFondo, "0.000")
        txtToleranciaFondo.Text = Format(oProyecto.referen_ToleranciaFondo, "0.000")

        comboVreferencia.Items.Clear()
        comboVreferencia.Items.Add("V1")
        comboVreferencia.Items.Add("V2")
        ' The selected index is stored as is, so 0 means V1 and 1 means V2, and the items must
        ' stay in this order.
        comboVreferencia.SelectedIndex = oProyecto.referen_VerticeReferencia

        txtPKdestino.Text = Format(oProyecto.referen_PKdestino, "0.000")
        txtToleranciaPk.Text = Format(oProyecto.referen_ToleranciaPK, "0.000")


        ' Any nonzero stored direction shows as checked, while saving writes back only 0 or 1.
        If oProyecto.referen_SentidoPK = 0 Then
            checkSentido.Checked = False
        Else
            checkSentido.Checked = True
        End If

    End Sub

    Private Sub Button_Aceptar_Click(sender As System.Object, e As System.EventArgs) Handles Button_Aceptar.Click

        ' Val reads only a period as the decimal separator and stops at the first other character,
        ' so "12,5" gives 12 and empty text gives 0.
        Call rutpunto(txtCotaFondo.Text)
        Call rutpunto(txtToleranciaFondo.Text)
        Call rutpunto(txtPKdestino.Text)
        Call rutpunto(txtToleranciaPk.Text)

        oProyecto.referen_CotaFondo = Val(txtCotaFondo.Text)
        oProyecto.referen_ToleranciaFondo = Val(txtToleranciaFondo.Text)
        oProyecto.referen_VerticeReferencia = comboVreferencia.SelectedIndex
        oProyecto.referen_PKdestino = Val(txtPKdestino.Text)
        oProyecto.referen_ToleranciaPK = Val(txtToleranciaPk.Text)

        If checkSentido.Checked = False Then
            oProyecto.referen_SentidoPK = 0
        Else
            oProyecto.referen_SentidoPK = 1
        End If


        'Ha modificado la cota de referencia sobre la que se pintan las medidas fijas
        'de los bloques de piedra
        oProyecto.GuardarConfiguracion(oProyecto.archivoini)
        oCajon.calcular_PK_XYvertices_Teoricos()

        Me.Hide()
        Me.Close()

    End Sub


    ''' <summary>
    ''' oProyecto is left unchanged, so any edits in the controls are lost.
    ''' </summary>
    Private Sub Button_Cancelar_Click(sender As System.Object, e As System.EventArgs) Handles Button_Cancelar.Click
        Me.Hide()
        Me.Close()

    End Sub


    ''' <summary>
    ''' Each caption comes from leeretiqueta, looked up by the section "cfgReferencias" and a
    ''' control key.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("cfgReferencias", "me")

        grupFondoMarino.Text = leeretiqueta("cfgReferencias", "grupFondoMarino")
        labCotaFondo.Text = leeretiqueta("cfgReferencias", "labCotaFondo")
        labToleranciaFondo.Text = leeretiqueta("cfgReferencias", "labToleranciaFondo")

        grupToleranciaPkReferencia.Text = leeretiqueta("cfgReferencias", "grupToleranciaPkReferencia")
        labVerticeReferencia.Text = leeretiqueta("cfgReferencias", "labVerticeReferencia")
        labPkDestino.Text = leeretiqueta("cfgReferencias", "labPkDestino")
        labToleranciaPkReferencia.Text = leeretiqueta("cfgReferencias", "labToleranciaPkReferencia")
        checkSentido.Text = leeretiqueta("cfgReferencias", "checkSentido")

        Button_Aceptar.Text = leeretiqueta("cfgReferencias", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("cfgReferencias", "Cancelar")


    End Sub


End Class
