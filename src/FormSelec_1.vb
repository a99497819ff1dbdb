''' <summary>
''' Shows a one-line text prompt. The caller sets the public input fields before showing the form
''' and reads txtrespuestaForm after it closes.
''' </summary>
Public Class FormSelec_1

    'entradas
    Public cabeceraForm As String       ' cabecera formulario
    Public rotuloForm As String         ' rotulo del formulario
    Public txtomisionForm As String     ' texto omitido en la caja de texto
    Public txtpasswordForm As Boolean   ' caracteres ocultos

    'salidas
    Public txtrespuestaForm As String   'texto devuelto 

    Private Sub FormSelec_1_Load(ByVal sender As Object,
                             ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = cabeceraForm
        rotulo.Text = rotuloForm
        ' An empty txtomisionForm leaves the box blank, so a value left over from earlier use is
        ' never shown.
        If txtomisionForm <> "" Then
            textentrada.Text = txtomisionForm
        Else
            textentrada.Text = ""
        End If

        If txtpasswordForm = True Then
            textentrada.UseSystemPasswordChar = True
        Else
            textentrada.UseSystemPasswordChar = False
        End If
        textentrada.Focus()
    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As Object,
                                  ByVal e As System.EventArgs) Handles Button_Aceptar.Click

        ' Leading and trailing spaces are removed, so "  ab " is returned as "ab".
        txtrespuestaForm = (Trim(textentrada.Text))
        Me.Hide()
        Me.Close()

    End Sub
    Private Sub Button_Cancelar_Click(ByVal sender As System.Object,
                                   ByVal e As System.EventArgs) Handles Button_Cancelar.Click

        ' Cancel also returns an empty string. A caller cannot tell it apart from accepting a
        ' blank or all-space entry.
        txtrespuestaForm = ""
        Me.Hide()
        Me.Close()


    End Sub
End Class
