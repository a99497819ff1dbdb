''' <summary>
''' Opens the licences dialog with no key present. One callback handles both the licences form and
''' the extension form opened from it.
''' </summary>
Public Class LicenciasTests

    <Fact>
    Sub Licencias_sin_llave_muestra_datos_vacios_y_la_ampliacion_no_genera_ID()
        Dim f As Form1 = Principal()
        Dim fila As String = "", ampliacion As Boolean
        UltimoMensaje = ""
        Abrir(f.ToolStripInformaciónLicencias, Sub(d)
            If TypeOf d Is Form_Licencias Then
                Dim l As Form_Licencias = d
                ' Rows 0 and 5 have empty values, so the joined text is just "|".
                fila = CStr(l.gridLicencias.Rows(0).Cells(1).Value) & "|" & CStr(l.gridLicencias.Rows(5).Cells(1).Value)
                l.Button_Ampliar.PerformClick()
                l.Button_Salir.PerformClick()
            ElseIf TypeOf d Is Form_ampliaciónLicencias Then
                ampliacion = True
                Dim a As Form_ampliaciónLicencias = d
                ' Without a key, generating an ID leaves the message frase6 in UltimoMensaje.
                a.Button_GenerarID.PerformClick()
                a.Close()
            End If
        End Sub)
        Assert.Equal("|", fila)
        Assert.True(ampliacion)
        Assert.Equal(leeretiqueta("Clau", "frase6"), UltimoMensaje)
        ' The window title is marked DEMO.
        Assert.EndsWith("[DEMO]", f.Text)
    End Sub

End Class
