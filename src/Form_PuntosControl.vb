''' <summary>
''' Edits the control points held in oCajon.ListaPuntosControl, listing them in gridPC and changing
''' one point at a time through the text boxes, the colour button and the two combos. Nuevo and
''' Editar unlock the editor and set funcion, and OK then either appends a new cPunto3D or
''' overwrites the entry at numfilaselec before the grid is reloaded. Every change goes straight
''' into the shared collection. Guardar writes it to PuntosControl.ini in the startup folder, while
''' Cancelar rereads that file, which drops unsaved edits. Both exits then recompute the points and
''' rebuild oMoviles.ListaPuntosControl from them.
''' </summary>
Public Class Form_PuntosControl

    Dim mINI As New CIniArray
    ''' <summary>
    ''' 1-based Collection index of the grid row picked by Editar or Borrar. Button_OK_Click reads
    ''' it back when funcion is "editar".
    ''' </summary>
    Dim numfilaselec As Integer
    '-----idioma
    Dim funcion As String = ""
    ''' <summary>
    ''' Language strings filled by rut_cargarIdioma. frase0 is the message box title, frase1 and
    ''' frase2 label point types 1 and 2, frase3 is the save notice and frase4 the delete question.
    ''' </summary>
    Dim frase0 As String
    Dim frase1 As String
    Dim frase2 As String
    Dim frase3 As String
    Dim frase4 As String

    Private Sub Form_PuntosControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs first because the comboTipo items below use frase1 and frase2.
        rut_cargarIdioma()

        ' Thickness n sits at index n-1, so SelectedIndex+1 gives the stored value and grosor-1
        ' selects it again.
        comboGrosor.Items.Clear()
        comboGrosor.Items.Add("1")
        comboGrosor.Items.Add("2")
        comboGrosor.Items.Add("3")
        comboGrosor.Items.Add("4")

        ' Type 1 is index 0 and type 2 is index 1, matching tipo-1 in Editar and SelectedIndex+1
        ' in OK.
        comboTipo.Items.Clear()
        comboTipo.Items.Add(frase1)
        comboTipo.Items.Add(frase2)

        ' The editor stays locked until Nuevo or Editar opens it, so OK cannot run without funcion
        ' being set.
        CheckSelecVer.Enabled = False
        txtNom.Enabled = False
        txtoffX.Enabled = False
        txtoffY.Enabled = False
        txtoffZ.Enabled = False
        txtPk.Enabled = False
        txtdistEje.Enabled = False
        txtRadio.Enabled = False
        ButtonColor.Enabled = False
        comboGrosor.Enabled = False
        comboTipo.Enabled = False
        Button_OK.Enabled = False
        Button_Cancel.Enabled = False

        rut_cargarGrid()

    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click

        ' Reloading from the file discards in-memory adds, edits and deletions made since the last
        ' Guardar.
        oCajon.ConfigurarPuntosControl(Application.StartupPath & "\PuntosControl.ini")  'Leer 'puntosControl.ini'
        oCajon.CalculaPuntosControl3D_Inicio()

        ' Rebuilt the same way as in Guardar, so the screen list matches the reloaded points one
        ' for one.
        oMoviles.ListaPuntosControl = New Collection
        For i = 1 To oCajon.ListaPuntosControl.Count
            ' Thickness and type are read from the point, as in Guardar.
            Dim oPuntoPant As New cCoordPantalla(oCajon.ListaPuntosControl(i).nombre, oCajon.ListaPuntosControl(i).activado, oCajon.ListaPuntosControl(i).Color, oCajon.ListaPuntosControl(i).Radio, oCajon.ListaPuntosControl(i).grosor, oCajon.ListaPuntosControl(i).tipo)
            oMoviles.ListaPuntosControl.Add(oPuntoPant)
        Next


        Me.Hide()
        Me.Close()

    End Sub

    Private Sub Button_Guardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Guardar.Click

        ' Counts the points with activado = True while the screen list is rebuilt.
        Dim cuenta_Pc As Integer
        Dim file As String

        file = Application.StartupPath & "\PuntosControl.ini"
        oCajon.GuardarPuntosControl(file)
        oCajon.CalculaPuntosControl3D_Inicio()

        oMoviles.ListaPuntosControl = New Collection
        For i = 1 To oCajon.ListaPuntosControl.Count
            Dim oPuntoPant As New cCoordPantalla(oCajon.ListaPuntosControl(i).nombre, oCajon.ListaPuntosControl(i).activado, oCajon.ListaPuntosControl(i).Color, oCajon.ListaPuntosControl(i).Radio, oCajon.ListaPuntosControl(i).grosor, oCajon.ListaPuntosControl(i).tipo)
            oMoviles.ListaPuntosControl.Add(oPuntoPant)

            If oCajon.ListaPuntosControl(i).activado = True Then cuenta_Pc += 1
        Next

        ' ReDim without Preserve clears both arrays and sets their upper bound to the active
        ' count. With 3 active points each array holds indices 0 to 3.
        ReDim colorCcomple_distancia(cuenta_Pc)
        ReDim colorC_distancia(cuenta_Pc)

        ' Form1's control point grid headers are refreshed after the list has changed.
        Form1.rut_cabecerasGRID_PC()

        MsgBox(frase3, MsgBoxStyle.Information, frase0)

        Me.Hide()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Locking the list buttons leaves OK and Cancel as the only ways out of edit mode. Fields are
    ''' not cleared here because the last OK or Cancel already emptied them.
    ''' </summary>
    Private Sub Button_Nuevo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Nuevo.Click

        Button_Nuevo.Enabled = False
        Button_Editar.Enabled = False
        Button_Borrar.Enabled = False
        Button_Guardar.Enabled = False
        Button_Cancelar.Enabled = False

        CheckSelecVer.Enabled = True
        txtNom.Enabled = True
        txtoffX.Enabled = True
        txtoffY.Enabled = True
        txtoffZ.Enabled = True
        txtPk.Enabled = True
        txtdistEje.Enabled = True
        txtRadio.Enabled = True
        ButtonColor.Enabled = True
        comboGrosor.Enabled = True
        comboTipo.Enabled = True
        Button_OK.Enabled = True
        Button_Cancel.Enabled = True

        funcion = "nuevo"

    End Sub

    Private Sub Button_Editar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Editar.Click

        ' With no points there is no row to load, so the editor stays locked.
        If oCajon.ListaPuntosControl.Count = 0 Then Exit Sub

        Button_Nuevo.Enabled = False
        Button_Editar.Enabled = False
        Button_Borrar.Enabled = False
        Button_Guardar.Enabled = False
        Button_Cancelar.Enabled = False

        CheckSelecVer.Enabled = True
        txtNom.Enabled = True
        txtoffX.Enabled = True
        txtoffY.Enabled = True
        txtoffZ.Enabled = True
        txtPk.Enabled = True
        txtdistEje.Enabled = True
        txtRadio.Enabled = True
        ButtonColor.Enabled = True
        comboGrosor.Enabled = True
        comboTipo.Enabled = True
        Button_OK.Enabled = True
        Button_Cancel.Enabled = True

        funcion = "editar"

        ' Scans column 1 for selected cells. If several rows are selected the last one wins, and
        ' i+1 turns the 0-based grid row into a 1-based Collection index. If no cell in column 1
        ' is selected, the previous numfilaselec is kept.
        For i = 0 To gridPC.RowCount - 1
            If gridPC.Item(1, i).Selected Then
                numfilaselec = i + 1
            End If
        Next

        CheckSelecVer.Checked = oCajon.ListaPuntosControl.Item(numfilaselec).Activado
        txtNom.Text = oCajon.ListaPuntosControl.Item(numfilaselec).Nombre
        txtoffX.Text = Format(oCajon.ListaPuntosControl.Item(numfilaselec).X_Local, "0.000") : rutpunto(txtoffX.Text)
        txtoffY.Text = Format(oCajon.ListaPuntosControl.Item(numfilaselec).Y_Local, "0.000") : rutpunto(txtoffY.Text)
        txtoffZ.Text = Format(oCajon.ListaPuntosControl.Item(numfilaselec).Z_Local, "0.000") : rutpunto(txtoffZ.Text)
        txtPk.Text = Format(oCajon.ListaPuntosControl.Item(numfilaselec).PK_Final, "0.000") : rutpunto(txtPk.Text)
        txtdistEje.Text = Format(oCajon.ListaPuntosControl.Item(numfilaselec).DistEje_Final, "0.000") : rutpunto(txtdistEje.Text)
        txtRadio.Text = Format(oCajon.ListaPuntosControl.Item(numfilaselec).Radio, "0.000") : rutpunto(txtRadio.Text)

        ' Color is stored as an ARGB integer, and Val reads its numeric form back before it is
        ' rebuilt.
        ButtonColor.BackColor = Color.FromArgb(Val(oCajon.ListaPuntosControl.Item(numfilaselec).Color))
        ' Maps stored thickness 1..4 onto combo indexes 0..3.
        comboGrosor.SelectedIndex = oCajon.ListaPuntosControl.Item(numfilaselec).grosor - 1
        comboTipo.SelectedIndex = oCajon.ListaPuntosControl.Item(numfilaselec).tipo - 1

    End Sub

    Private Sub Button_Borrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Borrar.Click

        ' An empty list has nothing to delete, so the buttons are left untouched.
        If oCajon.ListaPuntosControl.Count = 0 Then Exit Sub

        Button_Nuevo.Enabled = False
        Button_Editar.Enabled = False
        Button_Borrar.Enabled = False
        Button_Guardar.Enabled = False
        Button_Cancelar.Enabled = False

        Dim msb As Integer

        For i = 0 To gridPC.RowCount - 1
            If gridPC.Item(1, i).Selected Then
                numfilaselec = i + 1
            End If
        Next

        ' Answering No restores the list buttons and leaves the collection as it was.
        msb = MsgBox(frase4, MsgBoxStyle.YesNo, frase0)
        If msb = MsgBoxResult.No Then

            Button_Nuevo.Enabled = True
            Button_Editar.Enabled = True
            Button_Borrar.Enabled = True
            Button_Guardar.Enabled = True
            Button_Cancelar.Enabled = True

            Exit Sub
        End If

        ' Removing by 1-based index shifts later items down one place. The grid is reloaded below
        ' so row positions line up with the collection again. The file is only updated by Guardar.
        oCajon.ListaPuntosControl.Remove(numfilaselec)

        Button_Nuevo.Enabled = True
        Button_Editar.Enabled = True
        Button_Borrar.Enabled = True
        Button_Guardar.Enabled = True
        Button_Cancelar.Enabled = True

        rut_cargarGrid()

    End Sub

    Private Sub ButtonColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonColor.Click
        ' The dialog opens on the current colour. Cancelling the dialog leaves the button colour
        ' unchanged.
        ColorDialog1.Color = ButtonColor.BackColor
        If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ButtonColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click

        ' Val reads only a leading number, accepts a period as the only decimal separator and
        ' stops at the first other character, so "1,5" yields 1.
        rutpunto(txtoffX.Text)
        rutpunto(txtoffY.Text)
        rutpunto(txtoffZ.Text)
        rutpunto(txtPk.Text)
        rutpunto(txtdistEje.Text)
        rutpunto(txtRadio.Text)

        ' Overwrites the selected point in place, so its position in the collection and grid is
        ' unchanged.
        If funcion = "editar" Then
            oCajon.ListaPuntosControl(numfilaselec).activado = CheckSelecVer.Checked
            oCajon.ListaPuntosControl(numfilaselec).Nombre = txtNom.Text
            oCajon.ListaPuntosControl(numfilaselec).X_Local = Val(txtoffX.Text)
            oCajon.ListaPuntosControl(numfilaselec).y_Local = Val(txtoffY.Text)
            oCajon.ListaPuntosControl(numfilaselec).z_Local = Val(txtoffZ.Text)
            oCajon.ListaPuntosControl(numfilaselec).PK_Final = Val(txtPk.Text)
            oCajon.ListaPuntosControl(numfilaselec).DistEje_Final = Val(txtdistEje.Text)
            oCajon.ListaPuntosControl(numfilaselec).Radio = Val(txtRadio.Text)
            oCajon.ListaPuntosControl(numfilaselec).Color = ButtonColor.BackColor.ToArgb
            ' When no item is chosen, SelectedIndex is -1, so the stored thickness or type becomes
            ' 0.
            oCajon.ListaPuntosControl(numfilaselec).grosor = comboGrosor.SelectedIndex + 1
            oCajon.ListaPuntosControl(numfilaselec).tipo = comboTipo.SelectedIndex + 1
        End If

        ' The new point is added at the end of the collection and so appears as the last grid row.
        If funcion = "nuevo" Then

            Dim activado As Boolean = CheckSelecVer.Checked
            Dim nombre As String = txtNom.Text
            Dim offX As Double = Val(txtoffX.Text)
            Dim offY As Double = Val(txtoffY.Text)
            Dim offZ As Double = Val(txtoffZ.Text)
            Dim Pk As Double = Val(txtPk.Text)
            Dim distEje As Double = Val(txtdistEje.Text)
            Dim radio As Double = Val(txtRadio.Text)
            ' ToArgb returns an Integer, which is widened to Double for the cPunto3D constructor.
            Dim colorPto As Double = ButtonColor.BackColor.ToArgb
            Dim grosor As Integer = comboGrosor.SelectedIndex + 1
            Dim tipo As Integer = comboTipo.SelectedIndex + 1

            Dim oPto As New cPunto3D(nombre, activado, offX, offY, offZ, Pk, distEje, radio, colorPto, grosor, tipo)

            oCajon.ListaPuntosControl.Add(oPto)

        End If

        rut_cargarGrid()

        ' Clicking Cancel clears the fields, white-fills the colour button and restores the list
        ' buttons. The lines after it set the same enable state.
        Button_Cancel.PerformClick()

        CheckSelecVer.Enabled = False
        txtNom.Enabled = False
        txtoffX.Enabled = False
        txtoffY.Enabled = False
        txtoffZ.Enabled = False
        txtPk.Enabled = False
        txtdistEje.Enabled = False
        txtRadio.Enabled = False
        ButtonColor.Enabled = False
        comboGrosor.Enabled = False
        comboTipo.Enabled = False
        Button_OK.Enabled = False
        Button_Cancel.Enabled = False

        Button_Nuevo.Enabled = True
        Button_Editar.Enabled = True
        Button_Borrar.Enabled = True
        Button_Guardar.Enabled = True
        Button_Cancelar.Enabled = True


    End Sub
    ''' <summary>
    ''' Empties the inputs but leaves the combo selections as they were. These are loaded again on
    ''' the next Editar.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click

        CheckSelecVer.Checked = False
        txtNom.Text = ""
        txtoffX.Text = ""
        txtoffY.Text = ""
        txtoffZ.Text = ""
        txtPk.Text = ""
        txtdistEje.Text = ""
        txtRadio.Text = ""
        ButtonColor.BackColor = Color.White

        CheckSelecVer.Enabled = False
        txtNom.Enabled = False
        txtoffX.Enabled = False
        txtoffY.Enabled = False
        txtoffZ.Enabled = False
        txtPk.Enabled = False
        txtdistEje.Enabled = False
        txtRadio.Enabled = False
        ButtonColor.Enabled = False
        comboGrosor.Enabled = False
        comboTipo.Enabled = False
        Button_OK.Enabled = False
        Button_Cancel.Enabled = False

        Button_Nuevo.Enabled = True
        Button_Editar.Enabled = True
        Button_Borrar.Enabled = True
        Button_Guardar.Enabled = True
        Button_Cancelar.Enabled = True


    End Sub
    ''' <summary>
    ''' Rewrites every grid row from ListaPuntosControl, so row j always shows Collection item j+1.
    ''' </summary>
    Private Sub rut_cargarGrid()

        ' An empty list clears the grid and stops here, before any cell is indexed.
        If oCajon.ListaPuntosControl.Count = 0 Then
            gridPC.RowCount = 0
            Exit Sub
        End If

        ' Rows are created before filling so that gridPC.Item(col, j) exists for every j.
        gridPC.RowCount = oCajon.ListaPuntosControl.Count

        For i = 1 To oCajon.ListaPuntosControl.Count
            ' The Boolean is placed into the cell as its string form, "True" or "False".
            Dim activo As String = oCajon.ListaPuntosControl.Item(i).Activado
            Dim nombre As String = oCajon.ListaPuntosControl.Item(i).Nombre
            Dim offX As String = Format(oCajon.ListaPuntosControl.Item(i).X_Local, "0.000") : rutpunto(offX)
            Dim offY As String = Format(oCajon.ListaPuntosControl.Item(i).Y_Local, "0.000") : rutpunto(offY)
            Dim offZ As String = Format(oCajon.ListaPuntosControl.Item(i).Z_Local, "0.000") : rutpunto(offZ)
            Dim PK As String = Format(oCajon.ListaPuntosControl.Item(i).PK_Final, "0.000") : rutpunto(PK)
            Dim distEje As String = Format(oCajon.ListaPuntosControl.Item(i).DistEje_Final, "0.000") : rutpunto(distEje)
            Dim radio As String = Format(oCajon.ListaPuntosControl.Item(i).Radio, "0.000") : rutpunto(radio)
            Dim grosor As String = oCajon.ListaPuntosControl.Item(i).Grosor
            Dim tipo As String = oCajon.ListaPuntosControl.Item(i).Tipo
            Dim colorPto As String = oCajon.ListaPuntosControl.Item(i).Color
            ' This local frase0 hides the field of the same name and only holds the type label.
            ' Tipo 1 shows frase1 and any other value shows frase2.
            Dim frase0 As String
            If tipo = 1 Then
                frase0 = frase1
            Else
                frase0 = frase2
            End If

            Dim j As Integer = i - 1
            gridPC.Item(0, j).Value() = activo
            gridPC.Item(1, j).Value() = nombre
            gridPC.Item(2, j).Value() = offX
            gridPC.Item(3, j).Value() = offY
            gridPC.Item(4, j).Value() = offZ
            gridPC.Item(5, j).Value() = PK
            gridPC.Item(6, j).Value() = distEje
            gridPC.Item(7, j).Value() = radio
            gridPC.Item(8, j).Value() = grosor
            gridPC.Item(9, j).Value() = frase0
            ' Column 10 shows a square in the point's colour. The selection colour is set too, so
            ' the square keeps its colour when the row is selected.
            gridPC.Item(10, j).Style.ForeColor = Color.FromArgb(Val(colorPto))
            gridPC.Item(10, j).Style.SelectionForeColor = Color.FromArgb(Val(colorPto))
            gridPC.Item(10, j).Value() = "■"
        Next

    End Sub
    ''' <summary>
    ''' Reads every caption from the "PuntosControl" section. Grid columns 0 to 10 are the same
    ''' indexes that rut_cargarGrid fills.
    ''' </summary>
    Private Sub rut_cargarIdioma()
        Me.Text = leeretiqueta("PuntosControl", "me")

        gridPC.Columns(0).HeaderText = leeretiqueta("PuntosControl", "grid_0")
        gridPC.Columns(1).HeaderText = leeretiqueta("PuntosControl", "grid_1")
        gridPC.Columns(2).HeaderText = leeretiqueta("PuntosControl", "grid_2")
        gridPC.Columns(3).HeaderText = leeretiqueta("PuntosControl", "grid_3")
        gridPC.Columns(4).HeaderText = leeretiqueta("PuntosControl", "grid_4")
        gridPC.Columns(5).HeaderText = leeretiqueta("PuntosControl", "grid_5")
        gridPC.Columns(6).HeaderText = leeretiqueta("PuntosControl", "grid_6")
        gridPC.Columns(7).HeaderText = leeretiqueta("PuntosControl", "grid_7")
        gridPC.Columns(8).HeaderText = leeretiqueta("PuntosControl", "grid_8")
        gridPC.Columns(9).HeaderText = leeretiqueta("PuntosControl", "grid_9")
        gridPC.Columns(10).HeaderText = leeretiqueta("PuntosControl", "grid_10")

        Button_Nuevo.Text = leeretiqueta("PuntosControl", "Nuevo")
        Button_Editar.Text = leeretiqueta("PuntosControl", "Editar")
        Button_Borrar.Text = leeretiqueta("PuntosControl", "Borrar")
        Button_Guardar.Text = leeretiqueta("PuntosControl", "Guardar")
        Button_Cancelar.Text = leeretiqueta("PuntosControl", "Cancelar")
        Button_OK.Text = leeretiqueta("PuntosControl", "OK")
        Button_Cancel.Text = leeretiqueta("PuntosControl", "Cancel")

        ' The frase fields must be loaded here before the combos, grid and message boxes use them.
        frase0 = leeretiqueta("PuntosControl", "frase0")
        frase1 = leeretiqueta("PuntosControl", "frase1")
        frase2 = leeretiqueta("PuntosControl", "frase2")
        frase3 = leeretiqueta("PuntosControl", "frase3")
        frase4 = leeretiqueta("PuntosControl", "frase4")

    End Sub

End Class
