' Tests the profile-file rules of CIniArray and a save-and-reload round trip of cProyecto's
' configuration, including defaults when the file is missing. Two further tests read the source
' files under src with regular expressions. One checks that every leeretiqueta call with literal
' arguments finds a label. The other compares each label with the text the designer gives the same
' control. Temporary files get GUID names so runs do not share files.
Imports System.Text.RegularExpressions

Public Class IniTests

    <Fact>
    Sub CIniArray_reglas_de_los_ficheros_de_perfil()
        Dim ini As New CIniArray
        Dim f As String = Path.Combine(Path.GetTempPath(), "prueba_ini_" & Guid.NewGuid.ToString & ".ini")
        ' sin fichero: el defecto, y la escritura lo crea
        Assert.Equal("def", ini.IniGet(f, "A", "x", "def"))
        ' The leading space in " 500" is not kept, as the next assertion shows.
        ini.IniWrite(f, "A", "x", " 500")
        Assert.Equal("500", ini.IniGet(f, "A", "x", ""))
        ' mayúsculas y espacios en sección y clave
        Assert.Equal("500", ini.IniGet(f, " a ", "X ", ""))
        ' clave ausente, sección nueva al final, clave sustituida en su sitio
        Assert.Equal("", ini.IniGet(f, "A", "y", ""))
        ini.IniWrite(f, "B", "z", "1")
        ini.IniWrite(f, "A", "y", "2")
        ini.IniWrite(f, "a", " X", "3")
        ' Written as key=value with no spaces. "y" is added inside [A] before [B], and the write
        ' for "a"/" X" replaces x where it stands, so case and spaces in section and key names do
        ' not matter.
        Assert.Equal({"[A]", "x=3", "y=2", "[B]", "z=1"}, File.ReadAllLines(f))
        File.Delete(f)
    End Sub

    <Fact>
    Sub Configuracion_se_guarda_y_se_relee_con_claves_con_espacios()
        Principal()
        Dim f As String = Path.Combine(Path.GetTempPath(), "cfg_" & Guid.NewGuid.ToString & ".ini")
        ' p starts from the real configuration, so every field has a value. cajon_BoffsetY checks
        ' that a field the test leaves alone also survives the round trip.
        Dim p As New cProyecto
        p.LeerConfiguracion(oProyecto.archivoini)
        p.Decimales = 2
        p.ultimoFich_fondosDXF1 = "fondo.dxf"
        p.fondo_visibilidad1 = 40
        p.GuardarConfiguracion(f)
        Dim q As New cProyecto
        q.LeerConfiguracion(f)
        Assert.Equal(2, q.Decimales)
        Assert.Equal("fondo.dxf", q.ultimoFich_fondosDXF1)
        Assert.Equal(40, CInt(q.fondo_visibilidad1))
        Assert.Equal(p.cajon_BoffsetY, q.cajon_BoffsetY)
        File.Delete(f)
    End Sub

    <Fact>
    Sub Arranque_sin_CaseCFG_usa_los_valores_por_defecto()
        Principal()
        Dim p As New cProyecto
        p.LeerConfiguracion(Path.Combine(Carpeta, "no_existe.ini"))
        ' 500 is also the value TerminarReproduccion sets Timer_Tick back to.
        Assert.Equal(500, p.Timer_Tick)
        Assert.Equal(20, p.cajon_Largo)
        Assert.Equal("MDT", p.eje_formato)
    End Sub

    <Fact>
    Sub Todas_las_etiquetas_que_lee_el_codigo_estan_en_ES_ini()
        Principal()
        Dim fuentes As String = Path.GetFullPath(Path.Combine(Carpeta, "..", "..", "..", "..", "src"))
        Dim faltan As New List(Of String)
        For Each fichero As String In Directory.GetFiles(fuentes, "*.vb")
            ' Only calls whose two arguments are string literals are matched. A label counts as
            ' missing when leeretiqueta returns "".
            For Each m As Match In Regex.Matches(File.ReadAllText(fichero), "leeretiqueta\(""([^""]*)"",\s*""([^""]*)""\)")
                If leeretiqueta(m.Groups(1).Value, m.Groups(2).Value) = "" Then faltan.Add(m.Groups(1).Value & "/" & m.Groups(2).Value)
            Next
        Next
        Assert.Empty(faltan)
        Assert.Equal("Sin transformación", leeretiqueta("edit_CalGeo", "frase9"))
    End Sub

    <Fact>
    Sub Las_etiquetas_dicen_lo_que_el_diseñador_pone_en_su_control()
        Principal()
        Dim fuentes As String = Path.GetFullPath(Path.Combine(Carpeta, "..", "..", "..", "..", "src"))
        ' texto del diseñador de cada control, por formulario (el de Form1 está en Form1.InitializeComponentPart2.vb)
        Dim diseño As New Dictionary(Of String, String)
        For Each fichero As String In Directory.GetFiles(fuentes, "*.vb")
            ' The form name is the file name up to its first dot, so Form1.vb and
            ' Form1.InitializeComponentPart2.vb share the key "Form1".
            Dim forma As String = Path.GetFileName(fichero).Split("."c)(0)
            For Each m As Match In Regex.Matches(File.ReadAllText(fichero), "Me\.(\w+)\.(Text|ToolTipText) = ""([^""]*)""")
                diseño(forma & "/" & m.Groups(1).Value & "." & m.Groups(2).Value) = Trim(m.Groups(3).Value)
            Next
        Next
        Dim distintas As New List(Of String)
        For Each fichero As String In Directory.GetFiles(fuentes, "*.vb")
            Dim forma As String = Path.GetFileName(fichero).Split("."c)(0)
            For Each m As Match In Regex.Matches(File.ReadAllText(fichero), "(\w+)\.(Text|ToolTipText) = leeretiqueta\(""([^""]*)"",\s*""([^""]*)""\)")
                Dim texto As String = Nothing
                ' A label is compared only when the designer sets a literal text for the same
                ' form, control and property. Each mismatch is recorded as the label key and the
                ' designer text.
                If diseño.TryGetValue(forma & "/" & m.Groups(1).Value & "." & m.Groups(2).Value, texto) AndAlso leeretiqueta(m.Groups(3).Value, m.Groups(4).Value) <> texto Then
                    distintas.Add(m.Groups(4).Value & " <> " & texto)
                End If
            Next
        Next
        ' el botón de referencias lleva en el diseñador la descripción del de geodesia
        Assert.Equal({"ts2ConfigReferencias <> Geodesia"}, distintas)
    End Sub

End Class
