' Tests the full data table window. After one replayed record its grids are filled, and
' Button_Exportar writes a text or xlsx file in the format picked in the save dialog. The private
' Exportar helper runs this whole sequence and returns the window still open, so each test reads
' the file and the grids, then closes the window and deletes the file in Finally. Text formats are
' checked against title phrases from leeretiqueta and coordinate strings, and the xlsx report is
' opened with ClosedXML and checked cell by cell.
Imports ClosedXML.Excel

Public Class TablasTests

    ' reproduce un registro con la tabla completa abierta y exporta en el formato dado
    Private Function Exportar(formato As Integer, fichero As String) As Form_verticesXYZ
        Dim f As Form1 = Principal()
        Dim log As String = Reproducir(1)
        ' The table window is opened before connecting so that the first tick refreshes its grids.
        f.ToolStripVisualizarTablaDeDatosCompleta.PerformClick()
        ' This is the default instance under My.Forms, which the test treats as the window the
        ' menu opened.
        Dim tablas As Form_verticesXYZ = Colocación_Bloques_1.My.MyProject.Forms.Form_verticesXYZ
        Try
            f.Toolconectar.PerformClick()
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            ' The watcher closes any message box and answers every other dialog with the target
            ' file and format number.
            Dim reloj As Timer = Vigilar(Sub(d)
                                             If d.GetType().Name = "MessageBoxForm" Then d.Close() Else ElegirFichero(d, fichero, formato)
                                         End Sub)
            Try
                tablas.Button_Exportar.PerformClick()
            Finally
                ' The watcher is stopped in Finally so it cannot act on dialogs raised by later
                ' tests.
                Parar(reloj)
            End Try
        Finally
            TerminarReproduccion(f, log)
        End Try
        Return tablas
    End Function

    <Fact>
    Sub Tabla_completa_se_refresca_y_exporta_texto_de_los_GPS()
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "gps" & Guid.NewGuid.ToString("N") & ".txt")
        Dim tablas As Form_verticesXYZ = Exportar(1, fichero)
        Try
            Dim eq1 As cEquipo = Campo(Principal(), "oEquipo")
            ' Val parses the grid text and the result is reformatted to three decimals, the form
            ' the text export is expected to contain.
            Dim este As String = Format(Val(CStr(tablas.gridGPS(1, 0).Value)), "0.000")
            Assert.Equal(Format(eq1.UTM_Este, ssDecimal), CStr(tablas.gridGPS(1, 0).Value))
            Dim lineas() As String = File.ReadAllLines(fichero)
            ' The fourth line of the file must be the frase4 title, and the fifth line must be the
            ' first receiver's row.
            Assert.Equal(leeretiqueta("verticesXYZ", "frase4"), lineas(3))
            Assert.StartsWith("GPS 1", lineas(4))
            Assert.Contains(este, lineas(4))
            ' The export button is expected to be disabled once the export has finished.
            Assert.False(tablas.Exportar_Enabled)
        Finally
            tablas.Close()
            File.Delete(fichero)
        End Try
    End Sub

    <Fact>
    Sub Formatos_de_texto_de_vertices_puntos_y_completo()
        ' Keys are format numbers and values are the title phrases each format must contain.
        ' Format 5 has none and is checked by its ZONE/DATUM line instead.
        Dim titulos As New Dictionary(Of Integer, String()) From {
            {2, {"frase5"}}, {3, {"frase18"}}, {4, {"frase4", "frase5", "frase18"}}, {5, {}}}
        For Each formato As Integer In titulos.Keys
            Dim fichero As String = Path.Combine(Path.GetTempPath(), "fmt" & formato & Guid.NewGuid.ToString("N") & ".txt")
            Dim tablas As Form_verticesXYZ = Exportar(formato, fichero)
            Try
                Dim lineas() As String = File.ReadAllLines(fichero)
                For Each titulo As String In titulos(formato)
                    Assert.Contains(leeretiqueta("verticesXYZ", titulo), lineas)
                Next
                If formato = 5 Then Assert.Contains(lineas, Function(l) l.StartsWith("**      ZONE/DATUM:") AndAlso l.EndsWith(" 30 North/WGS84"))
                ' Format 3 must leave out the frase5 title that formats 2 and 4 include.
                If formato = 3 Then Assert.DoesNotContain(leeretiqueta("verticesXYZ", "frase5"), lineas)
                ' Of the keys 2 to 5, this condition holds only for 2 and 4, which must contain
                ' the first vertex coordinate to three decimals.
                If formato < 5 And formato <> 3 Then Assert.Contains(lineas, Function(l) l.Contains(Format(Val(CStr(tablas.gridVertices(1, 0).Value)), "0.000")))
            Finally
                tablas.Close()
                File.Delete(fichero)
            End Try
        Next
    End Sub

    <Fact>
    Sub Informe_xlsx_lleva_los_valores_del_cajon()
        Dim fichero As String = Path.Combine(Path.GetTempPath(), "informe" & Guid.NewGuid.ToString("N") & ".xlsx")
        ' Format number 6 produces the xlsx report.
        Dim tablas As Form_verticesXYZ = Exportar(6, fichero)
        Try
            ' The Using block releases the workbook before File.Delete runs in Finally.
            Using libro As New XLWorkbook(fichero)
                Dim hoja As IXLWorksheet = libro.Worksheet(1)
                Assert.Equal("Region/Country:  UTM", hoja.Cell("A6").GetString())
                Assert.Equal(oProyecto.cajon_Largo, hoja.Cell("A12").GetDouble())
                Assert.Equal(oProyecto.cajon_BoffsetY, hoja.Cell("C17").GetDouble())
                Assert.Equal("GPS1", hoja.Cell("E16").GetString())
                ' los títulos de la plantilla, sobre o antes de cada valor
                Assert.Equal("Length (m)", hoja.Cell("A11").GetString())
                Assert.Equal("Seabed level (m):", hoja.Cell("B27").GetString())
                Assert.Equal("Pitch (g)", hoja.Cell("A32").GetString())
                ' The pitch is written in grads and must match to nine decimals.
                Assert.Equal(oMoviles.valorPitchGrados, hoja.Cell("A33").GetDouble(), 9)
                Assert.Equal("dif. height", hoja.Cell("E54").GetString())
            End Using
        Finally
            tablas.Close()
            File.Delete(fichero)
        End Try
    End Sub

End Class
