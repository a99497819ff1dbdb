' Prepares the calibration editing form when it opens and lets Cancel close it without saving.
' Loading first calls rut_cargarIdioma and resets datosInicialesGuardados. It then reads the
' culture's decimal separator and fills the ellipsoid, projection, transformation-method and UTM
' zone lists. Save starts disabled and all three projection groups start hidden. The AplicaOrigen
' flag then chooses between a view-only form and an editable one, and rut_VisualizarDatos runs
' only after that choice has set which boxes are read-only.
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

    Private Sub FormEditCalGeo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rut_cargarIdioma()
        datosInicialesGuardados = False
        ' CChar keeps only the first character of the culture's separator, so a Spanish locale
        ' stores "," in sep and an English one ".".
        sep = CChar(Application.CurrentCulture.NumberFormat.NumberDecimalSeparator)
        rut_llenarlista_elipsoides()
        ' The combo is blanked after rut_llenarlista_elipsoides has filled it, so in "creandopais"
        ' mode no ellipsoid appears preselected even though the list is available.
        If TipoUso = "creandopais" Then
            comboElipL.Text = ""
        End If
        ComboProyec.BackColor = Color.White
        ComboProyec.Items.Clear()
        ' Items are added in a fixed order, so index 0 is Transversal Mercator, 1 is Lambert (1SP)
        ' and 2 is Lambert (2SP).
        ComboProyec.Items.Add("Transversal Mercator")
        ComboProyec.Items.Add("Lambert (1SP)")
        ComboProyec.Items.Add("Lambert (2SP)")
        comboMetodo.BackColor = Color.White
        comboMetodo.Items.Clear()
        ' frase9 and frase10 are read here, after rut_cargarIdioma has already run at the top of
        ' the handler.
        comboMetodo.Items.Add(frase9)
        comboMetodo.Items.Add("Molodensky")
        comboMetodo.Items.Add(frase10)
        ' Only the editable branch below turns Save back on, so a view-only form can never save.
        Button_Guardar.Enabled = False
        grupoTransVersa.Enabled = False
        grupoTransVersa.Visible = False
        grupoLambert1.Enabled = False
        grupoLambert1.Visible = False
        grupoLambert2.Enabled = False
        grupoLambert2.Visible = False
        'definir uso UTM
        Huso1.Items.Clear()
        For i As Integer = 1 To 60
            ' Str puts a leading space before positive numbers (Str(5) gives " 5"), so Trim is
            ' needed for the items to be "1" to "60".
            Dim s As String = Trim(Str(i))
            Huso1.Items.Add(s)
        Next
        Huso1.Text = "1"
        checkUTM.Checked = False
        ' The box is ticked only when column 37 of row posi is exactly "si"; any other value,
        ' including "SI", leaves it unticked.
        If mattabla(posi, 37) = "si" Then checkUTM.Checked = True

        If AplicaOrigen = False Then
            ComboProyec.BackColor = Color.White
            ComboProyec.Items.Clear()
            ComboProyec.Items.Add("Transversal Mercator")
            ComboProyec.Items.Add("Lambert (1SP)")
            ComboProyec.Items.Add("Lambert (2SP)")
            comboMetodo.BackColor = Color.White
            comboMetodo.Items.Clear()
            comboMetodo.Items.Add(frase9)
            comboMetodo.Items.Add("Molodensky")
            comboMetodo.Items.Add(frase10)

            ' DropDown style lets the user type an ellipsoid name that is not in the list.
            comboElipL.DropDownStyle = ComboBoxStyle.DropDown
            rut_llenarlista_elipsoides()

        End If

        If AplicaOrigen = True Then
            textAglobal.ReadOnly = True
            textBglobal.ReadOnly = True
            textachataglobal.ReadOnly = True
            textAlocal.ReadOnly = True
            textBlocal.ReadOnly = True
            textachatalocal.ReadOnly = True
            checkUTM.Enabled = False
            Huso1.Enabled = False
            textZona.ReadOnly = True
            textLadCentral.ReadOnly = True
            textLonCentral.ReadOnly = True
            textFalsoN.ReadOnly = True
            textFalsoE.ReadOnly = True
            textFacEscala.ReadOnly = True
            'grupo Lambert 1 paralelo
            textZona1sp.ReadOnly = True
            textLadCentral1sp.ReadOnly = True
            textLonCentral1sp.ReadOnly = True
            textFalsoN1sp.ReadOnly = True
            textFalsoE1sp.ReadOnly = True
            textFacEscala1sp.ReadOnly = True

            'grupo Lambert 2 paralels
            textZona2sp.ReadOnly = True
            textLadCentral2sp.ReadOnly = True
            textLonCentral2sp.ReadOnly = True
            textFalsoN2sp.ReadOnly = True
            textFalsoE2sp.ReadOnly = True
            textParalelo12sp.ReadOnly = True
            textParalelo22sp.ReadOnly = True
            textDatum.ReadOnly = True

            textXde.ReadOnly = True
            textYde.ReadOnly = True
            textZde.ReadOnly = True
            textRotXde.ReadOnly = True
            textRotYde.ReadOnly = True
            textRotZde.ReadOnly = True
            textSde.ReadOnly = True

            textXa.ReadOnly = True
            textYa.ReadOnly = True
            textZa.ReadOnly = True
            textRotXa.ReadOnly = True
            textRotYa.ReadOnly = True
            textRotZa.ReadOnly = True
            textSa.ReadOnly = True
            rut_VisualizarDatos()
            EditElipsoide.Enabled = False
        Else
            ' The global and local axis and flattening boxes stay read-only in both branches, so
            ' they can't be typed into directly.
            textAglobal.ReadOnly = True
            textBglobal.ReadOnly = True
            textachataglobal.ReadOnly = True
            textAlocal.ReadOnly = True
            textBlocal.ReadOnly = True
            textachatalocal.ReadOnly = True

            checkUTM.Enabled = True
            Huso1.Enabled = True
            ' Hemi1 is enabled only in this branch; the view-only branch leaves it in whatever
            ' state it already had.
            Hemi1.Enabled = True
            textZona.ReadOnly = False
            textLadCentral.ReadOnly = False
            textLonCentral.ReadOnly = False
            textFalsoN.ReadOnly = False
            textFalsoE.ReadOnly = False
            textFacEscala.ReadOnly = False

            'grupo Lambert 1 paralelo
            textZona1sp.ReadOnly = False
            textLadCentral1sp.ReadOnly = False
            textLonCentral1sp.ReadOnly = False
            textFalsoN1sp.ReadOnly = False
            textFalsoE1sp.ReadOnly = False
            textFacEscala1sp.ReadOnly = False

            'grupo Lambert 2 paralelos
            textZona2sp.ReadOnly = False
            textLadCentral2sp.ReadOnly = False
            textLonCentral2sp.ReadOnly = False
            textFalsoN2sp.ReadOnly = False
            textFalsoE2sp.ReadOnly = False
            textParalelo12sp.ReadOnly = False
            textParalelo22sp.ReadOnly = False
            textDatum.ReadOnly = False

            textXde.ReadOnly = False
            textYde.ReadOnly = False
            textZde.ReadOnly = False
            textRotXde.ReadOnly = False
            textRotYde.ReadOnly = False
            textRotZde.ReadOnly = False
            textSde.ReadOnly = False

            textXa.ReadOnly = False
            textYa.ReadOnly = False
            textZa.ReadOnly = False
            textRotXa.ReadOnly = False
            textRotYa.ReadOnly = False
            textRotZa.ReadOnly = False
            textSa.ReadOnly = False

            rut_VisualizarDatos()
            EditElipsoide.Enabled = True
            ' This is the only place Save is enabled, so a form can be saved only when
            ' AplicaOrigen is False.
            Button_Guardar.Enabled = True

        End If
    End Sub


    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        ' Closes the form without running any save step.
        Me.Close()
    End Sub
End Class
