''' <summary>
''' Acerca de: nombre del programa y su versión.
''' </summary>
Public Class FormAyuda
    Inherits System.Windows.Forms.Form

    Friend WithEvents labPrograma As New Label
    Friend WithEvents labVersion As New Label
    Friend WithEvents Button_Aceptar As New Button

    ''' <summary>
    ''' The window is laid out in code as a fixed, centred dialog. Its texts stay empty until Load,
    ''' because they come from leeretiqueta.
    ''' </summary>
    Sub New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(340, 130)
        labPrograma.SetBounds(20, 20, 300, 20)
        labPrograma.Font = New Font(Me.Font, FontStyle.Bold)
        labVersion.SetBounds(20, 50, 300, 20)
        Button_Aceptar.SetBounds(240, 90, 80, 25)
        Me.Controls.AddRange(New Control() {labPrograma, labVersion, Button_Aceptar})
        ' Enter presses Aceptar, and its click handler only closes the form.
        Me.AcceptButton = Button_Aceptar
    End Sub

    Private Sub FormAyuda_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = leeretiqueta("Ayuda", "me")
        labPrograma.Text = My.Application.Info.Title
        ' The version line is the translated label, a space, then oProyecto.PGMversion, so
        ' oProyecto must already exist when this form loads.
        labVersion.Text = leeretiqueta("Ayuda", "labVersion") & " " & oProyecto.PGMversion
        Button_Aceptar.Text = leeretiqueta("Ayuda", "Aceptar")
    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click
        Me.Close()
    End Sub

End Class
