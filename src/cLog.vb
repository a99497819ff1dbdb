''' <summary>
''' Records a session log by queuing cLogElement entries in Llista and appending them as text lines
''' to the file named by Filename. Grabar_Log toggles recording through oProyecto.grabar. When it
''' starts recording, it asks for a file, queues a header of project settings between SOH and EOH
''' entries, and flushes the queue with SaveLog. Other code can queue entries with AddLogElement and
''' flush them later with SaveLog. SaveLog writes nothing while oProyecto.grabar is False, so
''' entries added then stay queued until recording is on and SaveLog runs again.
''' </summary>
Public Class cLog
    Public Status As Boolean
    ''' <summary>
    ''' Holds the target path. The constructor leaves it empty, and only Grabar_Log sets it, from
    ''' the save dialog, so SaveLog should not run before that.
    ''' </summary>
    Public Filename As String
    ''' <summary>
    ''' Works as a first-in, first-out queue. The Collection is 1-based, SaveLog always takes item
    ''' 1, and it removes each entry once that entry is written.
    ''' </summary>
    Public Llista As Collection
    'Variables idiomas
    Dim frase0 As String 'existe ¿borrar?
    Dim frase1 As String 'archivos de log
    Dim frase2 As String 'archivos de todo tipo
    Dim frase3 As String 'el archivo ya existe ¿borrar?
    Dim frase4 As String 'guardando log
    Dim frase5 As String 'No está guardando log
    '--------------------------------------------------------------------------
    Sub AddLogElement(ByVal oElemento As cLogElement)
        ' Only queues the entry. Nothing reaches the file until SaveLog runs while
        ' oProyecto.grabar is True.
        Llista.Add(oElemento)
    End Sub

    ''' <summary>
    ''' Writes straight to the file, bypassing Llista and the oProyecto.grabar check. Its version
    ''' text is fixed here, while the header from Grabar_Log uses oProyecto.PGMversion.
    ''' </summary>
    Sub SaveLogHeader()
        Dim versionLOG As String
        Dim num_log As Integer

        versionLOG = "1.0"
        num_log = FreeFile()
        ' Append mode creates the file if it is missing, and otherwise adds after its existing
        ' contents.
        FileOpen(num_log, Filename, OpenMode.Append)
        PrintLine(num_log, "SOH") ' inicio cabecera
        PrintLine(num_log, "VERSION," & versionLOG)
        FileClose(num_log)
    End Sub

    Sub SaveLog()
        ' A failing open leaves the method with every entry still queued. A failing write ends the
        ' loop, and that entry and the ones after it stay queued for the next call.
        On Error Resume Next
        Dim buscar As Integer
        Dim cantidad As Integer

        ' Leaves the queue untouched when recording is off, so entries keep piling up in Llista.
        If oProyecto.grabar = False Then Exit Sub
        ' Clears any error left by earlier code so it is not mistaken for a failure of this open.
        Err.Clear()
        buscar = FreeFile()
        FileOpen(buscar, Filename, OpenMode.Append)
        If Err.Number <> 0 Then Exit Sub
        cantidad = Llista.Count
        ' With an empty queue, the open has still created the file if it was missing, and it is
        ' closed right away.
        If cantidad = 0 Then
            FileClose(buscar)
            Exit Sub
        End If
        ' The bound is read once, and each pass writes and removes item 1, so the next oldest
        ' entry moves to item 1. For example, with queued A, B and C, the passes write A, then B,
        ' then C, and leave Llista empty.
        For a As Integer = 1 To Llista.Count
            ' SOH and EOH go out as a bare type. Every other entry becomes "Tipus,Cadena", so a
            ' TOL entry with Cadena "0.050,0.100" writes the line TOL,0.050,0.100.
            If Llista.Item(1).Tipus = "SOH" Or Llista.Item(1).Tipus = "EOH" Then
                Print(buscar, Llista.Item(1).Tipus + vbNewLine)
            Else
                Print(buscar, Llista.Item(1).Tipus() & "," & Llista.Item(1).Cadena + vbNewLine)
            End If
            If Err.Number <> 0 Then Exit For
            Llista.Remove(1)
        Next
        FileClose(buscar)
        If Err.Number = 0 Then

        End If
    End Sub

    Sub New()
        Llista = New Collection
        Filename = ""
        Status = False
    End Sub

    Public Sub Grabar_Log()
        Dim resp As Integer
        Dim sINDIO As String
        Dim elem As cLogElement
        Dim aux As String = ""
        Dim X As String = ""
        Dim Y As String = ""
        Dim Z As String = ""
        Dim G As String = ""
        Dim m As String = ""
        Dim p As String = ""
        Dim l As String = ""
        Dim a As Boolean

        ' Loads the phrases first, because the dialog filter and the toolbar text below use them.
        rut_cargarIdioma()
        If oProyecto.grabar = False Then 'no está grabando log. Graba a guardar log
            ' If the dialog is cancelled, nomfichLOG stays empty, grabar stays False and Filename
            ' keeps its previous value.
            oProyecto.nomfichLOG = ""
            Form1.dialogoguardaLog.CheckFileExists = False
            Form1.dialogoguardaLog.FileName = ""
            Form1.dialogoguardaLog.InitialDirectory = oProyecto.ruta_ficherosLOG
            ' Gives the dialog two description|pattern pairs, one for .log files and one for all
            ' files.
            Form1.dialogoguardaLog.Filter = frase1 + "(.log)|*.log|" & frase2 & "(*.*)|*.*"
            If Form1.dialogoguardaLog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                oProyecto.nomfichLOG = Form1.dialogoguardaLog.FileName
                Filename = oProyecto.nomfichLOG

                a = System.IO.File.Exists(Form1.dialogoguardaLog.FileName)
                If a = True Then

                    ' elimina fichero
                    mensaje(frase3, "ASC", frase0, resp)   '¿existe ... borrar? 
                    ' With vbNo the old file is deleted so the log starts fresh, and with 8 the
                    ' method returns before recording starts. Any other answer keeps the file, and
                    ' the header is appended after its contents.
                    If resp = vbNo Then
                        My.Computer.FileSystem.DeleteFile(Form1.dialogoguardaLog.FileName)
                    End If
                    If resp = 8 Then
                        Exit Sub
                    End If
                End If

                ' Must be set before SaveLog at the end, because SaveLog exits at once while
                ' grabar is False.
                oProyecto.grabar = True
                Form1.ToolStripGuardarFicheroLOG.Text = frase4
                Form1.ToolGrabacion.Visible = True
                'PRIMER ELEMENTO
                elem = New cLogElement
                elem.Tipus = "SOH" 'Inicio cabecera
                AddLogElement(elem)
                elem = New cLogElement
                elem.Tipus = "VERSION"
                elem.Cadena = oProyecto.PGMversion
                AddLogElement(elem)
                elem = New cLogElement
                elem.Tipus = "FECHA"
                ' Uses a fixed day/month/year pattern, so the field order does not depend on the
                ' machine's date settings.
                elem.Cadena = Date.Now.ToString("dd/MM/yyyy")
                AddLogElement(elem)
                '-----
                aux = Format(oProyecto.cajon_Ancho, "0.000")
                rutpunto(aux)
                Y = Format(oProyecto.cajon_Largo, "0.000")
                rutpunto(Y)
                Z = Format(oProyecto.cajon_Alto, "0.000")
                rutpunto(Z)
                elem = New cLogElement
                elem.Tipus = "BLOQUE"
                ' The values are joined in the order Ancho, Largo, Alto.
                elem.Cadena = aux & "," & Y & "," & Z
                AddLogElement(elem)
                '-----
                aux = Format(oProyecto.cajon_AoffsetX, "0.000")
                rutpunto(aux)
                Y = Format(oProyecto.cajon_AoffsetY, "0.000")
                rutpunto(Y)
                Z = Format(oProyecto.cajon_AoffsetZ, "0.000")
                rutpunto(Z)
                elem = New cLogElement
                elem.Tipus = "OFF_A"
                ' Str puts a leading space before non-negative numbers, so Str(3) gives " 3", and
                ' Trim turns it into "3".
                elem.Cadena = aux & "," & Y & "," & Z & "," & Trim(Str(oProyecto.cajon_AnomGPS))
                AddLogElement(elem)
                '-----
                aux = Format(oProyecto.cajon_BoffsetX, "0.000")
                rutpunto(aux)
                Y = Format(oProyecto.cajon_BoffsetY, "0.000")
                rutpunto(Y)
                Z = Format(oProyecto.cajon_BoffsetZ, "0.000")
                rutpunto(Z)
                elem = New cLogElement
                elem.Tipus = "OFF_B"
                elem.Cadena = aux & "," & Y & "," & Z & "," & Trim(Str(oProyecto.cajon_BnomGPS))
                AddLogElement(elem)
                '-----
                aux = Format(oProyecto.cajon_CoffsetX, "0.000")
                rutpunto(aux)
                Y = Format(oProyecto.cajon_CoffsetY, "0.000")
                rutpunto(Y)
                Z = Format(oProyecto.cajon_CoffsetZ, "0.000")
                rutpunto(Z)
                elem = New cLogElement
                elem.Tipus = "OFF_C"
                elem.Cadena = aux & "," & Y & "," & Z & "," & Trim(Str(oProyecto.cajon_CnomGPS))
                AddLogElement(elem)
                '-----
                aux = Format(oProyecto.cajon_DoffsetX, "0.000")
                rutpunto(aux)
                Y = Format(oProyecto.cajon_DoffsetY, "0.000")
                rutpunto(Y)
                Z = Format(oProyecto.cajon_DoffsetZ, "0.000")
                rutpunto(Z)
                elem = New cLogElement
                elem.Tipus = "OFF_D"
                elem.Cadena = aux & "," & Y & "," & Z & "," & Trim(Str(oProyecto.cajon_DnomGPS))
                AddLogElement(elem)
                '-----
                sINDIO = Format(oProyecto.cajon_distCentroFaseGPS, "0.000")
                rutpunto(sINDIO)
                elem = New cLogElement
                elem.Tipus = "DCENTROFASE"
                elem.Cadena = sINDIO
                AddLogElement(elem)
                '----- GEODESIA 
                m = oProyecto.geo_Pais
                p = oProyecto.geo_Proyeccion
                l = oProyecto.geo_Datum
                elem = New cLogElement
                elem.Tipus = "GEODESIA"
                elem.Cadena = m & "," & p & "," & l
                AddLogElement(elem)
                '----- GEOIDE
                If oProyecto.geo_Geoide = 1 Then
                    sINDIO = "EGM96"
                End If
                If oProyecto.geo_Geoide = 2 Then
                    sINDIO = "EGM08"
                End If
                If oProyecto.geo_Geoide = 0 And oProyecto.geo_checkConstante = 0 Then
                    sINDIO = "ninguno"
                End If
                If oProyecto.geo_Geoide = 0 And oProyecto.geo_checkConstante = 1 Then
                    sINDIO = Format(oProyecto.geo_Constante, "0.000")
                    rutpunto(sINDIO)
                End If
                elem = New cLogElement
                elem.Tipus = "GEOIDE"
                elem.Cadena = sINDIO
                AddLogElement(elem)
                '----- RETRANQUEO
                sINDIO = Format(oProyecto.cajon_retranqueo, "0.000")
                rutpunto(sINDIO)
                elem = New cLogElement
                elem.Tipus = "RETRANQUEO"
                elem.Cadena = sINDIO
                AddLogElement(elem)
                '----- TOLERANCIA
                sINDIO = Format(oProyecto.cajon_toleranciaInt, "0.000")
                rutpunto(sINDIO)
                ' m is reused here for the external tolerance, and TOL is written as internal then
                ' external.
                m = Format(oProyecto.cajon_toleranciaExt, "0.000")
                rutpunto(m)
                elem = New cLogElement
                elem.Tipus = "TOL"
                elem.Cadena = sINDIO & "," & m
                AddLogElement(elem)
                '----- DXF 1
                sINDIO = oProyecto.nomDXF_1
                elem = New cLogElement
                elem.Tipus = "DXF1"
                elem.Cadena = sINDIO
                AddLogElement(elem)
                '----- DXF 2
                sINDIO = oProyecto.nomDXF_2
                elem = New cLogElement
                elem.Tipus = "DXF2"
                elem.Cadena = sINDIO
                AddLogElement(elem)
                '-----
                'FIN DATOS
                elem = New cLogElement
                elem.Tipus = "PLANTA"
                elem.Cadena = oProyecto.nomEje
                AddLogElement(elem)
                elem = New cLogElement
                elem.Tipus = "EOH" 'Fin cabecera
                AddLogElement(elem)
                ' Entries already in Llista before this call sit ahead of SOH, so SaveLog writes
                ' them before the header.
                SaveLog()
            End If
        Else 'está grabando log. Graba al detectar el cambio
            ' Stopping only clears the flag and updates the toolbar. Filename and any queued
            ' entries are kept, and entries added from now on stay queued.
            oProyecto.grabar = False
            Form1.ToolStripGuardarFicheroLOG.Text = frase5
            Form1.ToolGrabacion.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Reads six phrases by key from the "log" section. Grabar_Log runs this on every call, so the
    ''' text is refreshed each time.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        frase0 = leeretiqueta("log", "frase0") '  "  ¿existe ... borrar?   
        frase1 = leeretiqueta("log", "frase1") '  "archivos de log "
        frase2 = leeretiqueta("log", "frase2") '  archivos de todo tipo 
        frase3 = leeretiqueta("log", "frase3") '   el archivo ya existe ¿borrar?
        frase4 = leeretiqueta("log", "frase4") '   "  <3345>  GUARDANDO FICHERO <UU_315>"
        frase5 = leeretiqueta("log", "frase5") '   "  <3347>  FICHERO <UU_315> NO GUARDADO"
    End Sub

End Class
