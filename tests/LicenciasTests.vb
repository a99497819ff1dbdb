Public Class LicenciasTests

    Private Function TextoMensaje(d As Form) As String
        Dim c = d.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(c Is Nothing, "", CStr(c.GetValue(d)))
    End Function

    <Fact>
    Sub Licencias_sin_llave_muestra_datos_vacios_y_la_ampliacion_no_genera_ID()
        Dim f As Form1 = Principal()
        Dim fila As String = "", mensaje As String = "", ampliacion As Boolean
        Dim reloj As Timer = Vigilar(Sub(d)
                                         If TypeOf d Is Form_Licencias Then
                                             Dim l As Form_Licencias = d
                                             fila = CStr(l.gridLicencias.Rows(0).Cells(1).Value) & "|" & CStr(l.gridLicencias.Rows(5).Cells(1).Value)
                                             l.Button_Ampliar.PerformClick()
                                             l.Button_Salir.PerformClick()
                                         ElseIf TypeOf d Is Form_ampliaciónLicencias Then
                                             ampliacion = True
                                             Dim a As Form_ampliaciónLicencias = d
                                             a.Button_GenerarID.PerformClick()
                                             a.Close()
                                         Else
                                             mensaje = TextoMensaje(d)
                                             d.Close()
                                         End If
                                     End Sub)
        Try
            f.ToolStripInformaciónLicencias.PerformClick()
        Finally
            Parar(reloj)
        End Try
        Assert.Equal("|", fila)
        Assert.True(ampliacion)
        Assert.Equal(leeretiqueta("Clau", "frase6"), mensaje)
        Assert.EndsWith("[DEMO]", f.Text)
    End Sub

End Class
