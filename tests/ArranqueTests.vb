''' <summary>
''' Checks the shared main window right after a start with no licence key: a title ending in [DEMO],
''' labels taken from the language file, and a box of nine points. Other tests cover closing the
''' program, the about box and switching language, answering dialogs through AlAbrirse and invoking
''' private handlers through Llamar.
''' </summary>
Public Class ArranqueTests

    <Fact>
    Sub Arranque_muestra_la_ventana_en_demo_con_etiquetas_traducidas()
        Dim f As Form1 = Principal()
        Assert.EndsWith("[DEMO]", f.Text)
        Assert.Equal("Archivo", f.ToolStripDropArchivo.Text)
        Assert.Equal("Puntos de control", f.Toolpilotes.ToolTipText)
        ' The nine points are the eight box vertices plus the centre of the top face, as
        ' CajonTests lists them.
        Assert.True(oCajon.ListaPuntos.Count = 9)
    End Sub

    <Fact>
    Sub Salir_en_demo_no_escribe_CaseCFG()
        Dim f As Form1 = Principal()
        Dim ini As String = Path.Combine(Carpeta, "CaseCFG.ini")
        ' In DEMO the closing handler must leave CaseCFG.ini untouched even though Decimales was
        ' changed in memory, so both the write time and the text are checked.
        Dim antes As Date = File.GetLastWriteTime(ini)
        Dim e As New FormClosingEventArgs(CloseReason.UserClosing, False)
        oProyecto.Decimales = 1
        Llamar(f, "Form1_FormClosing", f, e)
        Assert.False(e.Cancel)
        Assert.Equal(antes, File.GetLastWriteTime(ini))
        Assert.DoesNotContain("Decimales", File.ReadAllText(ini))
        ' The window is shown again because this same instance serves every later test.
        f.Show()
        ReponerIni()
        ' conectado (reproduciendo), Salir pregunta antes; con No sigue abierto
        Dim log As String = Reproducir(1)
        Dim pregunta As String = Nothing
        Try
            f.Toolconectar.PerformClick()
            ' The confirmation is answered No, and its title is kept so it can be matched against
            ' label frase0 of Form1.
            AlAbrirse(Sub(d)
                          pregunta = d.Text
                          Pulsar(d, "No")
                      End Sub)
            Dim e2 As New FormClosingEventArgs(CloseReason.UserClosing, False)
            Llamar(f, "Form1_FormClosing", f, e2)
            Assert.Equal(leeretiqueta("Form1", "frase0"), pregunta)
            ' Answering No cancels the close and leaves Timer1 running.
            Assert.True(e2.Cancel)
            Assert.True(f.Timer1.Enabled)
        Finally
            TerminarReproduccion(f, log)
        End Try
    End Sub

    <Fact>
    Sub Acerca_de_muestra_nombre_y_version()
        Dim f As Form1 = Principal()
        Dim textos As String = ""
        AlAbrirse(Sub(d)
                      textos = d.Text & "|" & String.Join("|", Todos(d).Select(Function(c) c.Text))
                      d.Close()
                  End Sub)
        f.ToolStripAcercaDe.PerformClick()
        Assert.Contains("Acerca de", textos)
        Assert.Contains("Versión " & oProyecto.PGMversion, textos)
        Assert.Contains(My.Application.Info.Title, textos)
    End Sub

    <Fact>
    Sub Idioma_se_elige_en_el_menu_y_se_guarda()
        Dim f As Form1 = Principal()
        Dim otro As String = Path.Combine(Carpeta, "Idiomas", "XX.ini")
        ' XX.ini is ES.ini with two lines replaced, so the menu lists it as Prueba and the File
        ' menu then reads Fitxer.
        File.WriteAllText(otro, File.ReadAllText(Path.Combine(Carpeta, "Idiomas", "ES.ini")).Replace("lenguaje=Español", "lenguaje=Prueba").Replace("ts0Archivo=Archivo", "ts0Archivo=Fitxer"))
        Try
            f.ToolStripIdioma.DropDownItems.Clear()
            Llamar(f, "cargar_listaIdiomas")
            Dim item As ToolStripItem = f.ToolStripIdioma.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Prueba")
            Llamar(f, "ToolStripIdioma_DropDownItemClicked", f.ToolStripIdioma, New ToolStripItemClickedEventArgs(item))
            Assert.Equal("Fitxer", f.ToolStripDropArchivo.Text)
            Dim ini As New CIniArray
            Assert.Equal("XX.ini", ini.IniGet(oProyecto.archivoini, "Config", "Fichidioma", ""))
        Finally
            File.Delete(otro)
            ReponerIni()
            f.ToolStripIdioma.DropDownItems.Clear()
            Llamar(f, "cargar_listaIdiomas")
            ' Rebuilding the list without XX.ini and reloading the language restores the Spanish
            ' label checked after Finally.
            Llamar(f, "rut_cargarIdioma")
        End Try
        Assert.Equal("Archivo", f.ToolStripDropArchivo.Text)
    End Sub

End Class
