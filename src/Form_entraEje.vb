''' <summary>
''' Builds a straight alignment file from two points that the user types in. It also keeps track of
''' the name of the file it creates. Load fills the captions and the three message texts. The
''' selector button fills the file-name box through a file dialog. Accept reads the start and end
''' coordinates, works out the length and the angle, and writes four fixed-width lines to the file:
''' a header, a start row, a straight row and an end row. The shared variable nomEixcreat is set to
''' the file name when the file has been written, and to an empty string on cancel.
''' </summary>
Public Class Form_entraEje

    ''' <summary>
    ''' Holds the trimmed file name that Accept opens for writing.
    ''' </summary>
    Dim nomfichEje As String = ""
    ''' <summary>
    ''' These three phrases are the message-box caption, the warning for an empty name and the
    ''' success text. They stay Nothing until Load has called rut_cargarIdioma.
    ''' </summary>
    Dim frase0 As String
    Dim frase1 As String
    Dim frase2 As String

    Private Sub Form_entraEje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rut_cargarIdioma()
    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        ' Clearing nomEixcreat tells the code that reads it that no axis was created.
        nomEixcreat = ""
        Me.Hide()
        Me.Close()


    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click

        ' Objetivo: Esta rutina escribirá en un fichero *.MPL las coordenadas del principio y del
        '           final del eje a crear, así como los radios de las tangencias iniciales y finales,
        '           la longitud, el parámetro A y el nombre del fichero. En este programa
        '           el radio inicial y final SIEMPRE seran CERO
        '



        ' *****************************************************************************************
        ' ****************************** Leer y comprobar datos ***********************************
        ' *****************************************************************************************
        '
        Dim xini, xfin As Double
        Dim yini, yfin As Double
        Dim angulo As Double
        Dim longit As Double
        Dim nroFichero As Integer
        Dim sFrase As String

        Dim pki As String = ""
        Dim xiFichero As String = ""
        Dim yiFichero As String = ""
        Dim acim As String
        Dim longi As String
        Dim r1i As String
        Dim A As String

        ' Comprobamos que hay algo en el texto del nombre del fichero.
        acim = ""
        r1i = ""
        A = ""
        longi = ""
        ' A blank or all-space name stops the routine before any file is opened.
        If Trim(txtFicheroEje.Text) = "" Then
            MsgBox(frase1, vbInformation, frase0)
            Exit Sub
        End If

        ' Leo los datos del formulario
        xini = Val(txtX1.Text)
        yini = Val(txtY1.Text)
        xfin = Val(txtX2.Text)
        yfin = Val(txty2.Text)

        ' If the two points are the same, the axis would have zero length. The routine returns
        ' with no message and no file, and the form stays open.
        If xini = xfin And yini = yfin Then
            Exit Sub
        End If



        ' *****************************************************************************************
        ' ***************************** Calcula rectas y circulos *********************************
        ' *****************************************************************************************
        '
        ' Calculo la longitud del eje.
        longit = Math.Sqrt((xini - xfin) ^ 2 + (yini - yfin) ^ 2)

        ' Calculamos el angulo que une el punto inicial y el final
        halla_angulo_centesimal(xini, yini, xfin, yfin, angulo)

        ' *****************************************************************************************
        ' ********************************** Cabecera *********************************************
        ' *****************************************************************************************
        '
        ' Obtengo el puntero a la entrada de escritura de archivo
        nroFichero = FreeFile()

        nomfichEje = Trim(txtFicheroEje.Text)
        ' Abre fichero y cabecera
        FileOpen(nroFichero, nomfichEje, OpenMode.Output)
        ' Graba eje en fichero
        sFrase = "Ali      PK              X              Y          Acimut        Longitud       Radio     Param.A"
        PrintLine(nroFichero, sFrase)

        ' *****************************************************************************************
        ' ********************************** Principio *******************************************
        ' *****************************************************************************************
        '
        Call rut_darforma(0, 6, "antes", 12, pki)
        Call rut_darforma(xini, 6, "antes", 14, xiFichero)
        Call rut_darforma(yini, 6, "antes", 14, yiFichero)
        Call rut_darforma(angulo, 10, "antes", 14, acim)
        Call rut_darforma(0, 6, "antes", 12, longi)
        Call rut_darforma(0, 5, "antes", 11, r1i)
        Call rut_darforma(0, 6, "antes", 12, A)
        ' Graba
        sFrase = "p.i " & pki & " " & xiFichero & " " & yiFichero & " " & acim & " " & longi & " " & r1i & " " & A

        PrintLine(nroFichero, sFrase)

        ' *****************************************************************************************
        ' ********************************** Recta ********************************************
        ' *****************************************************************************************
        '
        Call rut_darforma(0, 6, "antes", 12, pki)
        Call rut_darforma(xini, 6, "antes", 14, xiFichero)
        Call rut_darforma(yini, 6, "antes", 14, yiFichero)
        Call rut_darforma(angulo, 10, "antes", 14, acim)
        Call rut_darforma(longit, 6, "antes", 12, longi)
        Call rut_darforma(0, 5, "antes", 11, r1i)
        Call rut_darforma(0, 6, "antes", 12, A)
        ' Graba
        sFrase = "rec " & pki & " " & xiFichero & " " & yiFichero & " " & acim & " " & longi & " " & r1i & " " & A

        PrintLine(nroFichero, sFrase)
        '
        ' *****************************************************************************************
        ' ********************************** Fin *****************************************
        ' *****************************************************************************************
        '
        Call rut_darforma(longit, 6, "antes", 12, pki)
        Call rut_darforma(xfin, 6, "antes", 14, xiFichero)
        Call rut_darforma(yfin, 6, "antes", 14, yiFichero)
        Call rut_darforma(angulo, 10, "antes", 14, acim)
        Call rut_darforma(0, 6, "antes", 12, longi)
        Call rut_darforma(0, 5, "antes", 11, r1i)
        Call rut_darforma(0, 6, "antes", 12, A)
        ' Graba
        sFrase = "p.f " & pki & " " & xiFichero & " " & yiFichero & " " & acim & " " & longi & " " & r1i & " " & A

        PrintLine(nroFichero, sFrase)


        ' *****************************************************************************************
        ' ******************************* Pie y cerrar ********************************************
        ' *****************************************************************************************
        '
        '
        ' Cerrar
        FileClose(nroFichero)

        MsgBox(frase2, vbInformation, frase0)
        ' The name is published only after all rows have been written and the file closed.
        nomEixcreat = Trim(txtFicheroEje.Text)
        Me.Hide()
        Me.Close()

    End Sub


    Private Sub eligeEje_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles eligeEje.Click


        ' Clearing FileName stops the previous choice from being preselected. The dialog opens in
        ' the project's axis folder and shows only .mpl files.
        dialogoEje.FileName = ""
        dialogoEje.InitialDirectory = oProyecto.ruta_ejes
        dialogoEje.Filter = "Data Convert(.mpl)|*.mpl"

        If dialogoEje.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtFicheroEje.Text = dialogoEje.FileName

            ' The name is checked again after OK, and the warning is shown if it came back blank.
            If Trim(txtFicheroEje.Text) = "" Then
                MsgBox(frase1, vbInformation, frase0)

            End If


        End If

    End Sub
    ''' <summary>
    ''' Each text is read from the "genera_Eje" section by its key through leeretiqueta. This
    ''' includes the phrases that the message boxes use later.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("genera_Eje", "me")
        labNombre.Text = leeretiqueta("genera_Eje", "labNombre")
        lab2.Text = leeretiqueta("genera_Eje", "lab2")
        lab3.Text = leeretiqueta("genera_Eje", "lab3")
        frase0 = leeretiqueta("genera_Eje", "frase0")
        frase1 = leeretiqueta("genera_Eje", "frase1")
        frase2 = leeretiqueta("genera_Eje", "frase2")

        Button_Aceptar.Text = leeretiqueta("genera_Eje", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("genera_Eje", "Cancelar")

    End Sub

End Class
