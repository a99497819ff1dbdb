''' <summary>
''' Pide el nuevo nombre de zona y/o datum al guardar una fila de usuario en FormEditCalGeo.
''' Aceptar devuelve los dos textos; Cancelar o cerrar los devuelve vacíos (se anula el guardado).
''' </summary>
Public Class FormcambioZonaDatum
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller sets these public fields before showing the form. The activa flags decide which
    ''' box can be edited, and txtZona and txtDatum also carry the answer back.
    ''' </summary>
    Public rotulo As String = ""
    Public activaZona As Boolean
    Public txtZona As String = ""
    Public activaDatum As Boolean
    Public txtDatum As String = ""

    Friend WithEvents labRotulo As New Label
    Friend WithEvents labZona As New Label
    Friend WithEvents labDatum As New Label
    Friend WithEvents textZona As New TextBox
    Friend WithEvents textDatum As New TextBox
    Friend WithEvents Button_Aceptar As New Button
    Friend WithEvents Button_Cancelar As New Button

    Sub New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(400, 170)
        labRotulo.SetBounds(12, 10, 376, 36)
        labZona.SetBounds(12, 56, 80, 20)
        textZona.SetBounds(100, 54, 288, 20)
        labDatum.SetBounds(12, 88, 80, 20)
        textDatum.SetBounds(100, 86, 288, 20)
        ' Both names are limited to 35 characters as typed.
        textZona.MaxLength = 35
        textDatum.MaxLength = 35
        Button_Aceptar.SetBounds(212, 130, 85, 26)
        Button_Cancelar.SetBounds(303, 130, 85, 26)
        Me.Controls.AddRange(New Control() {labRotulo, labZona, textZona, labDatum, textDatum, Button_Aceptar, Button_Cancelar})
        Me.AcceptButton = Button_Aceptar
    End Sub

    Private Sub FormcambioZonaDatum_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = leeretiqueta("cambioZonaDatum", "me")
        labZona.Text = leeretiqueta("cambioZonaDatum", "labZona")
        labDatum.Text = leeretiqueta("cambioZonaDatum", "labDatum")
        Button_Aceptar.Text = leeretiqueta("cambioZonaDatum", "Aceptar")
        Button_Cancelar.Text = leeretiqueta("cambioZonaDatum", "Cancelar")
        ' Load copies the incoming texts into the boxes before they are cleared below, so the
        ' caller's values are shown but not returned unless Aceptar is pressed.
        labRotulo.Text = rotulo
        textZona.Text = txtZona
        textDatum.Text = txtDatum
        textZona.ReadOnly = Not activaZona
        textDatum.ReadOnly = Not activaDatum
        ' si se cierra sin aceptar se devuelven vacíos
        txtZona = ""
        txtDatum = ""
    End Sub

    Private Sub Button_Aceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Aceptar.Click
        ' Both boxes are read even when read-only. A locked field therefore returns its starting
        ' text, trimmed, and only an empty result tells the caller the dialog was cancelled.
        txtZona = Trim(textZona.Text)
        txtDatum = Trim(textDatum.Text)
        Me.Close()
    End Sub

    Private Sub Button_Cancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancelar.Click
        Me.Close()
    End Sub

End Class
