<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNdG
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
        Me.gbInfor = New System.Windows.Forms.GroupBox()
        Me.lblna = New System.Windows.Forms.Label()
        Me.txtDepar = New System.Windows.Forms.TextBox()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.txtDeparCod = New System.Windows.Forms.TextBox()
        Me.txtCod = New System.Windows.Forms.TextBox()
        Me.gbHojas = New System.Windows.Forms.GroupBox()
        Me.PanelHoja = New System.Windows.Forms.Panel()
        Me.btnDetalles = New System.Windows.Forms.Button()
        Me.dgvHoja = New System.Windows.Forms.DataGridView()
        Me.btnConsulta = New System.Windows.Forms.Button()
        Me.btnNuevaHoja = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ActualizarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.gbInfor.SuspendLayout()
        Me.gbHojas.SuspendLayout()
        Me.PanelHoja.SuspendLayout()
        CType(Me.dgvHoja, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbInfor
        '
        Me.gbInfor.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gbInfor.Controls.Add(Me.lblUser)
        Me.gbInfor.Controls.Add(Me.lblna)
        Me.gbInfor.Controls.Add(Me.txtDepar)
        Me.gbInfor.Controls.Add(Me.lblCodigo)
        Me.gbInfor.Controls.Add(Me.txtDeparCod)
        Me.gbInfor.Controls.Add(Me.txtCod)
        Me.gbInfor.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbInfor.Location = New System.Drawing.Point(48, 25)
        Me.gbInfor.Name = "gbInfor"
        Me.gbInfor.Size = New System.Drawing.Size(619, 111)
        Me.gbInfor.TabIndex = 0
        Me.gbInfor.TabStop = False
        Me.gbInfor.Text = "Identificación"
        '
        'lblna
        '
        Me.lblna.AutoSize = True
        Me.lblna.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblna.ForeColor = System.Drawing.Color.Blue
        Me.lblna.Location = New System.Drawing.Point(55, 31)
        Me.lblna.Name = "lblna"
        Me.lblna.Size = New System.Drawing.Size(63, 20)
        Me.lblna.TabIndex = 7
        Me.lblna.Text = "Label1"
        '
        'txtDepar
        '
        Me.txtDepar.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDepar.Location = New System.Drawing.Point(55, 68)
        Me.txtDepar.Name = "txtDepar"
        Me.txtDepar.Size = New System.Drawing.Size(242, 26)
        Me.txtDepar.TabIndex = 6
        '
        'lblCodigo
        '
        Me.lblCodigo.AutoSize = True
        Me.lblCodigo.Location = New System.Drawing.Point(386, 76)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(75, 13)
        Me.lblCodigo.TabIndex = 4
        Me.lblCodigo.Text = "Código DEPT:"
        '
        'txtDeparCod
        '
        Me.txtDeparCod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeparCod.Location = New System.Drawing.Point(470, 68)
        Me.txtDeparCod.Name = "txtDeparCod"
        Me.txtDeparCod.Size = New System.Drawing.Size(100, 26)
        Me.txtDeparCod.TabIndex = 3
        '
        'txtCod
        '
        Me.txtCod.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCod.Location = New System.Drawing.Point(470, 31)
        Me.txtCod.Name = "txtCod"
        Me.txtCod.Size = New System.Drawing.Size(100, 26)
        Me.txtCod.TabIndex = 2
        '
        'gbHojas
        '
        Me.gbHojas.BackColor = System.Drawing.SystemColors.Control
        Me.gbHojas.Controls.Add(Me.PanelHoja)
        Me.gbHojas.Controls.Add(Me.btnConsulta)
        Me.gbHojas.Controls.Add(Me.btnNuevaHoja)
        Me.gbHojas.Location = New System.Drawing.Point(48, 171)
        Me.gbHojas.Name = "gbHojas"
        Me.gbHojas.Size = New System.Drawing.Size(619, 203)
        Me.gbHojas.TabIndex = 1
        Me.gbHojas.TabStop = False
        Me.gbHojas.Text = "Hojas de gastos"
        '
        'PanelHoja
        '
        Me.PanelHoja.BackColor = System.Drawing.Color.Silver
        Me.PanelHoja.Controls.Add(Me.btnDetalles)
        Me.PanelHoja.Controls.Add(Me.dgvHoja)
        Me.PanelHoja.Location = New System.Drawing.Point(10, 19)
        Me.PanelHoja.Name = "PanelHoja"
        Me.PanelHoja.Size = New System.Drawing.Size(589, 94)
        Me.PanelHoja.TabIndex = 3
        '
        'btnDetalles
        '
        Me.btnDetalles.BackColor = System.Drawing.SystemColors.Control
        Me.btnDetalles.Location = New System.Drawing.Point(240, 63)
        Me.btnDetalles.Name = "btnDetalles"
        Me.btnDetalles.Size = New System.Drawing.Size(75, 23)
        Me.btnDetalles.TabIndex = 4
        Me.btnDetalles.Text = "Detalles"
        Me.btnDetalles.UseVisualStyleBackColor = False
        '
        'dgvHoja
        '
        Me.dgvHoja.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHoja.Location = New System.Drawing.Point(0, 0)
        Me.dgvHoja.Name = "dgvHoja"
        Me.dgvHoja.Size = New System.Drawing.Size(589, 57)
        Me.dgvHoja.TabIndex = 0
        '
        'btnConsulta
        '
        Me.btnConsulta.BackColor = System.Drawing.SystemColors.Control
        Me.btnConsulta.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConsulta.Location = New System.Drawing.Point(463, 143)
        Me.btnConsulta.Name = "btnConsulta"
        Me.btnConsulta.Size = New System.Drawing.Size(121, 33)
        Me.btnConsulta.TabIndex = 2
        Me.btnConsulta.Text = "Consultar Hojas"
        Me.btnConsulta.UseVisualStyleBackColor = False
        '
        'btnNuevaHoja
        '
        Me.btnNuevaHoja.BackColor = System.Drawing.SystemColors.Control
        Me.btnNuevaHoja.Location = New System.Drawing.Point(31, 143)
        Me.btnNuevaHoja.Name = "btnNuevaHoja"
        Me.btnNuevaHoja.Size = New System.Drawing.Size(121, 33)
        Me.btnNuevaHoja.TabIndex = 1
        Me.btnNuevaHoja.Text = "Nueva hoja"
        Me.btnNuevaHoja.UseVisualStyleBackColor = False
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(572, 392)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(75, 23)
        Me.btnSalir.TabIndex = 2
        Me.btnSalir.Text = "Salir"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActualizarToolStripMenuItem, Me.AcercaDeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.MenuStrip1.Size = New System.Drawing.Size(711, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ActualizarToolStripMenuItem
        '
        Me.ActualizarToolStripMenuItem.Name = "ActualizarToolStripMenuItem"
        Me.ActualizarToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ActualizarToolStripMenuItem.Text = "Actualizar"
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.AcercaDeToolStripMenuItem.Text = "Acerca de"
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(412, 36)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(49, 13)
        Me.lblUser.TabIndex = 8
        Me.lblUser.Text = "Usuario: "
        '
        'frmNdG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(711, 446)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.gbHojas)
        Me.Controls.Add(Me.gbInfor)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmNdG"
        Me.Text = "Notas de Gastos"
        Me.gbInfor.ResumeLayout(False)
        Me.gbInfor.PerformLayout()
        Me.gbHojas.ResumeLayout(False)
        Me.PanelHoja.ResumeLayout(False)
        CType(Me.dgvHoja, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbInfor As System.Windows.Forms.GroupBox
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents txtDeparCod As System.Windows.Forms.TextBox
    Friend WithEvents txtCod As System.Windows.Forms.TextBox
    Friend WithEvents txtDepar As System.Windows.Forms.TextBox
    Friend WithEvents gbHojas As System.Windows.Forms.GroupBox
    Friend WithEvents btnConsulta As System.Windows.Forms.Button
    Friend WithEvents btnNuevaHoja As System.Windows.Forms.Button
    Friend WithEvents dgvHoja As System.Windows.Forms.DataGridView
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents lblna As System.Windows.Forms.Label
    Friend WithEvents PanelHoja As System.Windows.Forms.Panel
    Friend WithEvents btnDetalles As System.Windows.Forms.Button
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ActualizarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblUser As System.Windows.Forms.Label

End Class
