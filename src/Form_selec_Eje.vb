''' <summary>
''' Elección del eje de un LandXML con varias alineaciones (matnomplan 1..contaEjes).
''' Aceptar deja el nombre elegido en ejeseleccionado; Cancelar o cerrar lo deja vacío.
''' </summary>
Public Class Form_selec_Eje
    Inherits System.Windows.Forms.Form

    Friend WithEvents labEjes As New Label
    Friend WithEvents listaEjes As New ListBox
    Friend WithEvents Button_Aceptar As New Button
    Friend WithEvents Button_Cancelar As New Button

    Sub New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(320, 260)
        labEjes.SetBounds(12, 10, 296, 20)
        listaEjes.SetBounds(12, 34, 296, 176)
        Button_Aceptar.SetBounds(132, 222, 85, 26)
        Button_Cancelar.SetBounds(223, 222, 85, 26)
        Me.Controls.AddRange(New Control() {labEjes, listaEjes, Button_Aceptar, Button_Cancelar})
        Me.AcceptButton = Button_Aceptar
    End Sub

    ''' <summary>
    ''' ejeseleccionado is cleared before anything else, so closing the form any way other than
    ''' Aceptar leaves it empty.
    ''' </summary>
    Private Sub Form_selec_Eje_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = leeretiqueta("selecEje", "me")
        labEjes.Text = leeretiqueta("selecEje", "labEjes")
        Button_Aceptar.Text = leeretiqueta("selecEje", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("selecEje", "Cancelar")
        ejeseleccionado = ""
        listaEjes.Items.Clear()
        ' matnomplan is read from index 1 to contaEjes. With contaEjes 0 the list stays empty,
        ' nothing is selected, and Aceptar returns "".
        For i As Integer = 1 To contaEjes
            listaEjes.Items.Add(matnomplan(i))
        Next
        If listaEjes.Items.Count > 0 Then listaEjes.SelectedIndex = 0
    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click
        ' SelectedItem is an Object holding the axis name and is converted to String on
        ' assignment. With no selection the previous empty value remains.
        If listaEjes.SelectedIndex >= 0 Then ejeseleccionado = listaEjes.SelectedItem
        Me.Close()
    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        Me.Close()
    End Sub

End Class
