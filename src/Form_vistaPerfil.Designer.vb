<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_vistaPerfil
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ventaPerfil = New System.Windows.Forms.PictureBox()
        Me.comboVertices = New System.Windows.Forms.ComboBox()
        Me.lab1 = New System.Windows.Forms.Label()
        CType(Me.ventaPerfil, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ventaPerfil
        '
        Me.ventaPerfil.BackColor = System.Drawing.Color.Black
        Me.ventaPerfil.Location = New System.Drawing.Point(-1, 36)
        Me.ventaPerfil.Name = "ventaPerfil"
        Me.ventaPerfil.Size = New System.Drawing.Size(505, 258)
        Me.ventaPerfil.TabIndex = 0
        Me.ventaPerfil.TabStop = False
        '
        'comboVertices
        '
        Me.comboVertices.FormattingEnabled = True
        Me.comboVertices.Location = New System.Drawing.Point(54, 9)
        Me.comboVertices.Name = "comboVertices"
        Me.comboVertices.Size = New System.Drawing.Size(172, 21)
        Me.comboVertices.TabIndex = 1
        '
        'lab1
        '
        Me.lab1.AutoSize = True
        Me.lab1.Location = New System.Drawing.Point(12, 12)
        Me.lab1.Name = "lab1"
        Me.lab1.Size = New System.Drawing.Size(36, 13)
        Me.lab1.TabIndex = 2
        Me.lab1.Text = "Vista :"
        '
        'Form_vistaPerfil
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(505, 296)
        Me.ControlBox = False
        Me.Controls.Add(Me.lab1)
        Me.Controls.Add(Me.comboVertices)
        Me.Controls.Add(Me.ventaPerfil)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form_vistaPerfil"
        Me.Text = "Perfil"
        Me.TopMost = True
        CType(Me.ventaPerfil, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ventaPerfil As System.Windows.Forms.PictureBox
    Friend WithEvents comboVertices As System.Windows.Forms.ComboBox
    Friend WithEvents lab1 As System.Windows.Forms.Label
End Class
