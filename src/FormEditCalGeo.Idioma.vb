' Fills the form's visible texts in the current language by calling leeretiqueta once per item,
' always with the section "edit_CalGeo" and a per-item key. The form caption, tab pages, group
' boxes, labels and the two buttons get their text directly. A set of message strings is read into
' the frase0 to frase16 fields instead. rut_cargarIdioma has no logic beyond these assignments, so
' the texts shown are whatever leeretiqueta returns at the moment it runs.
Partial Public Class FormEditCalGeo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each assignment stands alone, so lines can be added or reordered freely. Every control named
    ''' here must exist on the form, or the build fails. Keys are plain strings, so the compiler
    ''' does not check them against the control names or against the label source.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        'Cargar textos del formulario
        Me.Text = leeretiqueta("edit_CalGeo", "me")   'cabecera del formulario
        pestaña1.Text = leeretiqueta("edit_CalGeo", "pestaña1")
        ' Keys are passed to leeretiqueta exactly as written, including the leading space that
        ' some of them carry. Editing a key, even by whitespace alone, changes what is requested.
        pestaña2.Text = leeretiqueta("edit_CalGeo", " pestaña2")
        pestaña3.Text = leeretiqueta("edit_CalGeo", " pestaña3")
        GroupBox1.Text = leeretiqueta("edit_CalGeo", " GroupBox1")
        GroupBox5.Text = leeretiqueta("edit_CalGeo", " GroupBox5")
        Label40.Text = leeretiqueta("edit_CalGeo", "Label40")
        Label41.Text = leeretiqueta("edit_CalGeo", "Label41")
        Label59.Text = leeretiqueta("edit_CalGeo", " Label59")
        Label60.Text = leeretiqueta("edit_CalGeo", "Label60")
        Label38.Text = leeretiqueta("edit_CalGeo", "Label38")

        Label1.Text = leeretiqueta("edit_CalGeo", " Label1")
        Label5.Text = leeretiqueta("edit_CalGeo", "Label5")
        Label3.Text = leeretiqueta("edit_CalGeo", " Label3")
        Label8.Text = leeretiqueta("edit_CalGeo", " Label8")
        Label7.Text = leeretiqueta("edit_CalGeo", "Label7")
        Label9.Text = leeretiqueta("edit_CalGeo", "Label9")
        Label11.Text = leeretiqueta("edit_CalGeo", "Label11")
        Label10.Text = leeretiqueta("edit_CalGeo", "Label10")
        Label12.Text = leeretiqueta("edit_CalGeo", "Label12")
        labelHuso1.Text = leeretiqueta("edit_CalGeo", "labelHuso1")
        LabelHemi1.Text = leeretiqueta("edit_CalGeo", "LabelHemi1")
        Label24.Text = leeretiqueta("edit_CalGeo", "Label24")
        Label20.Text = leeretiqueta("edit_CalGeo", "Label20")
        Label22.Text = leeretiqueta("edit_CalGeo", "Label22")

        Label17.Text = leeretiqueta("edit_CalGeo", "Label17")
        Label18.Text = leeretiqueta("edit_CalGeo", "Label18")
        Label16.Text = leeretiqueta("edit_CalGeo", "Label16")
        Label14.Text = leeretiqueta("edit_CalGeo", "Label14")
        Label15.Text = leeretiqueta("edit_CalGeo", "Label15")
        Label13.Text = leeretiqueta("edit_CalGeo", "Label13")

        Label36.Text = leeretiqueta("edit_CalGeo", "Label36")
        Label32.Text = leeretiqueta("edit_CalGeo", "Label32")
        Label34.Text = leeretiqueta("edit_CalGeo", "Label34")

        Label29.Text = leeretiqueta("edit_CalGeo", "Label29")
        Label30.Text = leeretiqueta("edit_CalGeo", "Label30")

        Label26.Text = leeretiqueta("edit_CalGeo", "Label26")
        Label27.Text = leeretiqueta("edit_CalGeo", "Label27")
        Label25.Text = leeretiqueta("edit_CalGeo", " Label25")
        Label28.Text = leeretiqueta("edit_CalGeo", "Label28")
        Label37.Text = leeretiqueta("edit_CalGeo", " Label37")
        Label43.Text = leeretiqueta("edit_CalGeo", "Label43")
        Label42.Text = leeretiqueta("edit_CalGeo", "Label42")

        grupoDE.Text = leeretiqueta("edit_CalGeo", "grupoDE")
        grupoA.Text = leeretiqueta("edit_CalGeo", "grupoA")


        ' The button keys drop the control prefix, unlike most other keys here, which repeat the
        ' control name.
        Button_Guardar.Text = leeretiqueta("edit_CalGeo", "Guardar")
        Button_Cancelar.Text = leeretiqueta("edit_CalGeo", "Cancelar")

        'texto del formulario 
        frase0 = leeretiqueta("edit_CalGeo", "frase0")
        ' These texts go into fields rather than onto controls. Their values are fixed when this
        ' routine runs, and later language changes reach them only if it runs again.
        frase1 = leeretiqueta("edit_CalGeo", "frase1")
        frase2 = leeretiqueta("edit_CalGeo", "frase2")
        frase3 = leeretiqueta("edit_CalGeo", "frase3")
        frase4 = leeretiqueta("edit_CalGeo", "frase4")
        frase5 = leeretiqueta("edit_CalGeo", "frase5")
        frase6 = leeretiqueta("edit_CalGeo", "frase6")
        frase7 = leeretiqueta("edit_CalGeo", "frase7")
        frase8 = leeretiqueta("edit_CalGeo", "frase8")
        frase9 = leeretiqueta("edit_CalGeo", "frase9")
        frase10 = leeretiqueta("edit_CalGeo", "frase10")
        frase11 = leeretiqueta("edit_CalGeo", "frase11")
        frase12 = leeretiqueta("edit_CalGeo", "frase12")
        frase13 = leeretiqueta("edit_CalGeo", "frase13")
        frase14 = leeretiqueta("edit_CalGeo", "frase14")
        frase15 = leeretiqueta("edit_CalGeo", "frase15")
        frase16 = leeretiqueta("edit_CalGeo", "frase16")

    End Sub


End Class
