''' <summary>
''' Tests the log simulator end to end. cSimula.Importar parses a written log into a list of records
''' holding each receiver's sentences, and replay through Form1 updates the equipment, the box and
''' the attitude values on each tick. Each replay test calls Principal, starts a replay, clicks
''' connect so the timer runs, and passes the name Timer1_Tick to Llamar. TerminarReproduccion runs
''' in a Finally block. The recording test saves two replayed ticks to a new log, then imports that
''' log and compares it with oSimula.
''' </summary>
Public Class SimulacionTests

    <Fact>
    Sub Importar_lee_registros_y_frases_por_receptor()
        Principal()
        Dim log As String = Path.Combine(Path.GetTempPath(), "sim_" & Guid.NewGuid.ToString & ".log")
        EscribirLog(log, 3)
        Dim s As New cSimula
        s.Importar(log)
        Assert.Equal(3, s.Lista.Count)
        Dim r As cElemSimulacion = s.Lista(2)
        Assert.Equal("12:00:01", r.Time_PC)
        Assert.Equal(Antenas(1)(2), r.GPS3_NMEA)
        Assert.StartsWith("$GPVTG", r.VTG1_NMEA)
        Assert.StartsWith("$GPGST", r.GST2_NMEA)
        Assert.StartsWith("$GPHDT", r.HDT1_NMEA)
        Assert.True(r.GST1_NMEA = "")
        File.Delete(log)
    End Sub

    <Fact>
    Sub La_reproduccion_mueve_los_receptores_y_el_cajon()
        Dim f As Form1 = Principal()
        ' el cajón sube 1 cm por metro hacia el norte y hacia el este
        Dim log As String = Reproducir(3, 0.01)
        ' Everything that depends on the running replay stays inside Try, so the replay is shut
        ' down even when an assertion fails.
        Try
            f.Toolconectar.PerformClick()
            Assert.True(f.Timer1.Enabled)
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            Dim eq1 As cEquipo = Campo(f, "oEquipo"), eq2 As cEquipo = Campo(f, "oEquipo2")
            ' State 4 must appear as the status label text below, including its two trailing
            ' spaces.
            Assert.Equal(4, eq1.Estado)
            Assert.Equal("RTK Fijo  ", f.tlp3_valEstado.Text)
            Assert.True(oCajon.Valido)
            ' las antenas 1 y 2 están a 18 m en la misma meridiana
            Assert.Equal(18, Math.Sqrt((eq2.UTM_Este - eq1.UTM_Este) ^ 2 + (eq2.UTM_Norte - eq1.UTM_Norte) ^ 2), 1)
            Assert.InRange(eq1.UTM_Este, 441500, 441700)
            ' pitch y roll en grados centesimales: la misma pendiente que muestran en %
            Assert.InRange(Math.Abs(oMoviles.valorPitchCiento), 0.5, 2)
            ' A 1 % slope gives asin(0.01)·200/π ≈ 0.6366 grads, and the nine-decimal precision
            ' requires exactly this formula rather than a rounded value.
            Assert.Equal(Math.Asin(oMoviles.valorPitchCiento / 100) * 200 / Math.PI, oMoviles.valorPitchGrados, 9)
            Assert.Equal(Math.Asin(oMoviles.valorRollCiento / 100) * 200 / Math.PI, oMoviles.valorRollGrados, 9)
            Dim norte1 As Double = oCajon.ListaPuntos(9).Y_utm
            ' The second tick moves on to the next record, and precision 1 compares the northing
            ' change after rounding it to one decimal.
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            ' el registro siguiente está un metro más al norte
            Assert.Equal(1, oCajon.ListaPuntos(9).Y_utm - norte1, 1)
        Finally
            TerminarReproduccion(f, log)
        End Try
        ' After teardown the timer must be stopped and the status label reset.
        Assert.False(f.Timer1.Enabled)
        Assert.Equal("--  ", f.tlp3_valEstado.Text)
    End Sub

End Class

Public Class GrabacionTests

    <Fact>
    Sub Un_log_grabado_durante_la_reproduccion_se_reproduce_igual()
        Dim f As Form1 = Principal()
        Dim grabado As String = Path.Combine(Path.GetTempPath(), "grab_" & Guid.NewGuid.ToString & ".log")
        Dim log As String = Reproducir(2)
        Try
            f.Toolconectar.PerformClick()
            ' The callback is registered before the menu click so the file is already chosen when
            ' the save dialog appears.
            AlAbrirse(Sub(d) ElegirFichero(d, grabado))
            f.ToolStripGuardarFicheroLOG.PerformClick()
            ' The first click starts recording and the second click, after two ticks, stops it, so
            ' the recorded log should hold exactly two records.
            Assert.True(oProyecto.grabar)
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            Llamar(f, "Timer1_Tick", f, EventArgs.Empty)
            f.ToolStripGuardarFicheroLOG.PerformClick()
            Assert.False(oProyecto.grabar)
        Finally
            TerminarReproduccion(f, log)
        End Try
        Dim s As New cSimula
        s.Importar(grabado)
        Assert.Equal(2, s.Lista.Count)
        For i As Integer = 1 To 2
            ' oSimula still holds the records that were replayed, so each re-imported record must
            ' match its source sentence for sentence.
            Assert.Equal(oSimula.Lista(i).GPS1_NMEA, s.Lista(i).GPS1_NMEA)
            Assert.Equal(oSimula.Lista(i).GPS3_NMEA, s.Lista(i).GPS3_NMEA)
        Next
        ' Besides the receiver sentences, the recorded file must contain a DATA line tagged
        ' VTX1_SUP.
        Assert.Contains(File.ReadAllLines(grabado), Function(l) l.Contains(",DATA,VTX1_SUP,"))
        File.Delete(grabado)
    End Sub

End Class
