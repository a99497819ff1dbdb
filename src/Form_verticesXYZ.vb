' Shows the GPS, vertex and control-point tables of the current case in three bound grids and
' writes them out on request. The output is either fixed-width text in one of five layouts or a
' filled-in copy of an Excel report template. Load reads the localized texts into the frase
' fields, then binds and styles each grid. Button_Exportar_Click builds a time-stamped default
' name, lets the user pick a file and a format, opens a text file when needed and calls the
' export_* routines. The text routines all write through the shared file number numfichExport and
' reuse the form-level ss* and linea fields as per-row scratch. The full layouts also read
' project, box and motion values from oProyecto, oCajon and oMoviles.
Imports Microsoft.Office.Interop

''' <summary>
''' The form owns the three grids it exports; the export routines read their cells by fixed column
''' index, so the column order of the bound tables is part of the file layout.
''' </summary>
Public Class Form_verticesXYZ

    ''' <summary>
    ''' Public flag that is True only while an export click is running; it is set before the dialog
    ''' opens and cleared on every way out of the handler, including the empty-name return and any
    ''' exception.
    ''' </summary>
    Public Exportar_Enabled As Boolean

    ''' <summary>
    ''' Localized texts read by rut_cargarIdioma: frase0 is the message-box title, frase2 and frase3
    ''' the empty-name and success messages, frase4, frase5 and frase18 the section titles, frase15
    ''' and frase16 the date and time labels, and frase12, 13, 17, 14, 21 and 22 are joined in that
    ''' order into the save dialog filter.
    ''' </summary>
    Dim frase0 As String        'control de fases y frases
    Dim frase1 As String
    Dim frase2 As String
    Dim frase3 As String
    Dim frase4 As String
    Dim frase5 As String
    Dim frase6 As String
    Dim frase7 As String
    Dim frase8 As String
    Dim frase9 As String
    Dim frase10 As String
    Dim frase11 As String
    Dim frase12 As String
    Dim frase13 As String
    Dim frase14 As String
    Dim frase15 As String
    Dim frase16 As String
    Dim frase17 As String
    Dim frase18 As String
    Dim frase19 As String
    Dim frase20 As String
    Dim frase21 As String
    Dim frase22 As String

    ''' <summary>
    ''' Shared output buffer: each text routine assembles one row here and then hands it to
    ''' PrintLine.
    ''' </summary>
    Dim linea As String

    ''' <summary>
    ''' File number taken from FreeFile in the click handler; every text export routine writes
    ''' through it with PrintLine, so it must be open before any of them runs, and the handler
    ''' closes it after dispatch.
    ''' </summary>
    Dim numfichExport As Integer
    ''' <summary>
    ''' Scratch strings reused by all export routines for the current row's cells; each routine
    ''' overwrites them for every row, so they carry nothing from one call to the next.
    ''' </summary>
    Dim ssGPS As String
    Dim ssX As String
    Dim ssY As String
    Dim ssZ As String
    Dim ssdistancia As String
    Dim ssPK As String
    Dim ssXteo As String
    Dim ssYteo As String
    Dim ssZteo As String
    Dim ssPKteo As String
    Dim ssvertice As String
    Dim ssdifPK As String
    Dim ssdifCota As String
    Dim Xv1 As Double
    Dim Yv1 As Double
    Dim Xv2 As Double
    Dim Yv2 As Double
    Dim Xv3 As Double
    Dim Yv3 As Double
    Dim Xv4 As Double
    Dim Yv4 As Double
    Dim Xcentro As Double
    Dim Ycentro As Double
    ''' <summary>
    ''' Full path chosen in the save dialog; the text routines reach it only through the open file
    ''' number, while the workbook export passes it straight to SaveAs.
    ''' </summary>
    Dim nomfichExport As String


    ''' <summary>
    ''' Texts are loaded first so the captions are in place before the grids are bound and styled.
    ''' </summary>
    Private Sub Form_verticesXYZ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim j As Integer

        Exportar_Enabled = False

        rut_cargarIdioma()

        ' The export routines read GPS rows 0 to 2 and vertex rows 0 to 8 by fixed index, so the
        ' bound tables must supply at least those rows.
        gridGPS.RowCount = 3                    'se formatean las tablas.
        gridVertices.RowCount = 9

        inicializa_gridGPS()
        inicializa_gridVertices()
        inicializa_gridPcontrol()

    End Sub

    ''' <summary>
    ''' Builds a default name from the current time, asks for a file and a format, and calls the
    ''' matching routines. The outer Finally clears Exportar_Enabled whatever happens; the inner
    ''' Finally closes the text file even when a routine throws.
    ''' </summary>
    Private Sub Button_Exportar_Click(sender As System.Object, e As System.EventArgs) Handles Button_Exportar.Click

        Exportar_Enabled = True
        ' A failed export must not leave the tables stopped.
        Try

        Dim i As Integer
        Dim sano As String
        Dim smes As String
        Dim sdia As String
        Dim sfechaAplicada As String

        Dim shora As String
        Dim smin As String
        Dim ssec As String
        Dim shoraAplicada As String

        ' Str puts a leading space before a positive number, so Trim is needed before the length
        ' test; day 7 gives Str " 7", Trim "7", and the padding makes "07".
        sdia = Trim(Str(Now.Day))                                       'obtiene dia del mes
        If Len(sdia) = 1 Then
            sdia = "0" & sdia
        End If

        smes = Trim(Str(Now.Month))                                     'obtiene mes
        If Len(smes) = 1 Then
            smes = "0" & smes
        End If

        ' The year is used as four digits with no padding.
        sano = Trim(Str(Now.Year))                                      'obtiene año

        ' Day, month and year are joined with hyphens to form the date part of the suggested name.
        sfechaAplicada = sdia & "-" & smes & "-" & sano

        shora = Trim(Str(Now.Hour))                     'obtiene hora
        If Len(shora) = 1 Then
            shora = "0" & shora
        End If

        smin = Trim(Str(Now.Minute))                    'obtiene min
        If Len(smin) = 1 Then
            smin = "0" & smin
        End If

        ssec = Trim(Str(Now.Second))                    'obtiene sec
        If Len(ssec) = 1 Then
            ssec = "0" & ssec
        End If

        ' The time part has no separators: 9 h 5 min 4 s becomes "09", "05" and "04", then
        ' "090504", so the suggested name reads DataExport_<dd-mm-yyyy>_090504.
        shoraAplicada = shora & smin & ssec

        dialogoExport.FileName = "DataExport_" & sfechaAplicada & "_" & shoraAplicada
        ' Six localized pieces joined with "|" form the dialog filter; the index the user ends on,
        ' not the extension typed, picks the format below.
        dialogoExport.Filter = frase12 & "|" & frase13 & "|" & frase17 & "|" & frase14 & "|" & frase21 & "|" & frase22
        ' Index 6 is preselected, so the workbook export is the default choice.
        dialogoExport.FilterIndex = 6

        ' Cancel skips everything and no file is created; the outer Finally still clears the flag.
        If dialogoExport.ShowDialog = Windows.Forms.DialogResult.OK Then          ' si el usuario no cancela la exportación...

            nomfichExport = dialogoExport.FileName


            ' A blank name shows frase2 and leaves; Exit Sub inside the Try still runs the outer
            ' Finally.
            If Trim(nomfichExport) = "" Then
                MsgBox(frase2, vbInformation, frase0)           'msg. aviso
                Exportar_Enabled = False
                Exit Sub
            End If

            ' The index is read after the dialog closes, so it reflects the filter the user last
            ' selected.
            i = dialogoExport.FilterIndex

            ' Only indexes 1 to 5 produce text, so only they open an output file; the workbook
            ' path saves through Excel's SaveAs instead.
            If i < 6 Then                                           'si el formato no es xls
                numfichExport = FreeFile()
                ' OpenMode.Output creates the file, or truncates it if it already exists.
                FileOpen(numfichExport, nomfichExport, OpenMode.Output)
            End If
            Try
            ' Formats 1 to 3 write the date header plus one table; format 4 writes all three
            ' tables separated by blank lines; format 5 writes the annotated full report and
            ' format 6 fills the template.
            Select Case i
                Case Is = 1         'formato de exportacion 1
                    export_Fecha()
                    export_GPS()
                Case Is = 2         'formato de exportacion 2
                    export_Fecha()
                    export_Vertices()
                Case Is = 3         'formato de exportacion 3
                    export_Fecha()
                    export_PuntosControl()
                Case Is = 4         'formato de exportacion 4
                    export_Fecha()
                    export_GPS()
                    PrintLine(numfichExport, "")
                    export_Vertices()
                    PrintLine(numfichExport, "")
                    export_PuntosControl()
                Case Is = 5         'formato de exportacion 5
                    export_formatoCompleto()
                Case Is = 6
                    export_formatoCompleto_xls()
            End Select
            Finally
                ' Runs after any case, including a failure inside an export routine, so the file
                ' number is released before the exception leaves the handler.
                FileClose(numfichExport)                 'cierre del fichero datos
            End Try

            ' The success message is reached only when the export routines return normally.
            MsgBox(frase3, vbInformation, frase0)           'msg. aviso
        End If

        Finally
            Exportar_Enabled = False
        End Try

    End Sub


    ''' <summary>
    ''' Writes the localized date and time lines and a blank separator line, which set off the
    ''' header from the first table.
    ''' </summary>
    Private Sub export_Fecha()

        ' "dd/MM/yyyy" fixes the field order whatever the culture, though in a .NET custom format
        ' "/" is replaced by the culture's date separator.
        linea = frase15 & ": " & DateTime.Now.ToString("dd/MM/yyyy")
        PrintLine(numfichExport, linea)

        ' "HH" gives a 24-hour clock, so 3 pm is written 15, and ":" is replaced by the culture's
        ' time separator.
        linea = frase16 & ": " & DateTime.Now.ToString("HH:mm:ss")
        PrintLine(numfichExport, linea)

        PrintLine(numfichExport, "")                                ' linea en blanco

    End Sub


    ''' <summary>
    ''' Writes the GPS title and exactly three rows from grid rows 0 to 2. Each cell goes through
    ''' rutpunto, is parsed with Val, formatted to three decimals, passed through rutpunto again and
    ''' padded, so each row holds six fixed-width fields: name 6, X 12, Y 13, Z 10, distance 9 and
    ''' PK 10.
    ''' </summary>
    Private Sub export_GPS()

        Dim i As Integer

        linea = frase4
        PrintLine(numfichExport, linea)                     'linea de titulo
        For i = 0 To 2

            ' Cell values are assigned to String; empty or non-numeric text makes Val return zero,
            ' so such a cell is written as 0.000 rather than stopping the export.
            ssGPS = gridGPS(0, i).Value
            ssX = gridGPS(1, i).Value
            ssY = gridGPS(2, i).Value
            ssZ = gridGPS(3, i).Value
            ssdistancia = gridGPS(4, i).Value
            ssPK = gridGPS(5, i).Value

            rutpunto(ssGPS)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssdistancia)
            rutpunto(ssPK)

            ' Val reads digits with "." as the decimal point and stops at the first character it
            ' can't read; Format then rounds to three decimals, e.g. 12.3456 becomes 12.346.
            ssX = Format(Val(ssX), "0.000")
            ssY = Format(Val(ssY), "0.000")
            ssZ = Format(Val(ssZ), "0.000")
            ssdistancia = Format(Val(ssdistancia), "0.000")
            ssPK = Format(Val(ssPK), "0.000")

            rutpunto(ssGPS)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssdistancia)
            rutpunto(ssPK)

            ' The name field is passed "a" and the numeric fields "d"; the widths here fix the
            ' column positions that every GPS row shares.
            añadir_espacios(ssGPS, 6, "a")
            añadir_espacios(ssX, 12, "d")
            añadir_espacios(ssY, 13, "d")
            añadir_espacios(ssZ, 10, "d")
            añadir_espacios(ssdistancia, 9, "d")
            añadir_espacios(ssPK, 10, "d")

            linea = ssGPS & ssX & ssY & ssZ & ssdistancia & ssPK
            PrintLine(numfichExport, linea)

        Next

    End Sub

    ''' <summary>
    ''' Same pipeline as export_GPS over the nine vertex rows 0 to 8, with two extra 10-wide columns
    ''' for the PK difference and the elevation difference, giving widths 6, 12, 13, 10, 9, 10, 10
    ''' and 10.
    ''' </summary>
    Private Sub export_Vertices()

        Dim i As Integer

        ' frase5 is written once as the section title, before the nine data rows.
        linea = frase5
        PrintLine(numfichExport, linea)                     'linea de titulo

        For i = 0 To 8
            ssvertice = gridVertices(0, i).Value
            ssX = gridVertices(1, i).Value
            ssY = gridVertices(2, i).Value
            ssZ = gridVertices(3, i).Value
            ssdistancia = gridVertices(4, i).Value
            ssPK = gridVertices(5, i).Value
            ssdifPK = gridVertices(6, i).Value
            ssdifCota = gridVertices(7, i).Value

            rutpunto(ssvertice)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssdistancia)
            rutpunto(ssPK)
            rutpunto(ssdifPK)
            rutpunto(ssdifCota)

            ssGPS = Format(Val(ssvertice), "0")
            ssX = Format(Val(ssX), "0.000")
            ssY = Format(Val(ssY), "0.000")
            ssZ = Format(Val(ssZ), "0.000")
            ssdistancia = Format(Val(ssdistancia), "0.000")
            ssPK = Format(Val(ssPK), "0.000")
            ssdifPK = Format(Val(ssdifPK), "0.000")
            ssdifCota = Format(Val(ssdifCota), "0.000")

            rutpunto(ssvertice)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssdistancia)
            rutpunto(ssPK)
            rutpunto(ssdifPK)
            rutpunto(ssdifCota)

            añadir_espacios(ssvertice, 6, "a")
            añadir_espacios(ssX, 12, "d")
            añadir_espacios(ssY, 13, "d")
            añadir_espacios(ssZ, 10, "d")
            añadir_espacios(ssdistancia, 9, "d")
            añadir_espacios(ssPK, 10, "d")
            añadir_espacios(ssdifPK, 10, "d")
            añadir_espacios(ssdifCota, 10, "d")

            ' Fields follow grid columns 0 to 7 in order: name, X, Y, Z, distance, PK, PK
            ' difference and elevation difference.
            linea = ssvertice & ssX & ssY & ssZ & ssdistancia & ssPK & ssdifPK & ssdifCota
            PrintLine(numfichExport, linea)
        Next

    End Sub

    ''' <summary>
    ''' Writes the control-point title and then one row per grid row, but only when
    ''' oCajon.ListaPuntosControl is non-empty; with an empty list only the title appears, whatever
    ''' the grid holds. Unlike the fixed GPS and vertex loops, this loop follows gridPC.RowCount, so
    ''' a grid with zero rows writes nothing.
    ''' </summary>
    Private Sub export_PuntosControl()

        Dim i As Integer

        linea = frase18
        PrintLine(numfichExport, linea)                     'linea de titulo
        If oCajon.ListaPuntosControl.Count <> 0 Then
            For i = 0 To gridPC.RowCount - 1
                ssvertice = gridPC(0, i).Value
                ssX = gridPC(1, i).Value
                ssY = gridPC(2, i).Value
                ssZ = gridPC(3, i).Value
                ssdistancia = gridPC(4, i).Value
                ssPK = gridPC(5, i).Value

                rutpunto(ssvertice)
                rutpunto(ssX)
                rutpunto(ssX)
                rutpunto(ssY)
                rutpunto(ssZ)
                rutpunto(ssdistancia)
                rutpunto(ssPK)

                ssGPS = Format(Val(ssvertice), "0")
                ssX = Format(Val(ssX), "0.000")
                ssY = Format(Val(ssY), "0.000")
                ssZ = Format(Val(ssZ), "0.000")
                ssdistancia = Format(Val(ssdistancia), "0.000")
                ssPK = Format(Val(ssPK), "0.000")

                rutpunto(ssvertice)
                rutpunto(ssX)
                rutpunto(ssX)
                rutpunto(ssY)
                rutpunto(ssZ)
                rutpunto(ssdistancia)
                rutpunto(ssPK)

                ' The widths match export_GPS (6, 12, 13, 10, 9, 10), so control-point rows line
                ' up under the GPS table in format 4.
                añadir_espacios(ssvertice, 6, "a")
                añadir_espacios(ssX, 12, "d")
                añadir_espacios(ssY, 13, "d")
                añadir_espacios(ssZ, 10, "d")
                añadir_espacios(ssdistancia, 9, "d")
                añadir_espacios(ssPK, 10, "d")

                linea = ssvertice & ssX & ssY & ssZ & ssdistancia & ssPK
                PrintLine(numfichExport, linea)
            Next
        End If

    End Sub


    ''' <summary>
    ''' Writes the format-5 report: a header block with date, time and program version, then
    ''' sections for geodesy, box dimensions, GPS antenna positions, horizontal alignment, seafloor
    ''' elevation and the pitch, roll and yaw results. Three data tables follow, for GPS, for
    ''' vertices with their theoretical values, and for control points. Header and section lines
    ''' start with "**"; data rows start with eight spaces.
    ''' </summary>
    Private Sub export_formatoCompleto()

        Dim i As Integer
        Dim spais As String
        Dim sproy As String
        Dim sdatum As String
        Dim sgeoide As String
        Dim soffgeoid As String
        Dim sconstaOffgeoid As String
        Dim slargo As String
        Dim sancho As String
        Dim salto As String
        Dim sAm As String
        Dim sBm As String
        Dim sCm As String
        Dim sDm As String
        Dim sAx As String
        Dim sAy As String
        Dim sAh As String
        Dim sBx As String
        Dim sBy As String
        Dim sBh As String
        Dim sCx As String
        Dim sCy As String
        Dim sCh As String
        Dim sDx As String
        Dim sDy As String
        Dim sDh As String
        Dim spitch As String
        Dim sroll As String
        Dim syaw As String

        Dim gps As String

        Dim stblFecha As String
        Dim stblHora As String

        Dim stblFecha2 As String
        Dim stblHora2 As String
        ' gps starts empty so a geoid code outside the mapped ones leaves nothing after the label.
        gps = ""

        stblFecha2 = frase15            'fecha
        stblHora2 = frase16             'Hora

        stblFecha = DateTime.Now.ToString("dd/MM/yyyy")
        stblHora = DateTime.Now.ToString("HH:mm:ss")
        ' Labels are padded to 10 and values to 12, so the date and time lines align under each
        ' other.
        añadir_espacios(stblFecha2, 10, "a")
        añadir_espacios(stblHora2, 10, "a")
        añadir_espacios(stblFecha, 12, "a")
        añadir_espacios(stblHora, 12, "a")

        linea = "**      " & stblFecha2 & ": " & stblFecha
        PrintLine(numfichExport, linea)
        linea = "**      " & stblHora2 & ": " & stblHora
        PrintLine(numfichExport, linea)

        ' The version string comes from oProyecto.PGMversion.
        linea = "**  Norleto NEPTUNE Case v" & oProyecto.PGMversion
        PrintLine(numfichExport, linea)

        ' Rows of asterisks separate the sections; the same separator text is repeated before and
        ' after each one.
        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        spais = "**      REGION/COUNTRY:"                            'pais
        sproy = "**      PROJECTION:"                            'proyecció
        sdatum = "**      ZONE/DATUM:"                             'datum
        sgeoide = "**  GEOIDE:"
        soffgeoid = "**  OFFSETGEOIDE:"
        añadir_espacios(spais, 24, "a")
        añadir_espacios(sproy, 24, "a")
        añadir_espacios(sdatum, 24, "a")
        añadir_espacios(sgeoide, 18, "a")
        añadir_espacios(soffgeoid, 18, "a")

        linea = "**      GEODESIA"
        PrintLine(numfichExport, linea)
        linea = "**      ========"
        PrintLine(numfichExport, linea)
        linea = spais & oProyecto.geo_txtPais
        PrintLine(numfichExport, linea)
        linea = sproy & oProyecto.geo_txtProyeccion
        PrintLine(numfichExport, linea)
        linea = sdatum & oProyecto.geo_txtDatum
        PrintLine(numfichExport, linea)

        ' Geoid codes 0, 1 and 2 map to none, EGM96 and EGM08; any other code leaves gps as the
        ' empty string set above.
        If oProyecto.geo_Geoide = 0 Then gps = "none"           'geoide
        If oProyecto.geo_Geoide = 1 Then gps = "EGM96"
        If oProyecto.geo_Geoide = 2 Then gps = "EGM08"
        linea = sgeoide & gps
        PrintLine(numfichExport, linea)

        ' With the constant check off, the offset is written as a bare "0"; otherwise it gets
        ' three decimals, e.g. 0.5 gives 0.500.
        If oProyecto.geo_checkConstante = 0 Then
            sconstaOffgeoid = "0"
        Else
            sconstaOffgeoid = Format(oProyecto.geo_Constante, "0.000")
            rutpunto(sconstaOffgeoid)
        End If

        linea = soffgeoid & sconstaOffgeoid
        PrintLine(numfichExport, linea)
        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        ' The label variables are reused for each section, so their earlier contents are replaced
        ' here.
        spais = "**      LONG (m):"
        sproy = "**      WIDTH (m):"
        sdatum = "**      HEIGHT (m):"

        ' Box length, width and height are formatted to three decimals and padded to 7 characters
        ' under 20-character labels.
        slargo = Format(oProyecto.cajon_Largo, "0.000")
        sancho = Format(oProyecto.cajon_Ancho, "0.000")
        salto = Format(oProyecto.cajon_Alto, "0.000")                 'alto
        rutpunto(slargo)
        rutpunto(sancho)
        rutpunto(salto)
        añadir_espacios(spais, 20, "a")
        añadir_espacios(sproy, 20, "a")
        añadir_espacios(sdatum, 20, "a")

        añadir_espacios(slargo, 7, "d")
        añadir_espacios(sancho, 7, "d")
        añadir_espacios(salto, 7, "d")

        linea = "**      CASE DIMENSIONS"
        PrintLine(numfichExport, linea)
        linea = "**      ==============="
        PrintLine(numfichExport, linea)
        linea = spais & slargo
        PrintLine(numfichExport, linea)
        linea = sproy & sancho
        PrintLine(numfichExport, linea)
        linea = sdatum & salto
        PrintLine(numfichExport, linea)

        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        ' A GPS number of 0 means no antenna at that corner and is written as "none"; any other
        ' number n becomes "GPS" followed by n, e.g. 2 gives GPS2.
        If oProyecto.cajon_AnomGPS = 0 Then                     'gps a
            sAm = "none"
        Else
            sAm = "GPS" & Trim(Str(oProyecto.cajon_AnomGPS))
        End If

        If oProyecto.cajon_BnomGPS = 0 Then                     'gps b
            sBm = "none"
        Else
            sBm = "GPS" & Trim(Str(oProyecto.cajon_BnomGPS))
        End If

        If oProyecto.cajon_CnomGPS = 0 Then                     'gps C
            sCm = "none"
        Else
            sCm = "GPS" & Trim(Str(oProyecto.cajon_CnomGPS))
        End If

        If oProyecto.cajon_DnomGPS = 0 Then                     'gps D
            sDm = "none"
        Else
            sDm = "GPS" & Trim(Str(oProyecto.cajon_DnomGPS))
        End If

        ' Each corner's X, Y and Z offsets use three decimals and are printed comma-separated with
        ' the antenna name last, e.g. "**  A:1.200,0.500,2.000,GPS1".
        sAx = Format(oProyecto.cajon_AoffsetX, "0.000")
        sAy = Format(oProyecto.cajon_AoffsetY, "0.000")
        sAh = Format(oProyecto.cajon_AoffsetZ, "0.000")
        rutpunto(sAx)
        rutpunto(sAy)
        rutpunto(sAh)
        sBx = Format(oProyecto.cajon_BoffsetX, "0.000")
        sBy = Format(oProyecto.cajon_BoffsetY, "0.000")
        sBh = Format(oProyecto.cajon_BoffsetZ, "0.000")
        rutpunto(sBx)
        rutpunto(sBy)
        rutpunto(sBh)
        sCx = Format(oProyecto.cajon_CoffsetX, "0.000")
        sCy = Format(oProyecto.cajon_CoffsetY, "0.000")
        sCh = Format(oProyecto.cajon_CoffsetZ, "0.000")
        rutpunto(sCx)
        rutpunto(sCy)
        rutpunto(sCh)
        sDx = Format(oProyecto.cajon_DoffsetX, "0.000")
        sDy = Format(oProyecto.cajon_DoffsetY, "0.000")
        sDh = Format(oProyecto.cajon_DoffsetZ, "0.000")
        rutpunto(sDx)
        rutpunto(sDy)
        rutpunto(sDh)

        linea = "**      GPS POSITIONS"
        PrintLine(numfichExport, linea)
        linea = "**      ==============="
        PrintLine(numfichExport, linea)
        linea = "**  A:" & sAx & "," & sAy & "," & sAh & "," & sAm
        PrintLine(numfichExport, linea)
        linea = "**  B:" & sBx & "," & sBy & "," & sBh & "," & sBm
        PrintLine(numfichExport, linea)
        linea = "**  C:" & sCx & "," & sCy & "," & sCh & "," & sCm
        PrintLine(numfichExport, linea)
        linea = "**  D:" & sDx & "," & sDy & "," & sDh & "," & sDm
        PrintLine(numfichExport, linea)

        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        spais = "**      File:"
        sproy = "**      Internal Tolerance (m):"
        sdatum = "**      External Tolerance (m):"
        sgeoide = "**      Horizonal Offset (m):"

        añadir_espacios(spais, 33, "a")
        añadir_espacios(sproy, 33, "a")
        añadir_espacios(sdatum, 33, "a")
        añadir_espacios(sgeoide, 33, "a")

        linea = "**      HORIZONTAL ALIGNEMENT"
        PrintLine(numfichExport, linea)
        linea = "**      ====================="
        PrintLine(numfichExport, linea)
        linea = spais
        PrintLine(numfichExport, linea)
        linea = sproy
        PrintLine(numfichExport, linea)
        linea = sdatum
        PrintLine(numfichExport, linea)
        linea = sgeoide
        PrintLine(numfichExport, linea)

        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        ' The seafloor elevation comes from oProyecto.referen_CotaFondo with three decimals,
        ' padded to 6 after a 31-character label.
        spais = "**      Cota fondo Marino (m):"        'cota de fondo marino
        sproy = Format(oProyecto.referen_CotaFondo, "0.000")
        rutpunto(sproy)

        añadir_espacios(spais, 31, "a")                             'cota de fondo marino
        añadir_espacios(sproy, 6, "d")                             'cota de fondo marino

        linea = "**      SEAFLOOR"
        PrintLine(numfichExport, linea)
        linea = "**      ========"
        PrintLine(numfichExport, linea)

        linea = spais & sproy
        PrintLine(numfichExport, linea)

        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        ' The single-space line keeps the gap between the setup sections and the results section.
        PrintLine(numfichExport, " ")

        linea = "******************************************************************************************************"
        PrintLine(numfichExport, linea)

        spais = "**  Pitch (g):"
        sproy = "**  Roll (%):"
        sdatum = "**  Yaw(g):"

        ' Pitch, roll and yaw use four decimals, unlike the three used elsewhere, and are padded
        ' to 9 characters under 15-character labels.
        spitch = Format(oMoviles.valorPitchGrados, "0.0000")
        sroll = Format(oMoviles.valorRollCiento, "0.0000")
        syaw = Format(oMoviles.valorYaw, "0.0000")

        rutpunto(spitch)
        rutpunto(sroll)
        rutpunto(syaw)
        añadir_espacios(spais, 15, "a")
        añadir_espacios(sproy, 15, "a")
        añadir_espacios(sdatum, 15, "a")

        añadir_espacios(spitch, 9, "d")
        añadir_espacios(sroll, 9, "d")
        añadir_espacios(syaw, 9, "d")

        linea = "**      RESULTS"
        PrintLine(numfichExport, linea)
        linea = "**      ======="
        PrintLine(numfichExport, linea)
        linea = spais & spitch
        PrintLine(numfichExport, linea)
        linea = sproy & sroll
        PrintLine(numfichExport, linea)
        linea = sdatum & syaw
        PrintLine(numfichExport, linea)
        PrintLine(numfichExport, " ")

        ' The header text is spaced to sit over the padded columns that follow, so changing a
        ' width below means realigning it; this table puts PK before distance, matching the
        ' header's Station and Hz. Offset.
        linea = "**      GPS           Este        Norte     Elev.   Station  Hz. Offset"
        PrintLine(numfichExport, linea)
        linea = "**      ================================================================="
        PrintLine(numfichExport, linea)


        For i = 0 To 2              'en el 1er bucle se recorre el gridGPS
            ssGPS = gridGPS(0, i).Value
            ' Drops the first three characters of the GPS cell, e.g. "GPS2" becomes "2"; a value
            ' shorter than three characters makes the length argument negative and Mid throws.
            ssGPS = Mid(ssGPS, 4, Len(ssGPS) - 3)       'quitamos el texto "GPS" que aparece delante, desde el caracter 4 al final.


            ssX = gridGPS(1, i).Value
            ssY = gridGPS(2, i).Value
            ssZ = gridGPS(3, i).Value
            ssPK = gridGPS(5, i).Value
            ssdistancia = gridGPS(4, i).Value

            rutpunto(ssGPS)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssPK)
            rutpunto(ssdistancia)

            ssX = Format(Val(ssX), "0.000")
            ssY = Format(Val(ssY), "0.000")
            ssZ = Format(Val(ssZ), "0.000")
            ssPK = Format(Val(ssPK), "0.000")
            ssdistancia = Format(Val(ssdistancia), "0.000")


            rutpunto(ssGPS)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssPK)
            rutpunto(ssdistancia)

            añadir_espacios(ssGPS, 6, "a")

            añadir_espacios(ssX, 12, "d")
            añadir_espacios(ssY, 13, "d")
            añadir_espacios(ssZ, 10, "d")
            añadir_espacios(ssPK, 10, "d")
            añadir_espacios(ssdistancia, 9, "d")

            linea = "        " & ssGPS & ssX & ssY & ssZ & ssPK & ssdistancia
            PrintLine(numfichExport, linea)
        Next

        PrintLine(numfichExport, " ")

        ' The header lists twelve columns, in the order the loop below concatenates them.
        linea = "**      Vértice       Este        Norte     Elev.   Este(Teo)   Norte(Teo) Elev(Teo)       PK    PK(Teo)    dif.PK Dist.Eje  dif.Cota"
        PrintLine(numfichExport, linea)
        linea = "**      ============================================================================================================================="
        PrintLine(numfichExport, linea)

        ' Row i takes its measured values from grid row i and its theoretical values from row i +
        ' 1 of oCajon.mat_Vteo, whose column 0 is the theoretical PK and columns 1 and 2 the
        ' theoretical X and Y; grid row 0 therefore pairs with matrix row 1.
        For i = 0 To 8               'en el 2o bucle se recorre el gridVertices
            ssvertice = gridVertices(0, i).Value
            ssX = gridVertices(1, i).Value
            ssY = gridVertices(2, i).Value
            ssZ = gridVertices(3, i).Value
            ssdistancia = gridVertices(4, i).Value
            ssPK = gridVertices(5, i).Value                         'PK real
            ssdifPK = gridVertices(6, i).Value                      'Diferencia PK
            ssdifCota = gridVertices(7, i).Value                    'dife.cota

            ' Str renders the double with "." and a leading space when positive, e.g. 1234.5
            ' becomes " 1234.5", which Val reads back as 1234.5 and Format turns into 1234.500.
            ssXteo = Str(oCajon.mat_Vteo(i + 1, 1))                 'X teorica
            ssYteo = Str(oCajon.mat_Vteo(i + 1, 2))                 'Y teorica
            ' Theoretical elevation is always written as 0.000.
            ssZteo = "0.000"                                        'cota teorica
            ssPKteo = Str(oCajon.mat_Vteo(i + 1, 0))                  'PK teorica

            rutpunto(ssvertice)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssdistancia)
            rutpunto(ssPK)
            rutpunto(ssdifPK)
            rutpunto(ssdifCota)

            rutpunto(ssXteo)
            rutpunto(ssYteo)
            rutpunto(ssZteo)
            rutpunto(ssPKteo)

            ssGPS = Format(Val(ssvertice), "0")
            ssX = Format(Val(ssX), "0.000")
            ssY = Format(Val(ssY), "0.000")
            ssZ = Format(Val(ssZ), "0.000")
            ssdistancia = Format(Val(ssdistancia), "0.000")
            ssPK = Format(Val(ssPK), "0.000")
            ssdifPK = Format(Val(ssdifPK), "0.000")
            ssdifCota = Format(Val(ssdifCota), "0.000")

            ssXteo = Format(Val(ssXteo), "0.000")
            ssYteo = Format(Val(ssYteo), "0.000")
            ssZteo = Format(Val(ssZteo), "0.000")
            ssPKteo = Format(Val(ssPKteo), "0.000")

            rutpunto(ssvertice)
            rutpunto(ssX)
            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssdistancia)
            rutpunto(ssPK)
            rutpunto(ssdifPK)
            rutpunto(ssdifCota)

            rutpunto(ssXteo)
            rutpunto(ssYteo)
            rutpunto(ssZteo)
            rutpunto(ssPKteo)

            ' The theoretical X, Y and Z use the same widths as the measured ones (12, 13, 10), so
            ' the two coordinate groups line up column for column.
            añadir_espacios(ssvertice, 6, "a")
            añadir_espacios(ssX, 12, "d")
            añadir_espacios(ssY, 13, "d")
            añadir_espacios(ssZ, 10, "d")

            añadir_espacios(ssXteo, 12, "d")
            añadir_espacios(ssYteo, 13, "d")
            añadir_espacios(ssZteo, 10, "d")

            añadir_espacios(ssPK, 10, "d")
            añadir_espacios(ssPKteo, 10, "d")
            añadir_espacios(ssdifPK, 10, "d")
            añadir_espacios(ssdistancia, 9, "d")
            añadir_espacios(ssdifCota, 10, "d")

            ' Twelve fields: vertex, measured X, Y and Z, theoretical X, Y and Z, PK, theoretical
            ' PK, PK difference, axis distance and elevation difference.
            linea = "        " & ssvertice & ssX & ssY & ssZ & ssXteo & ssYteo & ssZteo & ssPK & ssPKteo & ssdifPK & ssdistancia & ssdifCota
            PrintLine(numfichExport, linea)
        Next

        PrintLine(numfichExport, " ")

        linea = "**      PC            Este        Norte     Elev. Distancia        PK"
        PrintLine(numfichExport, linea)
        linea = "**      ============================================================="
        PrintLine(numfichExport, linea)

        ' Control-point rows use the same guard as export_PuntosControl, but here the distance
        ' column is padded to 10 instead of 9.
        If oCajon.ListaPuntosControl.Count <> 0 Then

            For i = 0 To gridPC.RowCount - 1
                ssvertice = gridPC(0, i).Value
                ssX = gridPC(1, i).Value
                ssY = gridPC(2, i).Value
                ssZ = gridPC(3, i).Value
                ssdistancia = gridPC(4, i).Value
                ssPK = gridPC(5, i).Value

                rutpunto(ssvertice)
                rutpunto(ssX)
                rutpunto(ssX)
                rutpunto(ssY)
                rutpunto(ssZ)
                rutpunto(ssdistancia)
                rutpunto(ssPK)

                ssGPS = Format(Val(ssvertice), "0")
                ssX = Format(Val(ssX), "0.000")
                ssY = Format(Val(ssY), "0.000")
                ssZ = Format(Val(ssZ), "0.000")
                ssdistancia = Format(Val(ssdistancia), "0.000")
                ssPK = Format(Val(ssPK), "0.000")

                rutpunto(ssvertice)
                rutpunto(ssX)
                rutpunto(ssX)
                rutpunto(ssY)
                rutpunto(ssZ)
                rutpunto(ssdistancia)
                rutpunto(ssPK)

                añadir_espacios(ssvertice, 6, "a")
                añadir_espacios(ssX, 12, "d")
                añadir_espacios(ssY, 13, "d")
                añadir_espacios(ssZ, 10, "d")
                añadir_espacios(ssdistancia, 10, "d")
                añadir_espacios(ssPK, 10, "d")

                linea = "        " & ssvertice & ssX & ssY & ssZ & ssdistancia & ssPK
                PrintLine(numfichExport, linea)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Fills a copy of the template "Plantilla_Informe_Case.xlsx", which must sit in the program's
    ''' startup folder. A new Excel instance opens the template, values go into fixed cells of the
    ''' first sheet, and the workbook is saved under the chosen name. Numeric cells receive Val
    ''' results, so they land as numbers rather than text.
    ''' </summary>
    Private Sub export_formatoCompleto_xls()

        Dim i As Integer
        Dim sconstaOffgeoid As String
        Dim stbl_vertice As String
        Dim sconstaOffgeoid2 As String

        Dim libroInforme As Excel.Workbook
        Dim hojaInforme As Object
        Dim fichterm As Excel.Application

        Dim sfile As String
        Dim rutplantillaCase As String

        Dim srow As String

        Dim s1, s2, s3, s4, s5 As String
        Dim s1b, s2b, s3b, s4b, s5b As String

        sconstaOffgeoid2 = ""

        ' Application.StartupPath is the folder of the running program, so the template is found
        ' there regardless of the current directory.
        sfile = Application.StartupPath                                 'obtiene ruta programa
        rutplantillaCase = sfile & "\" & "Plantilla_Informe_Case.xlsx"    'establece la ruta de la plantilla

        ' The Excel instance is created before the Try so the Finally can always call Quit on it;
        ' if Open fails, libroInforme and hojaInforme are still Nothing and are simply cleared.
        fichterm = New Excel.Application
        Try

        libroInforme = fichterm.Workbooks.Open(rutplantillaCase)            ' abre el libro
        ' hojaInforme is typed Object, so its Range and value calls are resolved at run time
        ' against the first worksheet.
        hojaInforme = libroInforme.Worksheets(1)                                     ' activa la hoja 1

        s1 = "Region/Country:  "                            'pais
        s2 = "Projection:  "                            'proyecció
        s3 = "Zone/Datum:  "                              'datum
        s4 = "Geoid:  "
        s5 = "Offset Geoid:  "

        s1b = s1 & oProyecto.geo_txtPais
        s2b = s2 & oProyecto.geo_txtProyeccion
        s3b = s3 & oProyecto.geo_txtDatum

        ' Same geoid mapping as the text report; any other code leaves the empty string, so the
        ' cell shows only the label.
        If oProyecto.geo_Geoide = 0 Then sconstaOffgeoid2 = "none"           'geoide
        If oProyecto.geo_Geoide = 1 Then sconstaOffgeoid2 = "EGM96"
        If oProyecto.geo_Geoide = 2 Then sconstaOffgeoid2 = "EGM08"

        s4b = s4 & sconstaOffgeoid2

        If oProyecto.geo_checkConstante = 0 Then
            sconstaOffgeoid = "0"
        Else
            sconstaOffgeoid = Format(oProyecto.geo_Constante, "0.000")
            rutpunto(sconstaOffgeoid)
        End If

        s5b = s5 & sconstaOffgeoid

        ' Cell map: A6 and D6 hold country and projection, A7 the datum, A8 and D8 the geoid and
        ' offset; the template must keep these addresses.
        hojaInforme.Range("A6").value = s1b
        hojaInforme.Range("D6").value = s2b
        hojaInforme.Range("A7").value = s3b
        hojaInforme.Range("A8").value = s4b
        hojaInforme.Range("D8").value = s5b

        ' Box dimensions go to row 12 and the antenna offsets to rows 16 to 19 for corners A to D,
        ' with X, Y and Z in columns B, C and D and the antenna name in E.
        hojaInforme.Range("A12").value = oProyecto.cajon_Largo
        hojaInforme.Range("C12").value = oProyecto.cajon_Ancho
        hojaInforme.Range("E12").value = oProyecto.cajon_Alto

        hojaInforme.Range("B16").value = oProyecto.cajon_AoffsetX
        hojaInforme.Range("B17").value = oProyecto.cajon_BoffsetX
        hojaInforme.Range("B18").value = oProyecto.cajon_CoffsetX
        hojaInforme.Range("B19").value = oProyecto.cajon_DoffsetX
        hojaInforme.Range("C16").value = oProyecto.cajon_AoffsetY
        hojaInforme.Range("C17").value = oProyecto.cajon_BoffsetY
        hojaInforme.Range("C18").value = oProyecto.cajon_CoffsetY
        hojaInforme.Range("C19").value = oProyecto.cajon_DoffsetY
        hojaInforme.Range("D16").value = oProyecto.cajon_AoffsetZ
        hojaInforme.Range("D17").value = oProyecto.cajon_BoffsetZ
        hojaInforme.Range("D18").value = oProyecto.cajon_CoffsetZ
        hojaInforme.Range("D19").value = oProyecto.cajon_DoffsetZ

        If oProyecto.cajon_AnomGPS = 0 Then                     'gps a
            hojaInforme.Range("E16").value = "none"
        Else
            hojaInforme.Range("E16").value = "GPS" & Trim(Str(oProyecto.cajon_AnomGPS))
        End If

        If oProyecto.cajon_BnomGPS = 0 Then
            hojaInforme.Range("E17").value = "none"
        Else
            hojaInforme.Range("E17").value = "GPS" & Trim(Str(oProyecto.cajon_BnomGPS))
        End If

        If oProyecto.cajon_CnomGPS = 0 Then
            hojaInforme.Range("E18").value = "none"
        Else
            hojaInforme.Range("E18").value = "GPS" & Trim(Str(oProyecto.cajon_CnomGPS))
        End If

        If oProyecto.cajon_DnomGPS = 0 Then
            hojaInforme.Range("E19").value = "none"
        Else
            hojaInforme.Range("E19").value = "GPS" & Trim(Str(oProyecto.cajon_DnomGPS))
        End If

        ' Tolerances and horizontal offset go to row 24, seafloor elevation to C27 and pitch, roll
        ' and yaw to row 33, all as raw numbers without rounding.
        hojaInforme.Range("A24").value = oProyecto.cajon_toleranciaInt
        hojaInforme.Range("C24").value = oProyecto.cajon_toleranciaExt
        hojaInforme.Range("E24").value = oProyecto.cajon_retranqueo
        hojaInforme.Range("C27").value = oProyecto.referen_CotaFondo

        hojaInforme.Range("A33").value = oMoviles.valorPitchGrados
        hojaInforme.Range("C33").value = oMoviles.valorRollCiento
        hojaInforme.Range("E33").value = oMoviles.valorYaw


        ' GPS rows 0 to 2 go to sheet rows 36 to 38 in columns B to F; the GPS name column isn't
        ' written here.
        For i = 0 To 2

            ssX = gridGPS(1, i).Value
            ssY = gridGPS(2, i).Value
            ssZ = gridGPS(3, i).Value
            ssPK = gridGPS(5, i).Value
            ssdistancia = gridGPS(4, i).Value

            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssPK)
            rutpunto(ssdistancia)

            ' Str(36 + i) has a leading space, so Trim is required to build an address such as
            ' "B36".
            srow = Trim(Str(36 + i))

            hojaInforme.Range("B" & srow).value = Val(ssX)
            hojaInforme.Range("C" & srow).value = Val(ssY)
            hojaInforme.Range("D" & srow).value = Val(ssZ)
            hojaInforme.Range("E" & srow).value = Val(ssPK)
            hojaInforme.Range("F" & srow).value = Val(ssdistancia)

        Next


        ' Vertices 0 to 3 use seven-row blocks starting at row 52, with coordinates on the block's
        ' first row and PK data three rows below; i = 3 writes rows 73 and 76.
        For i = 0 To 3

            ssX = gridVertices(1, i).Value
            ssY = gridVertices(2, i).Value
            ssZ = gridVertices(3, i).Value
            ssPK = gridVertices(5, i).Value
            ssdistancia = gridVertices(4, i).Value
            ssdifPK = gridVertices(6, i).Value
            ssdifCota = gridVertices(7, i).Value

            ' The matrix doubles are converted to String by assignment and then go through
            ' rutpunto and Val like the grid values.
            ssPKteo = oCajon.mat_Vteo(i + 1, 0)                  'PK teorica
            ssXteo = oCajon.mat_Vteo(i + 1, 1)                  'Xteorica
            ssYteo = oCajon.mat_Vteo(i + 1, 2)                  'Yteorica

            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssPK)
            rutpunto(ssdistancia)
            rutpunto(ssdifPK)
            rutpunto(ssdifCota)
            rutpunto(ssPKteo)
            rutpunto(ssXteo)
            rutpunto(ssYteo)

            srow = Trim(Str(52 + (i * 7)))                          'formula que localiza la linea del vertice
            hojaInforme.Range("A" & srow).value = Val(ssX)
            hojaInforme.Range("B" & srow).value = Val(ssY)
            hojaInforme.Range("C" & srow).value = Val(ssZ)
            hojaInforme.Range("D" & srow).value = Val(ssXteo)
            hojaInforme.Range("E" & srow).value = Val(ssYteo)

            srow = Trim(Str(55 + (i * 7)))                          'formula que localiza la linea del vertice
            hojaInforme.Range("A" & srow).value = Val(ssPK)
            hojaInforme.Range("B" & srow).value = Val(ssPKteo)
            hojaInforme.Range("C" & srow).value = Val(ssdifPK)
            hojaInforme.Range("D" & srow).value = Val(ssdistancia)
            hojaInforme.Range("E" & srow).value = Val(ssdifCota)
        Next

        ' Vertices 4 to 7 restart at row 83 with the same seven-row step, e.g. i = 5 writes rows
        ' 90 and 93.
        For i = 4 To 7

            ssX = gridVertices(1, i).Value
            ssY = gridVertices(2, i).Value
            ssZ = gridVertices(3, i).Value
            ssPK = gridVertices(5, i).Value
            ssdistancia = gridVertices(4, i).Value
            ssdifPK = gridVertices(6, i).Value
            ssdifCota = gridVertices(7, i).Value

            ssPKteo = oCajon.mat_Vteo(i + 1, 0)                  'PK teorica
            ssXteo = oCajon.mat_Vteo(i + 1, 1)                  'Xteorica
            ssYteo = oCajon.mat_Vteo(i + 1, 2)                  'Yteorica

            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssPK)
            rutpunto(ssdistancia)
            rutpunto(ssdifPK)
            rutpunto(ssdifCota)
            rutpunto(ssPKteo)
            rutpunto(ssXteo)
            rutpunto(ssYteo)

            srow = Trim(Str(83 + ((i - 4) * 7)))                          'formula que localiza la linea del vertice
            hojaInforme.Range("A" & srow).value = Val(ssX)
            hojaInforme.Range("B" & srow).value = Val(ssY)
            hojaInforme.Range("C" & srow).value = Val(ssZ)
            hojaInforme.Range("D" & srow).value = Val(ssXteo)
            hojaInforme.Range("E" & srow).value = Val(ssYteo)

            srow = Trim(Str(86 + ((i - 4) * 7)))                          'formula que localiza la linea del vertice
            hojaInforme.Range("A" & srow).value = Val(ssPK)
            hojaInforme.Range("B" & srow).value = Val(ssPKteo)
            hojaInforme.Range("C" & srow).value = Val(ssdifPK)
            hojaInforme.Range("D" & srow).value = Val(ssdistancia)
            hojaInforme.Range("E" & srow).value = Val(ssdifCota)

        Next

        ' The ninth vertex (grid row 8, matrix row 9) has its own fixed rows, 113 for coordinates
        ' and 116 for PK data, outside both loops.
        ssX = gridVertices(1, 8).Value
        ssY = gridVertices(2, 8).Value
        ssZ = gridVertices(3, 8).Value
        ssPK = gridVertices(5, 8).Value
        ssdistancia = gridVertices(4, 8).Value
        ssdifPK = gridVertices(6, 8).Value
        ssdifCota = gridVertices(7, 8).Value
        ssPKteo = oCajon.mat_Vteo(8 + 1, 0)                  'PK teorica
        ssXteo = oCajon.mat_Vteo(8 + 1, 1)                  'Xteorica
        ssYteo = oCajon.mat_Vteo(8 + 1, 2)                  'Yteorica

        rutpunto(ssX)
        rutpunto(ssY)
        rutpunto(ssZ)
        rutpunto(ssPK)
        rutpunto(ssdistancia)
        rutpunto(ssdifPK)
        rutpunto(ssdifCota)
        rutpunto(ssPKteo)
        rutpunto(ssXteo)
        rutpunto(ssYteo)

        hojaInforme.Range("A113").value = Val(ssX)
        hojaInforme.Range("B113").value = Val(ssY)
        hojaInforme.Range("C113").value = Val(ssZ)
        hojaInforme.Range("D113").value = Val(ssXteo)
        hojaInforme.Range("E113").value = Val(ssYteo)

        hojaInforme.Range("A116").value = Val(ssPK)
        hojaInforme.Range("B116").value = Val(ssPKteo)
        hojaInforme.Range("C116").value = Val(ssdifPK)
        hojaInforme.Range("D116").value = Val(ssdistancia)
        hojaInforme.Range("E116").value = Val(ssdifCota)

        ' PC

        For i = 0 To gridPC.RowCount - 1

            ' Control points use seven-row blocks from row 121: the name on the first row,
            ' coordinates two rows below, and PK and distance five rows below, e.g. i = 1 writes
            ' rows 128, 130 and 133; the name is written as text.
            stbl_vertice = gridPC(0, i).Value
            ssX = gridPC(1, i).Value
            ssY = gridPC(2, i).Value
            ssZ = gridPC(3, i).Value
            ssdistancia = gridPC(4, i).Value
            ssPK = gridPC(5, i).Value

            rutpunto(ssX)
            rutpunto(ssY)
            rutpunto(ssZ)
            rutpunto(ssPK)
            rutpunto(ssdistancia)

            srow = Trim(Str(121 + i * 7))                          'formula que localiza la linea
            hojaInforme.Range("A" & srow).value = stbl_vertice

            srow = Trim(Str(123 + i * 7))                          'formula que localiza la linea
            hojaInforme.Range("A" & srow).value = Val(ssX)
            hojaInforme.Range("B" & srow).value = Val(ssY)
            hojaInforme.Range("C" & srow).value = Val(ssZ)

            srow = Trim(Str(126 + i * 7))                          'formula que localiza la linea
            hojaInforme.Range("A" & srow).value = Val(ssPK)
            hojaInforme.Range("D" & srow).value = Val(ssdistancia)


        Next
        ' Saving under the chosen name leaves the template file on disk unchanged.
        libroInforme.SaveAs(nomfichExport)        ' aplica el nombre.

        Finally
        hojaInforme = Nothing
        libroInforme = Nothing
        ' Quit ends the Excel instance started above whether or not SaveAs was reached.
        fichterm.Quit()                                 ' cierra el excel
        fichterm = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Looks up each text of the form with leeretiqueta under the "verticesXYZ" section: the window
    ''' caption, the check box and button captions, and frase0 to frase22. It must run before any
    ''' export, because the dialog filter and the messages are built from these fields.
    ''' </summary>
    Private Sub rut_cargarIdioma()

        Me.Text = leeretiqueta("verticesXYZ", "me")
        checkAplicaTolerancia.Text = leeretiqueta("verticesXYZ", "checkAplicaTolerancia")
        Button_Exportar.Text = leeretiqueta("verticesXYZ", "exportar")

        frase0 = leeretiqueta("verticesXYZ", "frase0")
        frase1 = leeretiqueta("verticesXYZ", "frase1")
        frase2 = leeretiqueta("verticesXYZ", "frase2")
        frase3 = leeretiqueta("verticesXYZ", "frase3")
        frase4 = leeretiqueta("verticesXYZ", "frase4")
        frase5 = leeretiqueta("verticesXYZ", "frase5")
        frase6 = leeretiqueta("verticesXYZ", "frase6")
        frase7 = leeretiqueta("verticesXYZ", "frase7")
        frase8 = leeretiqueta("verticesXYZ", "frase8")
        frase9 = leeretiqueta("verticesXYZ", "frase9")
        frase10 = leeretiqueta("verticesXYZ", "frase10")
        frase11 = leeretiqueta("verticesXYZ", "frase11")
        frase12 = leeretiqueta("verticesXYZ", "frase12")
        frase13 = leeretiqueta("verticesXYZ", "frase13")
        frase14 = leeretiqueta("verticesXYZ", "frase14")
        frase15 = leeretiqueta("verticesXYZ", "frase15")
        frase16 = leeretiqueta("verticesXYZ", "frase16")
        frase17 = leeretiqueta("verticesXYZ", "frase17")
        frase18 = leeretiqueta("verticesXYZ", "frase18")
        frase19 = leeretiqueta("verticesXYZ", "frase19")
        frase20 = leeretiqueta("verticesXYZ", "frase20")
        frase21 = leeretiqueta("verticesXYZ", "frase21")
        frase22 = leeretiqueta("verticesXYZ", "frase22")

    End Sub

    ''' <summary>
    ''' Clearing ColumnCount makes the grid generate its columns from tablaV when bound. The
    ''' settings below index columns 0 to 7, so they work only after DataSource is set and only if
    ''' the table has at least eight columns.
    ''' </summary>
    Private Sub inicializa_gridVertices()
        gridVertices.ColumnCount = 0
        gridVertices.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

        gridVertices.DataSource = tablaV

        gridVertices.Columns(0).Width = 60
        gridVertices.Columns(1).Width = 100
        gridVertices.Columns(2).Width = 100
        gridVertices.Columns(3).Width = 70
        gridVertices.Columns(4).Width = 70
        gridVertices.Columns(5).Width = 70
        gridVertices.Columns(6).Width = 70
        gridVertices.Columns(7).Width = 70

        gridVertices.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        gridVertices.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridVertices.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridVertices.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridVertices.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridVertices.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridVertices.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridVertices.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Column 0 stays grey even when selected and columns 1 to 7 stay white when selected, so
        ' selecting a row doesn't recolour the cells.
        gridVertices.Columns(0).DefaultCellStyle.BackColor = Color.Gainsboro                'change si(23Mayo2013)
        gridVertices.Columns(0).DefaultCellStyle.SelectionBackColor = Color.Gainsboro       'change no(29Junio2013)
        gridVertices.Columns(1).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)
        gridVertices.Columns(2).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)
        gridVertices.Columns(3).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)
        gridVertices.Columns(4).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)
        gridVertices.Columns(5).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)
        gridVertices.Columns(6).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)
        gridVertices.Columns(7).DefaultCellStyle.SelectionBackColor = Color.White           'change no(29Junio2013)

        ' Sorting is disabled on every column, so the displayed order stays the row order that the
        ' export loops read by number.
        gridVertices.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(6).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)
        gridVertices.Columns(7).SortMode = DataGridViewColumnSortMode.NotSortable           'change no(29Junio2013)

    End Sub

    ''' <summary>
    ''' Same setup as the vertex grid, bound to tablaG with six columns (0 to 5); its sort mode is
    ''' left at the default, and the export reads rows in their displayed order.
    ''' </summary>
    Private Sub inicializa_gridGPS()

        gridGPS.ColumnCount = 0
        gridGPS.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

        gridGPS.DataSource = tablaG

        gridGPS.Columns(0).Width = 60
        gridGPS.Columns(1).Width = 100
        gridGPS.Columns(2).Width = 100
        gridGPS.Columns(3).Width = 70
        gridGPS.Columns(4).Width = 70
        gridGPS.Columns(5).Width = 70

        gridGPS.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        gridGPS.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridGPS.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridGPS.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridGPS.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridGPS.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        gridGPS.Columns(0).DefaultCellStyle.BackColor = Color.Gainsboro                                     'change si(23Mayo2013)
        gridGPS.Columns(0).DefaultCellStyle.SelectionBackColor = Color.Gainsboro                                     'change no(29Junio2013)
        gridGPS.Columns(1).DefaultCellStyle.SelectionBackColor = Color.White                                     'change no(29Junio2013)
        gridGPS.Columns(2).DefaultCellStyle.SelectionBackColor = Color.White                                     'change no(29Junio2013)
        gridGPS.Columns(3).DefaultCellStyle.SelectionBackColor = Color.White                                     'change no(29Junio2013)
        gridGPS.Columns(4).DefaultCellStyle.SelectionBackColor = Color.White                                     'change no(29Junio2013)
        gridGPS.Columns(5).DefaultCellStyle.SelectionBackColor = Color.White                                     'change no(29Junio2013)

    End Sub

    ''' <summary>
    ''' Same setup bound to tablaC with six columns; the export reads as many rows as this grid
    ''' shows.
    ''' </summary>
    Private Sub inicializa_gridPcontrol()

        gridPC.ColumnCount = 0
        gridPC.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect

        gridPC.DataSource = tablaC

        gridPC.Columns(0).Width = 60
        gridPC.Columns(1).Width = 100
        gridPC.Columns(2).Width = 100
        gridPC.Columns(3).Width = 70
        gridPC.Columns(4).Width = 70
        gridPC.Columns(5).Width = 70

        gridPC.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        gridPC.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridPC.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridPC.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridPC.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        gridPC.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        gridPC.Columns(0).DefaultCellStyle.BackColor = Color.Gainsboro                      'change si(23Mayo2013)
        gridPC.Columns(0).DefaultCellStyle.SelectionBackColor = Color.Gainsboro                      'change no(29Junio2013)
        gridPC.Columns(1).DefaultCellStyle.SelectionBackColor = Color.White                           'change no(29Junio2013)
        gridPC.Columns(2).DefaultCellStyle.SelectionBackColor = Color.White                           'change no(29Junio2013)
        gridPC.Columns(3).DefaultCellStyle.SelectionBackColor = Color.White                           'change no(29Junio2013)
        gridPC.Columns(4).DefaultCellStyle.SelectionBackColor = Color.White                           'change no(29Junio2013)
        gridPC.Columns(5).DefaultCellStyle.SelectionBackColor = Color.White                           'change no(29Junio2013)
    End Sub

End Class
