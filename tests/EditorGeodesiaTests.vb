''' <summary>
''' Exercises the chain of geodesy editors started from Form1. The settings dialog opens a name
''' prompt for a new country, then the projection-row editor, and, for an edited user row, a
''' zone-and-datum prompt; one lambda handles them all by branching on the dialog's type. User rows
''' and ellipsoids are written to Geodesica2.tab and Elipsoide2.tab in the Geoides folder, so each
''' test deletes those files in Finally and reloads the in-memory tables. In the global mattabla,
''' program rows run up to totmattablaori and user rows follow after it.
''' </summary>
Public Class EditorGeodesiaTests

    Private Sub Borrar(fichero As String)
        If File.Exists(Path.Combine(Carpeta, "Geoides", fichero)) Then File.Delete(Path.Combine(Carpeta, "Geoides", fichero))
    End Sub

    <Fact>
    Sub Nuevo_pais_con_fila_TM_se_guarda_y_se_usa()
        Dim f As Form1 = Principal()
        Dim vecesGeodesia As Integer = 0
        Abrir(f.ToolconfigGeodesia, Sub(d)
            If TypeOf d Is Form_configGeodesia Then
                Dim g As Form_configGeodesia = d
                vecesGeodesia += 1
                ' Only the first settings dialog acts. The counter stops any later instance from
                ' creating the country a second time.
                If vecesGeodesia = 1 Then
                    g.Button_NuevoPais.PerformClick()
                    ' Button_NuevoPais returns only after the name prompt and the row editor have
                    ' been answered, so the country already exists when it is chosen here. Elegir
                    ' also types the name in case the combo is editable.
                    Elegir(g.ComboPais, "Pruebalandia")
                    g.Button_Aceptar.PerformClick()
                End If
            ElseIf TypeOf d Is FormSelec_1 Then
                Todos(d).OfType(Of TextBox).First().Text = "Pruebalandia"
                CType(d, FormSelec_1).Button_Aceptar.PerformClick()
            ElseIf TypeOf d Is FormEditCalGeo Then
                RellenarTM(d)
            End If
        End Sub)
        Try
            Assert.Equal("Pruebalandia", oProyecto.geo_txtPais)
            Assert.Equal("Z30/WGS84", oProyecto.geo_txtDatum)
            Dim x, y, h, z, n As Double
            ' Converting a geographic position with the new country selected must give an easting
            ' from the zone just entered.
            calcular_Proyectadas("00341.2500", "4025.5000", 0, 0, x, y, h, z, n)
            Assert.Equal(441680.42, x, 2)
        Finally
            Borrar("Geodesica2.tab")
            cargar_tabla()
            ReponerIni()
            oProyecto.CargarGeodesia()
        End Try
    End Sub

    ' fila Transversal Mercator del huso 30 en WGS84, y Guardar
    Private Sub RellenarTM(d As Form)
        Dim ed As FormEditCalGeo = d
        Elegir(ed.ComboProyec, "Transversal Mercator")
        Elegir(ed.comboElipL, "WGS84")
        ed.textZona.Text = "Z30"
        ed.textLonCentral.Text = "3"
        Elegir(ed.comboLongitud, "W")
        ed.textLadCentral.Text = "0"
        Elegir(ed.comboHemisferio, "N")
        Elegir(ed.comboLocalizacion, "N")
        ed.textFalsoE.Text = "500000"
        ed.textFalsoN.Text = "0"
        ed.textFacEscala.Text = "0.9996"
        Elegir(ed.comboLonPos, "E")
        Elegir(ed.comboLadPos, "N")
        ed.comboMetodo.SelectedIndex = 0
        ed.textDatum.Text = "WGS84"
        ' The six datum-shift parameters are zero, so no shift is applied between the two WGS84
        ' definitions.
        For Each t As TextBox In {ed.textXde, ed.textYde, ed.textZde, ed.textXa, ed.textYa, ed.textZa}
            t.Text = "0"
        Next
        ed.Button_Guardar.PerformClick()
    End Sub

    <Fact>
    Sub Fila_de_usuario_editada_pide_el_nuevo_datum()
        Dim f As Form1 = Principal()
        Dim vez As Integer = 0, rotulo As String = "", datumEditable As Boolean = True
        Abrir(f.ToolconfigGeodesia, Sub(d)
            If TypeOf d Is Form_configGeodesia Then
                Dim g As Form_configGeodesia = d
                vez += 1
                If vez = 1 Then
                    g.Button_NuevoPais.PerformClick()
                    ' Here the country is selected through SelectedItem alone, before EditProyec
                    ' opens its row for editing.
                    g.ComboPais.SelectedItem = "Editolandia"
                    g.EditProyec.PerformClick()
                End If
                g.Button_Cancelar.PerformClick()
            ElseIf TypeOf d Is FormSelec_1 Then
                Todos(d).OfType(Of TextBox).First().Text = "Editolandia"
                CType(d, FormSelec_1).Button_Aceptar.PerformClick()
            ElseIf TypeOf d Is FormEditCalGeo AndAlso TipoUso = "creandopais" Then
                RellenarTM(d)
            ElseIf TypeOf d Is FormEditCalGeo Then
                Dim ed As FormEditCalGeo = d
                ' Changing the false easting from 500000 to 400000 changes the zone. Saving
                ' therefore asks only for a new zone name and keeps the datum read-only.
                ed.textFalsoE.Text = "400000"
                ed.Button_Guardar.PerformClick()
            ElseIf TypeOf d Is FormcambioZonaDatum Then
                Dim c As FormcambioZonaDatum = d
                rotulo = c.labRotulo.Text
                datumEditable = Not c.textDatum.ReadOnly
                c.textZona.Text = "Z30 bis"
                c.Button_Aceptar.PerformClick()
            End If
        End Sub)
        Try
            ' cambió un parámetro de la zona: se pide solo el nombre de la zona
            Assert.Equal(leeretiqueta("edit_CalGeo", "frase13"), rotulo)
            Assert.False(datumEditable)
            Dim filas As New List(Of String)
            ' Each user row is rendered as column 1, then column 5 and column 18 joined by a
            ' slash, then column 11. Both the original row and the renamed copy with the new
            ' easting must be present.
            For i As Integer = totmattablaori + 1 To totmattabla
                filas.Add(mattabla(i, 1) & "|" & mattabla(i, 5) & "/" & mattabla(i, 18) & "|" & mattabla(i, 11))
            Next
            Assert.Contains("Editolandia|Z30/WGS84|500000", filas)
            Assert.Contains("Editolandia|Z30 bis/WGS84|400000", filas)
        Finally
            Borrar("Geodesica2.tab")
            cargar_tabla()
        End Try
    End Sub

    <Fact>
    Sub Fila_del_programa_se_ve_sin_poder_guardar()
        Dim f As Form1 = Principal()
        Dim guardar As Boolean = True, zona As String = ""
        Abrir(f.ToolconfigGeodesia, Sub(d)
            If TypeOf d Is Form_configGeodesia Then
                ' The row opened here belongs to the program table, so its editor shows it but
                ' keeps Guardar disabled.
                CType(d, Form_configGeodesia).EditProyec.PerformClick()
                CType(d, Form_configGeodesia).Button_Cancelar.PerformClick()
            ElseIf TypeOf d Is FormEditCalGeo Then
                Dim ed As FormEditCalGeo = d
                guardar = ed.Button_Guardar.Enabled
                zona = ed.textZona.Text
                ed.Button_Cancelar.PerformClick()
            End If
        End Sub)
        Assert.False(guardar)
        Assert.Equal("30 North", zona)
    End Sub

    <Fact>
    Sub Elipsoide_de_usuario_se_añade_y_se_borra()
        Dim f As Form1 = Principal()
        Dim añadido As String = "", tras As Integer = -1
        Try
            Abrir(f.ToolconfigGeodesia, Sub(d)
                If TypeOf d Is Form_configGeodesia Then
                    CType(d, Form_configGeodesia).Button_NuevoPais.PerformClick()
                    CType(d, Form_configGeodesia).Button_Cancelar.PerformClick()
                ElseIf TypeOf d Is FormSelec_1 Then
                    Todos(d).OfType(Of TextBox).First().Text = "Elipsolandia"
                    CType(d, FormSelec_1).Button_Aceptar.PerformClick()
                ElseIf TypeOf d Is FormEditCalGeo Then
                    Dim ed As FormEditCalGeo = d
                    ed.menuElipAñadir.PerformClick()
                    ' This is captured before deletion: the new ellipsoid is selected, and its
                    ' semi-major axis is shown with six decimals.
                    añadido = ed.comboElipL.Text & "|" & ed.textAlocal.Text & "|" & ed.comboElipL.SelectedIndex
                    ed.menuElipEliminar.PerformClick()
                    tras = ed.comboElipL.Items.Count
                    ed.Button_Cancelar.PerformClick()
                ElseIf TypeOf d Is FormAñadir_Elipso Then
                    Dim el As FormAñadir_Elipso = d
                    el.textNomElip.Text = "Clarke 1880"
                    el.textachatalocal.Text = "293.465"
                    el.textAlocal.Text = "6378249.145"
                    el.Button_Guardar.PerformClick()
                End If
            End Sub)
        Finally
            Borrar("Elipsoide2.tab")
            Borrar("Geodesica2.tab")
            cargar_tabla_elipsoides()
        End Try
        ' tras el separador, en el índice 7
        Assert.Equal("Clarke 1880|6378249.145000|7", añadido)
        ' The new ellipsoid sat at index 7, so at least eight items were listed. Six remaining
        ' after its deletion means one more entry went with it.
        Assert.Equal(6, tras)
    End Sub

End Class
