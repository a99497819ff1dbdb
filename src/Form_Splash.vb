''' <summary>
''' Pantalla de presentación que muestra My.Application al arrancar. No lee etiquetas de idioma:
''' oProyecto aún no existe.
''' </summary>
Public Class Form_Splash
    Inherits System.Windows.Forms.Form

    Sub New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(480, 300)
        Me.BackColor = Color.White
        Me.BackgroundImage = My.Resources.splash_netune_case
        Me.BackgroundImageLayout = ImageLayout.Stretch
    End Sub

End Class
