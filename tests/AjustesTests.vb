''' <summary>
''' Drives the settings dialogs of the shared main window as a user would, through Abrir, which
''' clicks a menu item and passes each dialog that opens to a lambda. Each test then checks the
''' CaseCFG.ini keys read back through CIniArray, the values held in oProyecto or oCajon, and what
''' the window shows. Where bad input is entered first, the test checks that the dialog stays open
''' and then accepts good input. Every test writes to the shared CaseCFG.ini, so each ends with
''' ReponerIni in Finally, which puts back the text read at startup and rereads it into oProyecto.
''' </summary>
Public Class AjustesTests

    Private ReadOnly ini As New CIniArray

    Private Function Valor(seccion As String, clave As String) As String
        ' The empty default makes a key the dialog never wrote compare as "", so a missing save
        ' fails the assertion instead of throwing.
        Return ini.IniGet(oProyecto.archivoini, seccion, clave, "")
    End Function

    <Fact>
    Sub Comunicaciones_rechaza_una_IP_mala_y_guarda_la_buena()
        Dim f As Form1 = Principal()
        ' These record what was seen right after the bad address, before the good one overwrites
        ' it, and are asserted once Abrir has returned.
        Dim rosa As Boolean, abiertoTrasError As Boolean
        Try
            Abrir(f.ToolconfigComunicaciones, Sub(d)
                Dim c As Form_configComunicaciones = d
                ' The last octet, 300, is above 255, so this is not a valid IPv4 address and the
                ' lost-focus check must paint the box LightPink.
                c.txtGPS2_IP.Text = "127.0.0.300"
                ' The LostFocus handler is private and setting Text moves no focus, so it is
                ' invoked by reflection through Llamar.
                Llamar(c, "txtGPS2_IP_LostFocus", c.txtGPS2_IP, EventArgs.Empty)
                rosa = (c.txtGPS2_IP.BackColor = Color.LightPink)
                c.Button_Aceptar.PerformClick()
                abiertoTrasError = c.Visible
                c.txtGPS2_IP.Text = "127.0.0.2"
                Llamar(c, "txtGPS2_IP_LostFocus", c.txtGPS2_IP, EventArgs.Empty)
                c.txtGPS2_Puerto.Text = "65100"
                Llamar(c, "txtGPS2_Puerto_LostFocus", c.txtGPS2_Puerto, EventArgs.Empty)
                c.Button_Aceptar.PerformClick()
                Assert.False(c.Visible)
            End Sub)
            Assert.True(rosa)
            Assert.True(abiertoTrasError)
            ' The accepted address and port land in [Config] as IP_GPS2 and Port_GPS2, and the
            ' port also reaches oProyecto without a reread.
            Assert.Equal("127.0.0.2", Valor("Config", "IP_GPS2"))
            Assert.Equal("65100", Valor("Config", "Port_GPS2"))
            Assert.Equal("65100", oProyecto.GPS2_PuertoTCP)
        Finally
            ReponerIni()
        End Try
    End Sub

    <Fact>
    Sub Visualizacion_aplica_y_guarda_decimales_y_colores()
        Dim f As Form1 = Principal()
        Try
            Abrir(f.ToolconfigGraficos, Sub(d)
                Dim g As Form_configGraficos = d
                g.comboDecimales.SelectedIndex = 1
                g.colfondo.BackColor = Color.Navy
                g.Button_Aceptar.PerformClick()
            End Sub)
            Assert.Equal("2", Valor("Config", "Decimales"))
            ' The colour is stored as an ARGB integer and is applied at once to the plan view
            ' ventaplan.
            Assert.Equal(Color.Navy.ToArgb, oProyecto.color_fondo)
            Assert.Equal(Color.Navy.ToArgb, f.ventaplan.BackColor.ToArgb)
            ' y no se guarda con Cancelar
            Abrir(f.ToolconfigGraficos, Sub(d)
                Dim g As Form_configGraficos = d
                ' Index 0 would change Decimales, so finding "2" still saved after Cancelar shows
                ' that Cancelar writes nothing.
                g.comboDecimales.SelectedIndex = 0
                g.Button_Cancelar.PerformClick()
            End Sub)
            Assert.Equal("2", Valor("Config", "Decimales"))
        Finally
            ReponerIni()
        End Try
    End Sub

    <Fact>
    Sub Cajon_rechaza_un_GPS_repetido_y_recalcula_con_las_medidas_nuevas()
        Dim f As Form1 = Principal()
        Dim abierto As Boolean
        Try
            Abrir(f.ToolconfigCajon, Sub(d)
                Dim c As Form_configCajon = d
                c.comboBgps.SelectedIndex = c.comboAgps.SelectedIndex
                c.Button_Aceptar.PerformClick()
                abierto = c.Visible
                c.comboBgps.SelectedIndex = 2
                c.txtLargoCajon.Text = "30"
                c.Button_Aceptar.PerformClick()
            End Sub)
            Assert.True(abierto)
            Assert.Equal("30", Valor("Cajon", "cajon_Largo"))
            ' Vertex 2 lies at local (0, 20) in the 20 x 10 x 10 box of CajonTests, so a Y_local
            ' of 30 shows that Aceptar recomputed the box with the new length.
            Assert.Equal(30, oCajon.ListaPuntos(2).Y_local)
        Finally
            ' el cajón vuelve a calcularse con los valores de CaseCFG.ini, como al aceptar
            ReponerIni()
            ' That second Aceptar rewrites CaseCFG.ini, so ReponerIni runs again to leave the text
            ' as it was read at startup.
            Abrir(f.ToolconfigCajon, Sub(d) CType(d, Form_configCajon).Button_Aceptar.PerformClick())
            ReponerIni()
        End Try
    End Sub

    <Fact>
    Sub Referencias_guarda_cota_y_PK()
        Dim f As Form1 = Principal()
        Try
            Abrir(f.ToolconfigReferencias, Sub(d)
                Dim r As Form_configReferencias = d
                r.txtCotaFondo.Text = "-12.5"
                r.txtPKdestino.Text = "40"
                r.Button_Aceptar.PerformClick()
            End Sub)
            Assert.Equal(-12.5, oProyecto.referen_CotaFondo)
            Assert.Equal("-12.5", Valor("Referencias", "referen_CotaFondo"))
            Assert.Equal("40", Valor("Referencias", "referen_PKdestino"))
        Finally
            ReponerIni()
        End Try
    End Sub

    <Fact>
    Sub Puntos_de_control_nuevo_y_guardado()
        Dim f As Form1 = Principal()
        Dim fichero As String = Path.Combine(Carpeta, "PuntosControl.ini")
        ' con la tabla de datos completa abierta mientras se añade
        f.ToolStripVisualizarTablaDeDatosCompleta.PerformClick()
        Dim tablas As Form_verticesXYZ = Colocación_Bloques_1.My.MyProject.Forms.Form_verticesXYZ
        ' en la reproducción; un tick entre Aceptar y Guardar no falla aunque la tabla no tenga aún
        ' la fila del punto nuevo
        Dim log As String = Reproducir(5)
        f.Toolconectar.PerformClick()
        Try
            Abrir(f.Toolpilotes, Sub(d)
                Dim p As Form_PuntosControl = d
                p.Button_Nuevo.PerformClick()
                p.txtNom.Text = "Proa"
                p.CheckSelecVer.Checked = True
                p.txtoffX.Text = "5"
                p.txtoffY.Text = "20"
                p.txtoffZ.Text = "0"
                p.Button_OK.PerformClick()
                ' Timer1_Tick is private, so one tick is forced by reflection instead of waiting
                ' for the timer.
                Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
                p.Button_Guardar.PerformClick()
            End Sub)
            Assert.Equal("1", ini.IniGet(fichero, "General", "total", ""))
            Assert.Equal("Proa", ini.IniGet(fichero, "PC_1", "nombre", ""))
            ' Offsets typed as plain integers are saved with three decimals: "20" becomes
            ' "20.000".
            Assert.Equal("20.000", ini.IniGet(fichero, "PC_1", "offsetY", ""))
            ' tras Guardar el punto se lista en gridPC y en la tabla completa
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            ' tablaPC is a private field of Form1 read through Campo. Column 0 holds the name, and
            ' column 1 must have been filled by the tick.
            Dim tabla As DataTable = Campo(f, "tablaPC")
            Assert.Equal("Proa", tabla.Rows(0)(0))
            Assert.NotEqual("", CStr(tabla.Rows(0)(1)))
            Assert.Equal("Proa", CStr(tablas.gridPC(0, 0).Value))
            Assert.NotEqual(" ", CStr(tablas.gridPC(1, 0).Value))
        Finally
            TerminarReproduccion(f, log)
            tablas.Close()
            File.Delete(fichero)
            ' Reconfiguring from the deleted file and emptying ListaPuntosControl removes the
            ' point from memory as well as from disk.
            oCajon.ConfigurarPuntosControl(fichero)
            oMoviles.ListaPuntosControl = New Collection
        End Try
    End Sub

    <Fact>
    Sub Configuracion_exportada_se_importa_y_la_ajena_se_rechaza()
        Dim f As Form1 = Principal()
        Dim cfg As String = Path.Combine(Path.GetTempPath(), "obra" & Guid.NewGuid.ToString("N") & ".cfg")
        Dim ajena As String = Path.Combine(Path.GetTempPath(), "ajena" & Guid.NewGuid.ToString("N") & ".cfg")
        Try
            oProyecto.referen_CotaFondo = -20
            Abrir(f.ExportarConfiguraciónToolStripMenuItem, Sub(d) ElegirFichero(d, cfg))
            Assert.True(File.Exists(cfg))
            ' Export also writes a second file beside the .cfg: obraX.cfg gives
            ' Pcontrol_obraX.cfg.
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(cfg), "Pcontrol_" & Path.GetFileNameWithoutExtension(cfg) & ".cfg")))
            ReponerIni()
            ' ReponerIni reloads the startup value of −15, so the −20 seen afterwards can only
            ' come from the import.
            Assert.Equal(-15, oProyecto.referen_CotaFondo)
            Abrir(f.ImportarConfiguraciónToolStripMenuItem, Sub(d) ElegirFichero(d, cfg))
            Assert.Equal(-20, oProyecto.referen_CotaFondo)
            Assert.Equal("-20", Valor("Referencias", "referen_CotaFondo"))
            ' un .cfg de otro programa no se importa
            File.WriteAllText(ajena, "[Config]" & vbCrLf & "programa=Otro" & vbCrLf & "[Referencias]" & vbCrLf & "referen_CotaFondo=-99" & vbCrLf)
            Abrir(f.ImportarConfiguraciónToolStripMenuItem, Sub(d) ElegirFichero(d, ajena))
            Assert.Equal(-20, oProyecto.referen_CotaFondo)
        Finally
            ReponerIni()
            File.Delete(cfg)
            File.Delete(ajena)
            File.Delete(Path.Combine(Path.GetDirectoryName(cfg), "Pcontrol_" & Path.GetFileNameWithoutExtension(cfg) & ".cfg"))
            ' The PuntosControl.ini in the program folder is removed as well, so no control points
            ' carry over into other tests.
            File.Delete(Path.Combine(Carpeta, "PuntosControl.ini"))
        End Try
    End Sub

End Class
