''' <summary>
''' Lets the user choose an interface language from the .ini files in the project's Idiomas folder.
''' On load, it collects the file names and reads each file's "lenguaje" key from section "idioma".
''' It stores up to ten file/language pairs in listLenguajes and shows the first five as option
''' buttons, checking the one that matches the project's current language. Accepting copies the
''' checked pair into oProyecto and saves the configuration. The resize handler keeps both buttons
''' near the bottom edge.
''' </summary>
Public Class Form_Idioma

    ''' <summary>
    ''' Rows 1 to y hold a language file name in column 1 and its display name in column 2; row 0
    ''' and column 0 stay unused.
    ''' </summary>
    Dim listLenguajes(10, 2) As String

    Private Sub Form_Idioma_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i As Integer
        Dim LFC_ini As New CIniArray  'clase para manejar ficheros ini
        Dim ficheroini As String
        Dim lenguaje As String
        Dim numfiles As Integer
        Dim f, y As Integer
        Dim fichero(10) As String


        numfiles = 0

        'comprueba que existen ficheros de idiomas
        ficheroini = ""
        ficheroini = Dir(Trim(oProyecto.direccionbase & "\Idiomas\" & "" & "" & "*.ini"), FileAttribute.Normal)
        ' With no .ini file, the option buttons keep their designer state, since the code that
        ' hides them is skipped.
        If ficheroini = "" Then Exit Sub

        Do
            numfiles = numfiles + 1
            ' fichero starts with slots 1 to 10; each file past the tenth grows it by one slot.
            If numfiles > UBound(fichero) Then ReDim Preserve fichero(numfiles)
            fichero(numfiles) = ficheroini
            ficheroini = Dir()
        Loop Until ficheroini = ""

        For f = 1 To numfiles
            ficheroini = fichero(f)
            lenguaje = ""
            lenguaje = LFC_ini.IniGet(oProyecto.direccionbase & "\Idiomas\" & ficheroini, "idioma", "lenguaje", "")
            ' Files lacking the key are skipped, and y, which starts at 0, stops at 10 because
            ' listLenguajes has rows only up to 10.
            If lenguaje <> "" And y < 10 Then
                y = y + 1
                listLenguajes(y, 1) = ficheroini 'fichero
                listLenguajes(y, 2) = lenguaje 'lenguaje
            End If
        Next f

        opcion1.Visible = False
        opcion2.Visible = False
        opcion3.Visible = False
        opcion4.Visible = False
        opcion5.Visible = False

        If y >= 1 Then
            opcion1.Visible = True
            opcion1.Text = listLenguajes(1, 2)
        End If
        If y >= 2 Then
            opcion2.Visible = True
            opcion2.Text = listLenguajes(2, 2)
        End If
        If y >= 3 Then
            opcion3.Visible = True
            opcion3.Text = listLenguajes(3, 2)
        End If
        If y >= 4 Then
            opcion4.Visible = True
            opcion4.Text = listLenguajes(4, 2)
        End If
        If y >= 5 Then
            opcion5.Visible = True
            opcion5.Text = listLenguajes(5, 2)
        End If

        ' Height grows 30 per visible option: three languages give 100 + 90 = 190, and anything
        ' above five gives 250.
        Me.Height = 100 + (Math.Min(y, 5) * 30)

        For i = 1 To y
            ' Only rows 1 to 5 have a button, so a current language found in rows 6 to 10 leaves
            ' nothing checked.
            If oProyecto.idioma = listLenguajes(i, 2) Then
                If i = 1 Then opcion1.Checked = True
                If i = 2 Then opcion2.Checked = True
                If i = 3 Then opcion3.Checked = True
                If i = 4 Then opcion4.Checked = True
                If i = 5 Then opcion5.Checked = True
            End If
        Next

    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click

        ' If no option is checked, oProyecto keeps its values, but the configuration is still
        ' saved.
        If opcion1.Checked = True Then
            oProyecto.Fichidioma = listLenguajes(1, 1)
            oProyecto.idioma = listLenguajes(1, 2)
        End If
        If opcion2.Checked = True Then
            oProyecto.Fichidioma = listLenguajes(2, 1)
            oProyecto.idioma = listLenguajes(2, 2)
        End If
        If opcion3.Checked = True Then
            oProyecto.Fichidioma = listLenguajes(3, 1)
            oProyecto.idioma = listLenguajes(3, 2)
        End If
        If opcion4.Checked = True Then
            oProyecto.Fichidioma = listLenguajes(4, 1)
            oProyecto.idioma = listLenguajes(4, 2)
        End If
        If opcion5.Checked = True Then
            oProyecto.Fichidioma = listLenguajes(5, 1)
            oProyecto.idioma = listLenguajes(5, 2)
        End If

        oProyecto.GuardarConfiguracion(oProyecto.archivoini)

    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        Hide()
        Close()
    End Sub
    Private Sub Form_Idioma_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Button_Aceptar.Left = 85
        ' Both buttons sit 60 pixels above the bottom, so they follow the height set in Load.
        Button_Aceptar.Top = Me.Height - 60
        Button_Cancelar.Left = 170
        Button_Cancelar.Top = Me.Height - 60
    End Sub

End Class
