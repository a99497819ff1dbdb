''' <summary>
''' The caller sets rotulo, frase and the button texts before showing the form, then reads
''' respuestaMSG once the form is closed.
''' </summary>
Public Class FormMsgBox

    'Entradas
    'frase mostrada en el form
    'rotulo del botón de menú
    'Salidas    
    ' botones(1,2 o 3)  
    ' respuestaMSG que nos indicará por que botón hemos salido
    Public respuestaMSG As Integer
    Public rotulo As String
    Public frase As String

    Private Sub Formmsgbox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Stays 0 if the form closes without a button click.
        respuestaMSG = 0

        Me.Text = rotulo

        texto.Text = frase
        Dim ml As Integer 'margen izquierdo texto
        Dim ancho As Integer
        ' texto is AutoSize, so its width only matches frase after the text has been assigned.
        ancho = texto.Width

        ' ajustamos el margen izquierdo del texto en función de la longitud del texto
        If (35 + ancho + 35) < (Me.Width) Then
            ' Centres the label within 340 px, e.g. ancho 200 gives ml 140 and Left 70.
            ml = 340 - ancho
            texto.Left = (ml / 2)
        End If

        ' ajustamos la anchura del formulario en función de la longitud del texto
        If (35 + ancho + 35) > (Me.Width) Then
            ' Keeps 35 px on each side, e.g. ancho 400 gives Width 470.
            Me.Width = 35 + ancho + 35
        End If


        ' Colocamos los botones en función de su número y su anchura
        Dim centro As Integer
        Dim anchob As Integer

        centro = Me.Width
        anchob = boton1.Width

        Dim botones As Integer
        Dim distancia As Integer
        distancia = 22

        ' Buttons count only if filled in order 1, 2, 3. Any other mix leaves botones at 0 and the
        ' buttons stay at their designer positions.
        If Trim(boton1.Text) <> "" And Trim(boton2.Text) = "" And Trim(boton3.Text) = "" Then botones = 1
        If Trim(boton1.Text) <> "" And Trim(boton2.Text) <> "" And Trim(boton3.Text) = "" Then botones = 2
        If Trim(boton1.Text) <> "" And Trim(boton2.Text) <> "" And Trim(boton3.Text) <> "" Then botones = 3

        If botones = 1 Then
            boton1.Left = (centro / 2) - (anchob / 2)
        End If

        If botones = 2 Then
            boton1.Left = (centro / 2) - (anchob) - (distancia / 2)
            boton2.Left = (centro / 2) + (distancia / 2)
        End If

        If botones = 3 Then
            boton2.Left = (centro / 2) - (anchob / 2)
            boton3.Left = (centro / 2) + (anchob / 2) + (distancia)
            boton1.Left = (centro / 2) - (anchob / 2) - (distancia) - (anchob)

        End If

    End Sub

    Private Sub boton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boton1.Click
        ' vbYes is 6 and vbNo is 7. boton3 returns 8, so all three answers stay distinct from each
        ' other and from 0.
        respuestaMSG = vbYes
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub boton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boton2.Click
        respuestaMSG = vbNo
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub boton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles boton3.Click
        respuestaMSG = 8
        Me.Hide()
        Me.Close()
    End Sub

    Private Sub Formmsgbox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        'quitamos el foco a cualquier otro control
        Panel2.Focus()
    End Sub

End Class
