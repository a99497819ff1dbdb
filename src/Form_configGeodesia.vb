''' <summary>
''' Configuración de la geodesia: país/región, proyección, zona/datum, geoide y constante.
''' Las rutinas de Modul_geodesia llenan los combos a través de la instancia por defecto.
''' </summary>
Public Class Form_configGeodesia
    Inherits System.Windows.Forms.Form

    Friend WithEvents labPais As New Label
    Friend WithEvents labProyec As New Label
    Friend WithEvents labDatum As New Label
    Friend WithEvents labGeoide As New Label
    Friend WithEvents ComboPais As New ComboBox
    Friend WithEvents ComboProyec As New ComboBox
    Friend WithEvents ComboDatum As New ComboBox
    Friend WithEvents ComboGeoide As New ComboBox
    Friend WithEvents EditProyec As New Button
    Friend WithEvents Button_NuevoPais As New Button
    Friend WithEvents checkConstante As New CheckBox
    Friend WithEvents txtConstante As New TextBox
    Friend WithEvents Button_Aceptar As New Button
    Friend WithEvents Button_Cancelar As New Button

    ''' <summary>
    ''' True while Load fills and positions the three linked combos. The SelectedIndexChanged
    ''' handlers return at once while it is set, so restoring a saved index does not reload the next
    ''' list and lose its own saved position.
    ''' </summary>
    Dim cargando As Boolean

    Sub New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(470, 250)
        labPais.SetBounds(12, 15, 130, 20)
        ComboPais.SetBounds(150, 12, 270, 21)
        Button_NuevoPais.SetBounds(426, 10, 32, 25)
        Button_NuevoPais.Text = "+"
        labProyec.SetBounds(12, 48, 130, 20)
        ComboProyec.SetBounds(150, 45, 270, 21)
        EditProyec.SetBounds(426, 43, 32, 25)
        EditProyec.BackgroundImageLayout = ImageLayout.Zoom
        labDatum.SetBounds(12, 81, 130, 20)
        ComboDatum.SetBounds(150, 78, 270, 21)
        labGeoide.SetBounds(12, 114, 130, 20)
        ComboGeoide.SetBounds(150, 111, 120, 21)
        checkConstante.SetBounds(12, 145, 250, 22)
        txtConstante.SetBounds(270, 145, 80, 20)
        Button_Aceptar.SetBounds(278, 210, 85, 26)
        Button_Cancelar.SetBounds(373, 210, 85, 26)
        ' DropDownList allows only listed items, so each selection is fully described by its
        ' index, which is what Aceptar stores.
        For Each combo As ComboBox In New ComboBox() {ComboPais, ComboProyec, ComboDatum, ComboGeoide}
            combo.DropDownStyle = ComboBoxStyle.DropDownList
        Next
        Me.Controls.AddRange(New Control() {labPais, ComboPais, Button_NuevoPais, labProyec, ComboProyec, EditProyec, labDatum, ComboDatum,
                                            labGeoide, ComboGeoide, checkConstante, txtConstante, Button_Aceptar, Button_Cancelar})
    End Sub

    Private Sub Form_configGeodesia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Captions are loaded first, before any combo is filled.
        Call rut_cargarIdioma()

        ' la seleccion guardada: posiciones en las listas de pais, proyeccion y datum
        cargando = True
        actualizar_Pais(ComboPais)
        buscar_Pais_Proyeccion_mayoritaria(ComboPais)
        ' A saved index is applied only when it is below the item count. For example, geo_Pais 4
        ' with three countries listed skips the assignment and leaves the combo as the earlier
        ' calls left it.
        If oProyecto.geo_Pais < ComboPais.Items.Count Then ComboPais.SelectedIndex = oProyecto.geo_Pais
        ' Each list is built from the text chosen in the one before it, so the order country,
        ' projection, datum must hold.
        actualizar_Proyeccion(ComboPais.Text, ComboPais, ComboProyec)
        If oProyecto.geo_Proyeccion < ComboProyec.Items.Count Then ComboProyec.SelectedIndex = oProyecto.geo_Proyeccion
        actualizar_Datum(ComboPais.Text, ComboProyec.Text, ComboPais, ComboDatum)
        If oProyecto.geo_Datum < ComboDatum.Items.Count Then ComboDatum.SelectedIndex = oProyecto.geo_Datum
        cargando = False

        ' The geoid list is filled after cargando is cleared. No handler depends on it.
        actualizar_Geoide(ComboGeoide)
        checkConstante.Checked = (oProyecto.geo_checkConstante <> 0)
        ' The constant is shown with three decimals and run through rutpunto, the same step
        ' Aceptar takes before reading it back with Val.
        txtConstante.Text = Format(oProyecto.geo_Constante, "0.000")
        rutpunto(txtConstante.Text)
        txtConstante.Enabled = checkConstante.Checked
    End Sub

    ''' <summary>
    ''' A user change of country rebuilds the projection list, updates the most-used projection for
    ''' that country, then rebuilds the datum list from the new projection text.
    ''' </summary>
    Private Sub ComboPais_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboPais.SelectedIndexChanged
        If cargando Then Exit Sub
        actualizar_Proyeccion(ComboPais.Text, ComboPais, ComboProyec)
        actualizar_Proyeccion_masusada(ComboPais.Text)
        actualizar_Datum(ComboPais.Text, ComboProyec.Text, ComboPais, ComboDatum)
    End Sub

    ''' <summary>
    ''' Changing the projection only rebuilds the datum list; the country stays as it is.
    ''' </summary>
    Private Sub ComboProyec_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboProyec.SelectedIndexChanged
        If cargando Then Exit Sub
        actualizar_Datum(ComboPais.Text, ComboProyec.Text, ComboPais, ComboDatum)
    End Sub

    Private Sub EditProyec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditProyec.Click
        Editor_de_Proyeccion()
    End Sub

    Private Sub Button_NuevoPais_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_NuevoPais.Click
        Creacion_de_Pais()
    End Sub

    Private Sub checkConstante_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkConstante.CheckedChanged
        txtConstante.Enabled = checkConstante.Checked
    End Sub

    ''' <summary>
    ''' Indices and texts are copied into oProyecto first. GuardarConfiguracion then writes them to
    ''' archivoini, and CargarGeodesia reloads the geodesy from the new values, so this order
    ''' matters.
    ''' </summary>
    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click
        oProyecto.geo_Pais = ComboPais.SelectedIndex
        oProyecto.geo_Proyeccion = ComboProyec.SelectedIndex
        oProyecto.geo_Datum = ComboDatum.SelectedIndex
        oProyecto.geo_Geoide = ComboGeoide.SelectedIndex
        ' IIf returns Object; the checkbox is stored as 1 or 0, which Load turns back into Checked
        ' with <> 0.
        oProyecto.geo_checkConstante = IIf(checkConstante.Checked, 1, 0)
        rutpunto(txtConstante.Text)
        ' Val reads only a point as the decimal separator and stops at a comma, e.g. Val("12,345")
        ' gives 12, which is why the text goes through rutpunto just before.
        oProyecto.geo_Constante = Val(txtConstante.Text)
        oProyecto.geo_txtPais = ComboPais.Text
        oProyecto.geo_txtProyeccion = ComboProyec.Text
        oProyecto.geo_txtDatum = ComboDatum.Text

        oProyecto.GuardarConfiguracion(oProyecto.archivoini)
        oProyecto.CargarGeodesia()

        Me.Hide()
        Me.Close()
    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        Me.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' All captions come from section cfgGeodesia. Button_NuevoPais keeps its fixed "+" and
    ''' EditProyec gets no text.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("cfgGeodesia", "me")
        labPais.Text = leeretiqueta("cfgGeodesia", "labPais")
        labProyec.Text = leeretiqueta("cfgGeodesia", "labProyec")
        labDatum.Text = leeretiqueta("cfgGeodesia", "labDatum")
        labGeoide.Text = leeretiqueta("cfgGeodesia", "labGeoide")
        checkConstante.Text = leeretiqueta("cfgGeodesia", "checkConstante")
        Button_Aceptar.Text = leeretiqueta("cfgGeodesia", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("cfgGeodesia", "Cancelar")
    End Sub

End Class
