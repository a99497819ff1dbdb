' Extends a license held on a hardware key in two steps. First a request code is built: the key id
' and stored license dates are mixed with random digits, scrambled by deform, shown in eight
' boxes, and can be saved to a file as two dash-joined lines. The reply file is then loaded into
' eight other boxes. The extend button unscrambles them with forma, checks the embedded id against
' the key now attached, and writes rebuilt date strings with grabar_llave. Labels, messages and
' dialog filters are loaded once at Load by rut_cargarIdioma.
Imports Colocación_Bloques_1.Modul_rutinas
Imports Colocación_Bloques_1.Modul_clau
Imports System.Math

Public Class Form_ampliaciónLicencias

    ''' <summary>
    ''' Localized messages and dialog filters, empty until rut_cargarIdioma runs at Load; frase0 is
    ''' the caption of every message box shown here.
    ''' </summary>
    Dim frase3, frase4, frase5, frase6, frase7, frase8 As String
    Dim frase0, frase9, frase10 As String


    ''' <summary>
    ''' Loading the texts here means every button handler below sees its frase fields already
    ''' filled.
    ''' </summary>
    Private Sub Form_ampliaciónLicencias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rut_cargarIdioma()
    End Sub


    Private Sub Button_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Salir.Click
        Me.Hide()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the request code in two blocks, each scrambled by deform and split across four boxes;
    ''' nothing is produced when no matching key is reported.
    ''' </summary>
    Private Sub Button_GenerarID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GenerarID.Click
        Dim randomclass As New Random()
        Dim dia15, dia28, dia4, dia1, dia2, dia3, dia5, dia6, dia7, dia8, dia9, dia10 As String
        Dim indice, Aleatorio As Integer
        Dim aleat1 As String

        Dim FechasLicencia, FechasVto, FechasAmp, fecha4, fecha5, fecha6, idHasp As String
        Dim extra7, extra8, extra9, copia7, copia8, copia9 As String

        Dim coincide_idHasp_llave As Boolean
        Dim textocompleto, textoide As String
        coincide_idHasp_llave = False
        Panel1.Focus()

        idHasp = ""
        '-- Detecta el idHasp de la LLAVE ---
        recupera_IdHasp_llave(idHasp, coincide_idHasp_llave)
        ' With no matching key the handler leaves the boxes and grupo2 untouched, without any
        ' message.
        If coincide_idHasp_llave = False Then
            Exit Sub
        End If
        '-- si son menores de 10 caracteres rellempos con ceros por la dcha --
        Do While Len(idHasp) < 10
            ' Pads the id on the right with "0" to ten characters, e.g. "1234567" becomes
            ' "1234567000"; a longer id is kept whole, which shifts every later position in the
            ' block.
            idHasp = idHasp & "0"
        Loop

        FechasLicencia = ""
        FechasVto = ""
        FechasAmp = ""
        fecha4 = ""
        fecha5 = ""
        fecha6 = ""
        extra7 = ""
        extra8 = ""
        extra9 = ""
        Obtener_FechasLicencia_clau(FechasLicencia, FechasVto, FechasAmp, fecha4, fecha5, fecha6, extra7, extra8, extra9)
        ' Fixed-position slices: FechasAmp gives characters 1-2, 4-5 and 7-10, while fecha4 to
        ' fecha6 give 1-2, 4-5 and 9-10, so these strings must keep that exact layout.
        dia15 = Mid(FechasAmp, 1, 2)
        dia28 = Mid(FechasAmp, 4, 2)
        dia2 = Mid(FechasAmp, 7, 4)

        dia3 = Mid(fecha4, 1, 2)
        dia8 = Mid(fecha4, 4, 2)
        dia7 = Mid(fecha4, 9, 2)

        dia4 = Mid(fecha5, 1, 2)
        dia9 = Mid(fecha5, 4, 2)
        dia1 = Mid(fecha5, 9, 2)

        dia5 = Mid(fecha6, 1, 2)
        dia6 = Mid(fecha6, 4, 2)
        dia10 = Mid(fecha6, 9, 2)

        copia7 = extra7
        copia8 = extra8
        copia9 = extra9

        '-- deforma(textocompleto_aleatorio, textoide) para pasar a 4 cuadros
        aleat1 = ""
        For indice = 1 To 10
            ' The upper bound of Random.Next is exclusive, so each random character is a digit
            ' from "0" to "8".
            Aleatorio = randomclass.Next(48, 57)
            aleat1 = aleat1 & Chr(Aleatorio)
        Next
        ' First block is 10 id characters, 4 random, 2, 4 random, 2, 1 random, 4 and 1 random, 28
        ' in all; deform keeps the length, so it splits into four 7-character boxes, and its
        ' random last digit picks the offset.
        textocompleto = idHasp & Mid(aleat1, 1, 4) & dia15 & Mid(aleat1, 5, 4) & dia28 & Mid(aleat1, 9, 1) & dia2 & Mid(aleat1, 10, 1)
        textoide = ""
        deform(textocompleto, textoide)
        Textid1.Text = Mid(textoide, 1, 7)
        Textid2.Text = Mid(textoide, 8, 7)
        Textid3.Text = Mid(textoide, 15, 7)
        Textid4.Text = Mid(textoide, 22, 7)


        '-- generamos lo mismo para los otros 4 cuadros --
        aleat1 = ""
        For indice = 1 To 10
            Aleatorio = randomclass.Next(48, 57)
            aleat1 = aleat1 & Chr(Aleatorio)
        Next
        ' Second block interleaves the fecha4 to fecha6 slices with the extra values and ends in a
        ' random digit, which deform uses as its offset selector; the boxes read 32 characters
        ' from the result.
        textocompleto = dia3 & Mid(aleat1, 1, 1) & dia4 & copia9 & dia5 & dia9 & dia7 & copia7 & dia6 & dia8 & copia8 & dia10 & dia1 & Mid(aleat1, 9, 1)

        textoide = ""
        deform(textocompleto, textoide)

        Textid5.Text = Mid(textoide, 1, 8)
        Textid6.Text = Mid(textoide, 9, 8)
        Textid7.Text = Mid(textoide, 17, 8)
        Textid8.Text = Mid(textoide, 25, 8)


        '--- validamos que los textos G1 a G8 sean todos de la misma longitud
        If Len(Textid1.Text) = 7 And Len(Textid2.Text) = 7 And Len(Textid3.Text) = 7 And Len(Textid4.Text) = 7 _
            And Len(Textid1.Text) = 7 And Len(Textid2.Text) = 7 And Len(Textid3.Text) = 7 And Len(Textid4.Text) = 7 Then
            ' The reply section becomes usable only once the first four boxes each hold exactly
            ' seven characters.
            grupo2.Enabled = True
        End If
        '--------------------------------------------------------------
    End Sub
    ''' <summary>
    ''' Saves the request: the first four boxes on one line and the last four on the next, each
    ''' joined with "-".
    ''' </summary>
    Private Sub eligeFichID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eligeFichID.Click
        Dim texto1 As String
        Dim fichString As Integer

        Panel1.Focus()
        dialogopeticionID.FileName = ""
        dialogopeticionID.Filter = frase3

        If dialogopeticionID.ShowDialog() = Windows.Forms.DialogResult.OK Then
            nomfichID.Text = dialogopeticionID.FileName
            Panel1.Focus()
            If Trim(nomfichID.Text) = "" Then
                MsgBox(frase4, MsgBoxStyle.Information, frase0)
                Exit Sub
            End If

            fichString = FreeFile()
            ' OpenMode.Output creates the file or overwrites an existing one.
            FileOpen(fichString, nomfichID.Text, OpenMode.Output)
            texto1 = Textid1.Text & "-" & Textid2.Text & "-" & Textid3.Text & "-" & Textid4.Text
            PrintLine(fichString, texto1)
            texto1 = Textid5.Text & "-" & Textid6.Text & "-" & Textid7.Text & "-" & Textid8.Text
            PrintLine(fichString, texto1)

            FileClose(fichString)
            MsgBox(frase5 & nomfichID.Text & frase6, MsgBoxStyle.Information, frase0)
            Panel1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Loads a reply file into the eight reply boxes, expecting pairs of lines with four
    ''' dash-separated parts each.
    ''' </summary>
    Private Sub eligeFichCLV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eligeFichCLV.Click
        Dim entrada, auxi() As String
        Dim fichString As Integer

        Panel1.Focus()
        nomfichCLV.Text = ""

        ' With CheckFileExists off the dialog can return a name that does not exist, and FileOpen
        ' in Input mode then throws.
        dialogoampliacionCLV.CheckFileExists = False
        dialogoampliacionCLV.FileName = ""
        dialogoampliacionCLV.Filter = frase9

        If dialogoampliacionCLV.ShowDialog() = Windows.Forms.DialogResult.OK Then
            nomfichCLV.Text = dialogoampliacionCLV.FileName
            Panel1.Focus()
            If Trim(nomfichCLV.Text) = "" Then
                MsgBox(frase10, MsgBoxStyle.Information, frase0)
                Exit Sub
            End If

            fichString = FreeFile()
            FileOpen(fichString, nomfichCLV.Text, OpenMode.Input)

            ' Each pass reads two lines, so with several pairs only the last pair stays in the
            ' boxes; a line with fewer than three dashes makes auxi(3) throw, and an odd line
            ' count makes the second LineInput read past the end.
            Do While Not EOF(fichString)
                entrada = LineInput(fichString)
                auxi = Split(entrada, "-")
                TextCLV1.Text = Trim(auxi(0))
                TextCLV2.Text = Trim(auxi(1))
                TextCLV3.Text = Trim(auxi(2))
                TextCLV4.Text = Trim(auxi(3))
                entrada = LineInput(fichString)
                auxi = Split(entrada, "-")
                TextCLV5.Text = Trim(auxi(0))
                TextCLV6.Text = Trim(auxi(1))
                TextCLV7.Text = Trim(auxi(2))
                TextCLV8.Text = Trim(auxi(3))

            Loop
            FileClose(fichString)
        End If
    End Sub

    ''' <summary>
    ''' Decodes the reply, checks its key id, then writes the new dates to the key; the steps must
    ''' run in this order because a mismatch stops before anything is written.
    ''' </summary>
    Private Sub Button_Ampliar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ampliar.Click
        Dim textocambio, modulo1, modulo2, modulo3, modulo4, modulo5, modulo6, modulo7 As String
        Dim textocambio2, textofecha As String
        Dim coincide_idHasp_llave As Boolean

        Dim FechasLicencia, FechasVto, FechasAmp, s As String
        Dim fecha4, fecha5, fecha6, extra7, extra8, extra9 As String
        Dim dia28, dia9, dia5, dia6 As String
        Dim dia10, dia16, dia17, dia11, dia12, dia13, dia20, dia30, dia31, dia32, dia21 As String

        Panel1.Focus()

        ' Only the second four reply boxes are required to be non-empty here.
        If Trim(TextCLV5.Text) = "" Or Trim(TextCLV6.Text) = "" Or Trim(TextCLV7.Text) = "" Or (Trim(TextCLV8.Text) = "") Then
            Exit Sub
        End If

        s = TextCLV1.Text & TextCLV2.Text & TextCLV3.Text & TextCLV4.Text
        textocambio = ""
        textocambio2 = ""
        ' forma drops the trailing offset digit, so textocambio is one character shorter than s;
        ' the id is rebuilt from characters 4-6, 9-11 and 17-20, ten in all.
        forma(s, textocambio)
        modulo1 = Mid(textocambio, 4, 3) & Mid(textocambio, 9, 3) & Mid(textocambio, 17, 4)
        modulo3 = Mid(textocambio, 7, 2)
        modulo7 = Mid(textocambio, 15, 2)
        modulo4 = Mid(textocambio, 23, 4)

        textocambio2 = ""
        ' The match flag is not read here; the id comparison below is the only check, with the id
        ' padded exactly as in the request.
        recupera_IdHasp_llave(textocambio2, coincide_idHasp_llave)             ' ----  reescribimos la variable de control de idllavehasp
        Do While Len(textocambio2) < 10
            textocambio2 = textocambio2 & "0"
        Loop

        If Trim(modulo1) <> Trim(textocambio2) Then
            MsgBox(frase7, MsgBoxStyle.Critical, frase0)
            Exit Sub
        End If

        FechasLicencia = ""
        FechasVto = ""
        FechasAmp = ""
        fecha4 = "" : fecha5 = "" : fecha6 = ""
        extra7 = "" : extra8 = "" : extra9 = ""

        Obtener_FechasLicencia_clau(FechasLicencia, FechasVto, FechasAmp, fecha4, fecha5, fecha6, extra7, extra8, extra9)

        ' FechasVto is sliced at 1-2, 4-5 and 7-10, like FechasAmp in the request.
        dia10 = Mid(FechasVto, 1, 2)
        dia16 = Mid(FechasVto, 4, 2)
        dia17 = Mid(FechasVto, 7, 4)
        dia11 = modulo3
        dia12 = modulo7
        dia13 = modulo4
        dia20 = dia10
        dia30 = dia16
        dia31 = dia17
        dia32 = "00"
        dia21 = "00"
        ' Date record layout: the 8 FechasVto characters, 2+2+4 decoded characters, the same 8
        ' FechasVto characters again, "00", "00", then FechasLicencia.
        textofecha = dia10 & dia16 & dia17 & dia11 & dia12 & dia13 & dia20 & dia30 & dia31 & dia32 & dia21 & FechasLicencia  ' grabamos la fecha amp

        '-- GRABAMOS LA AMPLIACION ---
        s = TextCLV5.Text & TextCLV6.Text & TextCLV7.Text & TextCLV8.Text
        textocambio = ""
        forma(s, textocambio)
        ' The second reply block is cut into slices and reassembled in a fixed order: 1-2, 22-23,
        ' 14-15, 16-19, 4-5, 12-13, 30-31, 24-27, 10-11, 20-21, 28-29, 6-9, thirty characters in
        ' all.
        modulo1 = Mid(textocambio, 1, 2)
        modulo2 = Mid(textocambio, 22, 2)
        modulo3 = Mid(textocambio, 14, 2)
        modulo4 = Mid(textocambio, 16, 4)
        modulo5 = Mid(textocambio, 4, 2)
        modulo6 = Mid(textocambio, 12, 2)
        modulo7 = Mid(textocambio, 30, 2)
        s = Mid(textocambio, 24, 4)
        dia9 = Mid(textocambio, 10, 2)
        dia5 = Mid(textocambio, 20, 2)
        dia6 = Mid(textocambio, 28, 2)
        dia28 = Mid(textocambio, 6, 4)
        textocambio2 = modulo1 & modulo2 & modulo3 & modulo4 & modulo5 & modulo6 & modulo7 & s & dia9 & dia5 & dia6 & dia28
        ' Both the date record and the reordered block go to the key in one call, and only then is
        ' the success message shown.
        grabar_llave(textofecha, textocambio2)

        MsgBox(frase8, MsgBoxStyle.Information, frase0)
    End Sub
    ''' <summary>
    ''' Scrambles a string by shifting each character code by a position-dependent offset plus a
    ''' value chosen by the last character, which must be a digit or the Integer conversion throws.
    ''' </summary>
    Private Sub deform(ByVal textocompleto As String, ByRef frase As String)        ' deforma el texto
        Dim multiply As Integer
        Dim valorant, valor As Integer
        Dim letra As String
        Dim indi As Integer

        multiply = Mid(textocompleto, Len(textocompleto), 1)  ' recuperamos el valor del ultimo caracter
        valor = Mid(Str(3 * multiply), Len(Str(3 * multiply)), 1)   ' recuperamos el ultimo caracter
        ' These assignments cover every digit, so the table fixes valor; e.g. a trailing 7 gives
        ' valor 5.
        If multiply = 0 Then valor = 2
        If multiply = 1 Then valor = 4
        If multiply = 2 Then valor = 8
        If multiply = 3 Then valor = 3
        If multiply = 4 Then valor = 1
        If multiply = 5 Then valor = 0
        If multiply = 6 Then valor = 9
        If multiply = 7 Then valor = 5
        If multiply = 8 Then valor = 6
        If multiply = 9 Then valor = 7

        frase = ""
        ' The last character is skipped here and re-appended below. With valor 5, index 1 adds 29,
        ' indexes 2 and 6 add 0, index 3 adds 57, indexes 4-5 add 56, 7-9 add 26, 10-15 add 62,
        ' and 16 onward add 22; e.g. "3" (51) at index 1 becomes "P" (80).
        For indi = 1 To Len(textocompleto) - 1
            letra = Mid(textocompleto, indi, 1)
            valorant = Asc(letra)
            If indi = 1 Then
                valorant = valorant + 24 + valor
            End If
            If indi = 2 Then
                valorant = valorant + 0
            End If
            If indi = 3 Then
                valorant = valorant + 52 + valor
            End If
            If indi >= 4 And indi < 6 Then
                valorant = valorant + 51 + valor
            End If
            If indi = 6 Then
                valorant = valorant + 0
            End If
            If indi > 6 And indi < 10 Then
                valorant = valorant + 21 + valor
            End If
            If indi >= 10 And indi < 16 Then
                valorant = valorant + 57 + valor
            End If
            If indi >= 16 Then
                valorant = valorant + 17 + valor
            End If
            If valorant < 35 Then
                Stop
                valorant = 35 + indi + valor
            End If

            letra = Chr(valorant)
            frase = frase & letra
        Next indi
        ' Appending the digit lets forma recover the same valor, and keeps the output the same
        ' length as the input.
        frase = frase & Trim(Str(multiply))
    End Sub

    ''' <summary>
    ''' Undoes deform by subtracting the same offsets, with valor taken from the trailing digit;
    ''' unlike deform it does not re-append that digit, so the output is one character shorter.
    ''' </summary>
    Private Sub forma(ByVal textocompleto As String, ByRef frase As String)        ' restaura el texto deformado
        Dim multiply As Integer
        Dim valorant, valor As Integer
        Dim letra As String
        Dim indi As Integer

        multiply = Mid(textocompleto, Len(textocompleto), 1)  ' recuperamos el valor del ultimo caracter
        valor = Mid(Str(3 * multiply), Len(Str(3 * multiply)), 1)   ' recuperamos el ultimo caracter
        If multiply = 0 Then valor = 2
        If multiply = 1 Then valor = 4
        If multiply = 2 Then valor = 8
        If multiply = 3 Then valor = 3
        If multiply = 4 Then valor = 1
        If multiply = 5 Then valor = 0
        If multiply = 6 Then valor = 9
        If multiply = 7 Then valor = 5
        If multiply = 8 Then valor = 6
        If multiply = 9 Then valor = 7

        frase = ""
        ' Same position bands as deform with the signs reversed; e.g. "P" (80) at index 1 with
        ' trailing 7 gives 80-29=51, "3".
        For indi = 1 To Len(textocompleto) - 1
            letra = Mid(textocompleto, indi, 1)
            valorant = Asc(letra)
            If indi = 1 Then
                valorant = valorant - 24 - valor
            End If
            If indi = 2 Then
                valorant = valorant - 0
            End If
            If indi = 3 Then
                valorant = valorant - 52 - valor
            End If
            If indi >= 4 And indi < 6 Then
                valorant = valorant - 51 - valor
            End If
            If indi = 6 Then
                valorant = valorant - 0
            End If
            If indi > 6 And indi < 10 Then
                valorant = valorant - 21 - valor
            End If
            If indi >= 10 And indi < 16 Then
                valorant = valorant - 57 - valor
            End If
            If indi >= 16 Then
                valorant = valorant - 17 - valor
            End If
            If valorant < 35 Then
                Stop
                valorant = 35 - indi - valor
            End If

            letra = Chr(valorant)
            frase = frase & letra
        Next indi
    End Sub

    ''' <summary>
    ''' Reads every caption, message and file filter from the "Amplia_licencias" section through
    ''' leeretiqueta, one key per control or frase field.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("Amplia_licencias", "me")

        grupo1.Text = leeretiqueta("Amplia_licencias", "grupo1")
        Button_GenerarID.Text = leeretiqueta("Amplia_licencias", "generarID")
        grupo2.Text = leeretiqueta("Amplia_licencias", "grupo2")
        grupo3.Text = leeretiqueta("Amplia_licencias", "grupo3")
        Button_Ampliar.Text = leeretiqueta("Amplia_licencias", "ampliar")
        Button_Salir.Text = leeretiqueta("Amplia_licencias", "salir")

        frase0 = leeretiqueta("Amplia_licencias", "frase0")
        frase3 = leeretiqueta("Amplia_licencias", "frase3")
        frase4 = leeretiqueta("Amplia_licencias", "frase4")
        frase5 = leeretiqueta("Amplia_licencias", "frase5")
        frase6 = leeretiqueta("Amplia_licencias", "frase6")
        frase7 = leeretiqueta("Amplia_licencias", "frase7")
        frase8 = leeretiqueta("Amplia_licencias", "frase8")
        frase9 = leeretiqueta("Amplia_licencias", "frase9")
        frase10 = leeretiqueta("Amplia_licencias", "frase10")
    End Sub

End Class
