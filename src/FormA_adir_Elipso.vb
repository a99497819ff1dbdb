''' <summary>
''' A form for defining a new ellipsoid from a name, the semi-major axis a, and either the
''' semi-minor axis b or the inverse flattening 1/f, with the other of those two worked out as the
''' user types. The two radio buttons choose which value is typed and which is derived. TextChanged
''' handlers recompute the derived value, and LostFocus handlers clamp typed values into fixed
''' ranges. Saving validates the fields, rejects a name already in the shared table
''' mattablaelipsoides, and appends a fixed-length record to a random-access file whose first record
''' holds the count. The shared vcadena1 is set to "guardar" on each save attempt and to "cancelar"
''' on cancel.
''' </summary>
Public Class FormAñadir_Elipso

    ''' <summary>
    ''' Message texts frase0 to frase11 are filled in Load; frase0 is the title of every message box
    ''' the form shows.
    ''' </summary>
    Dim frase0 As String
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


    Private Sub FormAñadir_Elipso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Editor Elipsoides"
        Label41.Text = "Nombre Elipsoide : "
        Button_Guardar.Text = "Guardar"
        Button_Cancelar.Text = "Cancelar"

        frase0 = "Atención."
        frase1 = "Faltan datos en la definición de Elipsoide."
        frase2 = " El valor de (a)  esta fuera de margenes."
        frase3 = " El valor de (b)  esta fuera de margenes."
        frase4 = "Este nombre de Elipsoide ya existe, debe cambiarlo."
        frase5 = "Elipsoide Guardado."
        frase6 = "El valor minimo de A es  6375000  ."
        frase7 = "El valor máximo de A es  6381000  ."
        frase8 = "El valor minimo de B es  6354000  ."
        frase9 = "El valor máximo de B es  6359000  ."
        frase10 = "El valor minimo de 1/f es  236  ."
        frase11 = "El valor máximo de 1/f es  398  ."
        textNomElip.Text = ""
        textAlocal.Text = ""
        textBlocal.Text = ""
        textachatalocal.Text = ""
        textNomElip.Focus()
        ' Checking opcion1F starts the form in 1/f mode, so a and 1/f are typed and b is derived
        ' and disabled.
        opcion1F.Checked = True

    End Sub

    ''' <summary>
    ''' The checks run in order, and the first one that fails clamps its field and returns. The user
    ''' must press Guardar again, so one press fixes at most one field. The 1/f range is checked in
    ''' both modes, so an empty 1/f field reads as Val 0 and is set to 236.
    ''' </summary>
    Private Sub Button_Guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Guardar.Click
        Dim longitud As Integer
        Dim archivos As Integer
        Dim resp As Integer
        Dim fso As Object
        Dim reg_elipsoide As regisElipsoide

        Dim posicion As Integer

        ' This is set before validation, so it stays "guardar" even when the save stops early.
        vcadena1 = "guardar"

        ' textAlocal is not trimmed here. A field holding only spaces passes this test, but Val
        ' returns 0, so the minimum check below rejects it.
        If Trim(textNomElip.Text) = "" Or textAlocal.Text = "" Or Trim(textBlocal.Text) = "" Then
            MsgBox(frase1, MsgBoxStyle.Exclamation, frase0)
            Exit Sub
        End If

        ' Val reads the leading numeric part of the text. For example, "6378137" passes both
        ' limits for a.
        If Val(textAlocal.Text) < 6375000 Then
            textAlocal.Text = "6375000"
            MsgBox(frase6, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textAlocal.Text) > 6381000 Then
            textAlocal.Text = "6381000"
            MsgBox(frase7, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textBlocal.Text) < 6354000 Then
            textBlocal.Text = "6354000"
            MsgBox(frase8, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textBlocal.Text) > 6359000 Then
            textBlocal.Text = "6359000"
            MsgBox(frase9, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textachatalocal.Text) < 236 Then
            textachatalocal.Text = "236"
            MsgBox(frase10, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textachatalocal.Text) > 398 Then
            textachatalocal.Text = "398"
            MsgBox(frase11, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textAlocal.Text) < 6375000 Or Val(textAlocal.Text) > 6381000 Then
            MsgBox(frase2, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Val(textBlocal.Text) < 6354000 Or Val(textBlocal.Text) > 6359000 Then
            MsgBox(frase3, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        Dim ssA As String = ""
        Dim ssB As String = ""

        ' The lookup writes posicion only when it finds a match, so -1 is the "not found" marker.
        posicion = -1
        rut_localizadatos_elipsoide(Trim(textNomElip.Text), ssA, ssB, posicion)
        If posicion <> -1 Then
            MsgBox(frase4, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If posicion = -1 Then

            ' Dir returns an empty string when the file does not exist. In that case the file is
            ' created with a header record 1 whose name field holds "1", so the first ellipsoid
            ' lands in record 2.
            fso = Dir(oProyecto.direccionbase & "\Geoides\Elipsoide2.tab")
            If fso = "" Then
                ' Len of the structure gives the record length that random-mode FileOpen needs;
                ' the same length is used on both opens.
                longitud = Len(reg_elipsoide)
                archivos = FreeFile()
                FileOpen(archivos, oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", OpenMode.Random, OpenAccess.ReadWrite, , longitud)
                reg_elipsoide.ecgElipsoide = "1"
                FilePut(archivos, reg_elipsoide, 1)
                FileClose(archivos)
            End If

            longitud = Len(reg_elipsoide)
            archivos = FreeFile()
            FileOpen(archivos, oProyecto.direccionbase & "\Geoides\Elipsoide2.tab", OpenMode.Random, OpenAccess.ReadWrite, , longitud)
            FileGet(archivos, reg_elipsoide, 1)
            ' The header's name field stores the number of the last used record as text.
            resp = Val(reg_elipsoide.ecgElipsoide)

            If posicion = -1 Then
                ' The buffer that held the header is reused for the new record. Only the name, a
                ' and b are stored; in 1/f mode b is the derived value with four decimals.
                reg_elipsoide.ecgElipsoide = Trim(textNomElip.Text)
                reg_elipsoide.ecgA = Trim(textAlocal.Text)
                reg_elipsoide.ecgB = Trim(textBlocal.Text)
                resp = resp + 1
                FilePut(archivos, reg_elipsoide, resp)
                ' Str puts a leading space before positive numbers, for example " 2", and Val
                ' ignores that space when the header is read back. The header also keeps the a and
                ' b just written, because the buffer is not cleared.
                reg_elipsoide.ecgElipsoide = Str(resp)
                FilePut(archivos, reg_elipsoide, 1)
                FileClose(archivos)
            End If

        End If

        MsgBox(frase5, MsgBoxStyle.Information, frase0)
        Me.Close()
    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        vcadena1 = "cancelar"
        Me.Close()
    End Sub

    ''' <summary>
    ''' A linear search over rows 1 to totmattablaelipsoides, comparing trimmed names in column 1
    ''' and returning columns 2 and 3 as a and b. The first match wins; ssA and ssB are cleared even
    ''' when nothing matches.
    ''' </summary>
    Private Sub rut_localizadatos_elipsoide(ByVal elipsoide As String, ByRef ssA As String, ByRef ssB As String, ByRef posicion As Integer)

        ssA = ""
        ssB = ""
        For i = 1 To totmattablaelipsoides
            If Trim(mattablaelipsoides(i, 1)) = Trim(elipsoide) Then
                ssA = mattablaelipsoides(i, 2)
                ssB = mattablaelipsoides(i, 3)
                posicion = i
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' In b mode, a and b are typed and 1/f is disabled and derived.
    ''' </summary>
    Private Sub opcionB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opcionB.CheckedChanged
        If opcionB.Checked = True Then
            textAlocal.Enabled = True
            textAlocal.BackColor = Color.White
            textBlocal.Enabled = True
            textBlocal.BackColor = Color.White
            textachatalocal.Enabled = False
            textachatalocal.BackColor = Color.Silver
        End If

    End Sub

    Private Sub opcion1F_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles opcion1F.CheckedChanged
        If opcion1F.Checked = True Then
            textAlocal.Enabled = True
            textAlocal.BackColor = Color.White
            textBlocal.Enabled = False
            textBlocal.BackColor = Color.Silver
            textachatalocal.Enabled = True
            textachatalocal.BackColor = Color.White
        End If
    End Sub


    ''' <summary>
    ''' An empty field is left alone; a value outside 6375000 to 6381000 is replaced by the nearer
    ''' limit.
    ''' </summary>
    Private Sub textAlocal_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textAlocal.LostFocus
        If Trim(textAlocal.Text) <> "" And Val(textAlocal.Text) < 6375000 Then
            textAlocal.Text = "6375000"
            MsgBox(frase6, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If

        If Trim(textAlocal.Text) <> "" And Val(textAlocal.Text) > 6381000 Then
            textAlocal.Text = "6381000"
            MsgBox(frase7, MsgBoxStyle.Information, frase0)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Runs on every keystroke in a, so the derived field follows partial input too.
    ''' </summary>
    Private Sub textAlocal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textAlocal.TextChanged

        Dim vA As String
        Dim vachatalocal As String
        Dim vBlocal As String
        Dim vB As Double
        Dim vachatalocall As Double

        If opcion1F.Checked = True Then
            ' Both values must be nonzero, which keeps the division by 1/f defined.
            If Val(textAlocal.Text) <> 0 And Val(textachatalocal.Text) <> 0 Then
                vA = textAlocal.Text
                vachatalocal = textachatalocal.Text
                ' b = a − a/(1/f). For example, a = 6378137 and 1/f = 298.257223563 give a/(1/f) ≈
                ' 21384.6858, so b ≈ 6356752.3142.
                vB = Val(vA) - ((Val(vA)) / Val(vachatalocal))
                ' Setting b fires textBlocal_TextChanged, which acts only in b mode, so the two
                ' handlers do not loop.
                textBlocal.Text = Format(vB, "0.0000")
            End If
        End If

        If opcionB.Checked = True Then
            If Val(textAlocal.Text) <> 0 And Val(textBlocal.Text) <> 0 Then
                vA = textAlocal.Text
                vBlocal = textBlocal.Text
                ' f = (a − b)/a, and the field shows 1/f. For example, a = 6378137 and b =
                ' 6356752.3142 give f ≈ 0.0033528, so 1/f ≈ 298.257. If a equals b, f is 0 and the
                ' Double division gives Infinity rather than an error.
                vachatalocall = (Val(vA) - Val(vBlocal)) / Val(vA)
                textachatalocal.Text = Format(1 / vachatalocall, "0.000000")

            End If
        End If

    End Sub

    Private Sub textBlocal_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBlocal.LostFocus
        ' Limits for b are applied here only when b mode is on.
        If opcionB.Checked = True Then
            If Trim(textBlocal.Text) <> "" And Val(textBlocal.Text) < 6354000 Then
                ' Replacing the text fires textBlocal_TextChanged, which recomputes 1/f from the
                ' clamped b.
                textBlocal.Text = "6354000"
                MsgBox(frase8, MsgBoxStyle.Information, frase0)
                Exit Sub
            End If
        End If

        If opcionB.Checked = True Then
            If Trim(textBlocal.Text) <> "" And Val(textBlocal.Text) > 6359000 Then
                textBlocal.Text = "6359000"
                MsgBox(frase9, MsgBoxStyle.Information, frase0)
                Exit Sub
            End If
        End If
    End Sub


    ''' <summary>
    ''' Repeats the b-mode branch of textAlocal_TextChanged, so editing either a or b refreshes 1/f.
    ''' Writing 1/f fires its own TextChanged, which acts only in 1/f mode.
    ''' </summary>
    Private Sub textBlocal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textBlocal.TextChanged

        Dim vA As String
        Dim vBlocal As String
        Dim vachatalocal As Double
        If opcionB.Checked = True Then
            If Val(textAlocal.Text) <> 0 And Val(textBlocal.Text) <> 0 Then
                vA = textAlocal.Text
                vBlocal = textBlocal.Text
                vachatalocal = (Val(vA) - Val(vBlocal)) / Val(vA)
                textachatalocal.Text = Format(1 / vachatalocal, "0.000000")
            End If
        End If

    End Sub

    Private Sub textachatalocal_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textachatalocal.LostFocus

        ' Limits for 1/f are applied here only when 1/f mode is on.
        If opcion1F.Checked = True Then
            If Trim(textachatalocal.Text) <> "" And Val(textachatalocal.Text) < 236 Then
                ' The clamped text fires textachatalocal_TextChanged, which recomputes b from it.
                textachatalocal.Text = "236"
                MsgBox(frase10, MsgBoxStyle.Information, frase0)
                Exit Sub
            End If
        End If

        If opcion1F.Checked = True Then
            If Trim(textachatalocal.Text) <> "" And Val(textachatalocal.Text) > 398 Then
                textachatalocal.Text = "398"
                MsgBox(frase11, MsgBoxStyle.Information, frase0)
                Exit Sub
            End If
        End If
    End Sub

    Private Sub textachatalocal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textachatalocal.TextChanged

        Dim vA As String
        Dim vachatalocal As String
        Dim vBlocal As Double
        If opcion1F.Checked = True Then
            If Val(textAlocal.Text) <> 0 And Val(textachatalocal.Text) <> 0 Then
                vA = textAlocal.Text
                vachatalocal = textachatalocal.Text
                ' For example, a = 6378000 and 1/f = 300 give a/300 = 21260, so b shows
                ' 6356740.0000.
                vBlocal = Val(vA) - ((Val(vA)) / Val(vachatalocal))
                textBlocal.Text = Format(vBlocal, "0.0000")
            End If
        End If
    End Sub
End Class
