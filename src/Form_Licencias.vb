''' <summary>
''' Información de las licencias de la llave (Obtener_FechasLicencia_clau) y acceso a su
''' ampliación. No cambia nada: Form1 vuelve a comprobar la llave al cerrarse.
''' </summary>
Public Class Form_Licencias
    Inherits System.Windows.Forms.Form

    Friend WithEvents gridLicencias As New DataGridView
    Friend WithEvents Button_Ampliar As New Button
    Friend WithEvents Button_Salir As New Button

    ''' <summary>
    ''' Builds the layout in code. ColumnCount must be 3 before Load runs, because Load sets header
    ''' text on Columns(0) to Columns(2).
    ''' </summary>
    Sub New()
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 260)
        gridLicencias.SetBounds(12, 12, 396, 196)
        gridLicencias.AllowUserToAddRows = False
        gridLicencias.ReadOnly = True
        gridLicencias.RowHeadersVisible = False
        gridLicencias.ColumnCount = 3
        gridLicencias.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Button_Ampliar.SetBounds(12, 222, 190, 26)
        Button_Salir.SetBounds(318, 222, 90, 26)
        Me.Controls.AddRange(New Control() {gridLicencias, Button_Ampliar, Button_Salir})
    End Sub

    Private Sub Form_Licencias_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each of the nine values starts as an empty string. Any value the call below leaves
        ' unchanged shows as a blank cell.
        Dim Ndongle As String = "", fini As String = "", fDC As String = "", fCrane As String = "", fBoat As String = "", fCase As String = ""
        Dim vCrane As String = "", vBoat As String = "", vCase As String = ""

        Me.Text = leeretiqueta("Licencias", "me")
        Button_Ampliar.Text = leeretiqueta("Licencias", "ampliar")
        Button_Salir.Text = leeretiqueta("Licencias", "salir")
        gridLicencias.Columns(0).HeaderText = leeretiqueta("Licencias", "licencia")
        gridLicencias.Columns(1).HeaderText = leeretiqueta("Licencias", "fecha")
        gridLicencias.Columns(2).HeaderText = leeretiqueta("Licencias", "version")

        Obtener_FechasLicencia_clau(Ndongle, fini, fDC, fCrane, fBoat, fCase, vCrane, vBoat, vCase)

        ' Rows are always built in the same order: key, start, DC, Crane, Boat and Case. Only the
        ' last three have a version, and the first three get an empty third cell.
        gridLicencias.Rows.Clear()
        gridLicencias.Rows.Add(leeretiqueta("Licencias", "llave"), Ndongle, "")
        gridLicencias.Rows.Add(leeretiqueta("Licencias", "inicio"), fini, "")
        gridLicencias.Rows.Add("DC", fDC, "")
        gridLicencias.Rows.Add("Crane", fCrane, vCrane)
        gridLicencias.Rows.Add("Boat", fBoat, vBoat)
        gridLicencias.Rows.Add("Case", fCase, vCase)
    End Sub

    Private Sub Button_Ampliar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Ampliar.Click
        ' Each click creates a new instance and shows it modally, so this form waits until it
        ' closes. A form shown with ShowDialog is not disposed when it closes, so Dispose is
        ' called explicitly to release it.
        Dim ampliacion As New Form_ampliaciónLicencias
        ampliacion.ShowDialog()
        ampliacion.Dispose()
    End Sub

    Private Sub Button_Salir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Salir.Click
        Me.Close()
    End Sub

End Class
