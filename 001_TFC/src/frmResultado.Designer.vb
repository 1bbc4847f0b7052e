<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResultado
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgvResultado = New System.Windows.Forms.DataGridView()
        Me.lblNoResul = New System.Windows.Forms.Label()
        CType(Me.dgvResultado, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvResultado
        '
        Me.dgvResultado.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvResultado.Location = New System.Drawing.Point(23, 12)
        Me.dgvResultado.Name = "dgvResultado"
        Me.dgvResultado.Size = New System.Drawing.Size(665, 409)
        Me.dgvResultado.TabIndex = 0
        '
        'lblNoResul
        '
        Me.lblNoResul.AutoSize = True
        Me.lblNoResul.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoResul.ForeColor = System.Drawing.Color.Red
        Me.lblNoResul.Location = New System.Drawing.Point(248, 439)
        Me.lblNoResul.Name = "lblNoResul"
        Me.lblNoResul.Size = New System.Drawing.Size(233, 31)
        Me.lblNoResul.TabIndex = 2
        Me.lblNoResul.Text = "No hay resultados"
        Me.lblNoResul.Visible = False
        '
        'frmResultado
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(723, 495)
        Me.Controls.Add(Me.lblNoResul)
        Me.Controls.Add(Me.dgvResultado)
        Me.Name = "frmResultado"
        Me.Text = "Resultado de la búsqueda"
        CType(Me.dgvResultado, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvResultado As System.Windows.Forms.DataGridView
    Friend WithEvents lblNoResul As System.Windows.Forms.Label
End Class
