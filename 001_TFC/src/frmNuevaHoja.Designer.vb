<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNuevaHoja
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
        Me.gbHoja = New System.Windows.Forms.GroupBox()
        Me.lblReferencia = New System.Windows.Forms.Label()
        Me.rbDepartamento = New System.Windows.Forms.RadioButton()
        Me.rbProyecto = New System.Windows.Forms.RadioButton()
        Me.txtProyecto = New System.Windows.Forms.TextBox()
        Me.lblImporte = New System.Windows.Forms.Label()
        Me.txtImporte = New System.Windows.Forms.TextBox()
        Me.lblLocalidad = New System.Windows.Forms.Label()
        Me.txtLocalidad = New System.Windows.Forms.TextBox()
        Me.lblPais = New System.Windows.Forms.Label()
        Me.txtPais = New System.Windows.Forms.TextBox()
        Me.lblMotivo = New System.Windows.Forms.Label()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.lblFechaOrigen = New System.Windows.Forms.Label()
        Me.dtpFechaOrigen = New System.Windows.Forms.DateTimePicker()
        Me.lblFechaDestino = New System.Windows.Forms.Label()
        Me.dtpFechaDestino = New System.Windows.Forms.DateTimePicker()
        Me.gbGastos = New System.Windows.Forms.GroupBox()
        Me.dgvGastos = New System.Windows.Forms.DataGridView()
        Me.lblPaisGasto = New System.Windows.Forms.Label()
        Me.txtPaisGasto = New System.Windows.Forms.TextBox()
        Me.lblConcepto = New System.Windows.Forms.Label()
        Me.txtConcepto = New System.Windows.Forms.TextBox()
        Me.btnConcepto = New System.Windows.Forms.Button()
        Me.lblUnidades = New System.Windows.Forms.Label()
        Me.txtUnidades = New System.Windows.Forms.TextBox()
        Me.lblImporteGasto = New System.Windows.Forms.Label()
        Me.txtImporteGasto = New System.Windows.Forms.TextBox()
        Me.lblFechaGasto = New System.Windows.Forms.Label()
        Me.dtpFechaGasto = New System.Windows.Forms.DateTimePicker()
        Me.btnAnadirGasto = New System.Windows.Forms.Button()
        Me.btnCambiarGasto = New System.Windows.Forms.Button()
        Me.btnQuitarGasto = New System.Windows.Forms.Button()
        Me.lblAdjunto = New System.Windows.Forms.Label()
        Me.btnAdjuntar = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnSolicitarPago = New System.Windows.Forms.Button()
        Me.btnBorrar = New System.Windows.Forms.Button()
        Me.btnCancelar = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.gbHoja.SuspendLayout()
        Me.gbGastos.SuspendLayout()
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbHoja
        '
        Me.gbHoja.Controls.Add(Me.lblReferencia)
        Me.gbHoja.Controls.Add(Me.rbDepartamento)
        Me.gbHoja.Controls.Add(Me.rbProyecto)
        Me.gbHoja.Controls.Add(Me.txtProyecto)
        Me.gbHoja.Controls.Add(Me.lblImporte)
        Me.gbHoja.Controls.Add(Me.txtImporte)
        Me.gbHoja.Controls.Add(Me.lblLocalidad)
        Me.gbHoja.Controls.Add(Me.txtLocalidad)
        Me.gbHoja.Controls.Add(Me.lblPais)
        Me.gbHoja.Controls.Add(Me.txtPais)
        Me.gbHoja.Controls.Add(Me.lblMotivo)
        Me.gbHoja.Controls.Add(Me.txtMotivo)
        Me.gbHoja.Controls.Add(Me.lblFechaOrigen)
        Me.gbHoja.Controls.Add(Me.dtpFechaOrigen)
        Me.gbHoja.Controls.Add(Me.lblFechaDestino)
        Me.gbHoja.Controls.Add(Me.dtpFechaDestino)
        Me.gbHoja.Location = New System.Drawing.Point(20, 12)
        Me.gbHoja.Name = "gbHoja"
        Me.gbHoja.Size = New System.Drawing.Size(660, 165)
        Me.gbHoja.TabIndex = 0
        Me.gbHoja.Text = "Datos de la hoja"
        '
        'lblReferencia
        '
        Me.lblReferencia.Location = New System.Drawing.Point(15, 28)
        Me.lblReferencia.Name = "lblReferencia"
        Me.lblReferencia.Size = New System.Drawing.Size(80, 13)
        Me.lblReferencia.TabIndex = 0
        Me.lblReferencia.AutoSize = True
        Me.lblReferencia.Text = "Referencia:"
        '
        'rbDepartamento
        '
        Me.rbDepartamento.Location = New System.Drawing.Point(100, 26)
        Me.rbDepartamento.Name = "rbDepartamento"
        Me.rbDepartamento.Size = New System.Drawing.Size(100, 17)
        Me.rbDepartamento.TabIndex = 1
        Me.rbDepartamento.AutoSize = True
        Me.rbDepartamento.Checked = True
        Me.rbDepartamento.Text = "Departamento"
        '
        'rbProyecto
        '
        Me.rbProyecto.Location = New System.Drawing.Point(210, 26)
        Me.rbProyecto.Name = "rbProyecto"
        Me.rbProyecto.Size = New System.Drawing.Size(70, 17)
        Me.rbProyecto.TabIndex = 2
        Me.rbProyecto.AutoSize = True
        Me.rbProyecto.Text = "Proyecto"
        '
        'txtProyecto
        '
        Me.txtProyecto.Location = New System.Drawing.Point(290, 25)
        Me.txtProyecto.Name = "txtProyecto"
        Me.txtProyecto.Size = New System.Drawing.Size(80, 20)
        Me.txtProyecto.TabIndex = 3
        Me.txtProyecto.ReadOnly = True
        '
        'lblImporte
        '
        Me.lblImporte.Location = New System.Drawing.Point(430, 28)
        Me.lblImporte.Name = "lblImporte"
        Me.lblImporte.Size = New System.Drawing.Size(50, 13)
        Me.lblImporte.TabIndex = 4
        Me.lblImporte.AutoSize = True
        Me.lblImporte.Text = "Importe:"
        '
        'txtImporte
        '
        Me.txtImporte.Location = New System.Drawing.Point(500, 25)
        Me.txtImporte.Name = "txtImporte"
        Me.txtImporte.Size = New System.Drawing.Size(140, 20)
        Me.txtImporte.TabIndex = 5
        Me.txtImporte.ReadOnly = True
        Me.txtImporte.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblLocalidad
        '
        Me.lblLocalidad.Location = New System.Drawing.Point(15, 62)
        Me.lblLocalidad.Name = "lblLocalidad"
        Me.lblLocalidad.Size = New System.Drawing.Size(56, 13)
        Me.lblLocalidad.TabIndex = 6
        Me.lblLocalidad.AutoSize = True
        Me.lblLocalidad.Text = "Localidad:"
        '
        'txtLocalidad
        '
        Me.txtLocalidad.Location = New System.Drawing.Point(100, 59)
        Me.txtLocalidad.Name = "txtLocalidad"
        Me.txtLocalidad.Size = New System.Drawing.Size(200, 20)
        Me.txtLocalidad.TabIndex = 7
        '
        'lblPais
        '
        Me.lblPais.Location = New System.Drawing.Point(320, 62)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(32, 13)
        Me.lblPais.TabIndex = 8
        Me.lblPais.AutoSize = True
        Me.lblPais.Text = "País:"
        '
        'txtPais
        '
        Me.txtPais.Location = New System.Drawing.Point(360, 59)
        Me.txtPais.Name = "txtPais"
        Me.txtPais.Size = New System.Drawing.Size(120, 20)
        Me.txtPais.TabIndex = 9
        '
        'lblMotivo
        '
        Me.lblMotivo.Location = New System.Drawing.Point(15, 96)
        Me.lblMotivo.Name = "lblMotivo"
        Me.lblMotivo.Size = New System.Drawing.Size(42, 13)
        Me.lblMotivo.TabIndex = 10
        Me.lblMotivo.AutoSize = True
        Me.lblMotivo.Text = "Motivo:"
        '
        'txtMotivo
        '
        Me.txtMotivo.Location = New System.Drawing.Point(100, 93)
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(540, 20)
        Me.txtMotivo.TabIndex = 11
        '
        'lblFechaOrigen
        '
        Me.lblFechaOrigen.Location = New System.Drawing.Point(15, 130)
        Me.lblFechaOrigen.Name = "lblFechaOrigen"
        Me.lblFechaOrigen.Size = New System.Drawing.Size(70, 13)
        Me.lblFechaOrigen.TabIndex = 12
        Me.lblFechaOrigen.AutoSize = True
        Me.lblFechaOrigen.Text = "Fecha origen:"
        '
        'dtpFechaOrigen
        '
        Me.dtpFechaOrigen.Location = New System.Drawing.Point(100, 127)
        Me.dtpFechaOrigen.Name = "dtpFechaOrigen"
        Me.dtpFechaOrigen.Size = New System.Drawing.Size(200, 20)
        Me.dtpFechaOrigen.TabIndex = 13
        '
        'lblFechaDestino
        '
        Me.lblFechaDestino.Location = New System.Drawing.Point(320, 130)
        Me.lblFechaDestino.Name = "lblFechaDestino"
        Me.lblFechaDestino.Size = New System.Drawing.Size(75, 13)
        Me.lblFechaDestino.TabIndex = 14
        Me.lblFechaDestino.AutoSize = True
        Me.lblFechaDestino.Text = "Fecha destino:"
        '
        'dtpFechaDestino
        '
        Me.dtpFechaDestino.Location = New System.Drawing.Point(410, 127)
        Me.dtpFechaDestino.Name = "dtpFechaDestino"
        Me.dtpFechaDestino.Size = New System.Drawing.Size(200, 20)
        Me.dtpFechaDestino.TabIndex = 15
        '
        'gbGastos
        '
        Me.gbGastos.Controls.Add(Me.dgvGastos)
        Me.gbGastos.Controls.Add(Me.lblPaisGasto)
        Me.gbGastos.Controls.Add(Me.txtPaisGasto)
        Me.gbGastos.Controls.Add(Me.lblConcepto)
        Me.gbGastos.Controls.Add(Me.txtConcepto)
        Me.gbGastos.Controls.Add(Me.btnConcepto)
        Me.gbGastos.Controls.Add(Me.lblUnidades)
        Me.gbGastos.Controls.Add(Me.txtUnidades)
        Me.gbGastos.Controls.Add(Me.lblImporteGasto)
        Me.gbGastos.Controls.Add(Me.txtImporteGasto)
        Me.gbGastos.Controls.Add(Me.lblFechaGasto)
        Me.gbGastos.Controls.Add(Me.dtpFechaGasto)
        Me.gbGastos.Controls.Add(Me.btnAnadirGasto)
        Me.gbGastos.Controls.Add(Me.btnCambiarGasto)
        Me.gbGastos.Controls.Add(Me.btnQuitarGasto)
        Me.gbGastos.Controls.Add(Me.lblAdjunto)
        Me.gbGastos.Controls.Add(Me.btnAdjuntar)
        Me.gbGastos.Location = New System.Drawing.Point(20, 185)
        Me.gbGastos.Name = "gbGastos"
        Me.gbGastos.Size = New System.Drawing.Size(660, 290)
        Me.gbGastos.TabIndex = 1
        Me.gbGastos.Text = "Gastos"
        '
        'dgvGastos
        '
        Me.dgvGastos.Location = New System.Drawing.Point(15, 20)
        Me.dgvGastos.Name = "dgvGastos"
        Me.dgvGastos.Size = New System.Drawing.Size(630, 150)
        Me.dgvGastos.TabIndex = 0
        Me.dgvGastos.AllowUserToAddRows = False
        Me.dgvGastos.ReadOnly = True
        Me.dgvGastos.MultiSelect = False
        Me.dgvGastos.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvGastos.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvGastos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        '
        'lblPaisGasto
        '
        Me.lblPaisGasto.Location = New System.Drawing.Point(15, 185)
        Me.lblPaisGasto.Name = "lblPaisGasto"
        Me.lblPaisGasto.Size = New System.Drawing.Size(32, 13)
        Me.lblPaisGasto.TabIndex = 1
        Me.lblPaisGasto.AutoSize = True
        Me.lblPaisGasto.Text = "País:"
        '
        'txtPaisGasto
        '
        Me.txtPaisGasto.Location = New System.Drawing.Point(60, 182)
        Me.txtPaisGasto.Name = "txtPaisGasto"
        Me.txtPaisGasto.Size = New System.Drawing.Size(100, 20)
        Me.txtPaisGasto.TabIndex = 2
        '
        'lblConcepto
        '
        Me.lblConcepto.Location = New System.Drawing.Point(175, 185)
        Me.lblConcepto.Name = "lblConcepto"
        Me.lblConcepto.Size = New System.Drawing.Size(56, 13)
        Me.lblConcepto.TabIndex = 3
        Me.lblConcepto.AutoSize = True
        Me.lblConcepto.Text = "Concepto:"
        '
        'txtConcepto
        '
        Me.txtConcepto.Location = New System.Drawing.Point(240, 182)
        Me.txtConcepto.Name = "txtConcepto"
        Me.txtConcepto.Size = New System.Drawing.Size(60, 20)
        Me.txtConcepto.TabIndex = 4
        Me.txtConcepto.ReadOnly = True
        '
        'btnConcepto
        '
        Me.btnConcepto.Location = New System.Drawing.Point(305, 181)
        Me.btnConcepto.Name = "btnConcepto"
        Me.btnConcepto.Size = New System.Drawing.Size(30, 22)
        Me.btnConcepto.TabIndex = 5
        Me.btnConcepto.Text = "..."
        '
        'lblUnidades
        '
        Me.lblUnidades.Location = New System.Drawing.Point(350, 185)
        Me.lblUnidades.Name = "lblUnidades"
        Me.lblUnidades.Size = New System.Drawing.Size(55, 13)
        Me.lblUnidades.TabIndex = 6
        Me.lblUnidades.AutoSize = True
        Me.lblUnidades.Text = "Unidades:"
        '
        'txtUnidades
        '
        Me.txtUnidades.Location = New System.Drawing.Point(410, 182)
        Me.txtUnidades.Name = "txtUnidades"
        Me.txtUnidades.Size = New System.Drawing.Size(50, 20)
        Me.txtUnidades.TabIndex = 7
        '
        'lblImporteGasto
        '
        Me.lblImporteGasto.Location = New System.Drawing.Point(475, 185)
        Me.lblImporteGasto.Name = "lblImporteGasto"
        Me.lblImporteGasto.Size = New System.Drawing.Size(50, 13)
        Me.lblImporteGasto.TabIndex = 8
        Me.lblImporteGasto.AutoSize = True
        Me.lblImporteGasto.Text = "Importe:"
        '
        'txtImporteGasto
        '
        Me.txtImporteGasto.Location = New System.Drawing.Point(530, 182)
        Me.txtImporteGasto.Name = "txtImporteGasto"
        Me.txtImporteGasto.Size = New System.Drawing.Size(80, 20)
        Me.txtImporteGasto.TabIndex = 9
        '
        'lblFechaGasto
        '
        Me.lblFechaGasto.Location = New System.Drawing.Point(15, 219)
        Me.lblFechaGasto.Name = "lblFechaGasto"
        Me.lblFechaGasto.Size = New System.Drawing.Size(40, 13)
        Me.lblFechaGasto.TabIndex = 10
        Me.lblFechaGasto.AutoSize = True
        Me.lblFechaGasto.Text = "Fecha:"
        '
        'dtpFechaGasto
        '
        Me.dtpFechaGasto.Location = New System.Drawing.Point(60, 216)
        Me.dtpFechaGasto.Name = "dtpFechaGasto"
        Me.dtpFechaGasto.Size = New System.Drawing.Size(200, 20)
        Me.dtpFechaGasto.TabIndex = 11
        '
        'btnAnadirGasto
        '
        Me.btnAnadirGasto.Location = New System.Drawing.Point(15, 250)
        Me.btnAnadirGasto.Name = "btnAnadirGasto"
        Me.btnAnadirGasto.Size = New System.Drawing.Size(120, 26)
        Me.btnAnadirGasto.TabIndex = 12
        Me.btnAnadirGasto.Text = "Añadir gasto"
        '
        'btnCambiarGasto
        '
        Me.btnCambiarGasto.Location = New System.Drawing.Point(145, 250)
        Me.btnCambiarGasto.Name = "btnCambiarGasto"
        Me.btnCambiarGasto.Size = New System.Drawing.Size(120, 26)
        Me.btnCambiarGasto.TabIndex = 13
        Me.btnCambiarGasto.Text = "Cambiar gasto"
        '
        'btnQuitarGasto
        '
        Me.btnQuitarGasto.Location = New System.Drawing.Point(275, 250)
        Me.btnQuitarGasto.Name = "btnQuitarGasto"
        Me.btnQuitarGasto.Size = New System.Drawing.Size(120, 26)
        Me.btnQuitarGasto.TabIndex = 14
        Me.btnQuitarGasto.Text = "Quitar gasto"
        '
        'lblAdjunto
        '
        Me.lblAdjunto.Location = New System.Drawing.Point(405, 256)
        Me.lblAdjunto.Name = "lblAdjunto"
        Me.lblAdjunto.Size = New System.Drawing.Size(110, 13)
        Me.lblAdjunto.TabIndex = 15
        Me.lblAdjunto.ForeColor = System.Drawing.Color.Blue
        '
        'btnAdjuntar
        '
        Me.btnAdjuntar.Location = New System.Drawing.Point(525, 250)
        Me.btnAdjuntar.Name = "btnAdjuntar"
        Me.btnAdjuntar.Size = New System.Drawing.Size(120, 26)
        Me.btnAdjuntar.TabIndex = 16
        Me.btnAdjuntar.Text = "Adjuntar PDF"
        '
        'btnGuardar
        '
        Me.btnGuardar.Location = New System.Drawing.Point(20, 490)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(110, 30)
        Me.btnGuardar.TabIndex = 2
        Me.btnGuardar.Text = "Guardar"
        '
        'btnSolicitarPago
        '
        Me.btnSolicitarPago.Location = New System.Drawing.Point(140, 490)
        Me.btnSolicitarPago.Name = "btnSolicitarPago"
        Me.btnSolicitarPago.Size = New System.Drawing.Size(110, 30)
        Me.btnSolicitarPago.TabIndex = 3
        Me.btnSolicitarPago.Text = "Solicitar pago"
        '
        'btnBorrar
        '
        Me.btnBorrar.Location = New System.Drawing.Point(260, 490)
        Me.btnBorrar.Name = "btnBorrar"
        Me.btnBorrar.Size = New System.Drawing.Size(110, 30)
        Me.btnBorrar.TabIndex = 4
        Me.btnBorrar.Text = "Borrar hoja"
        '
        'btnCancelar
        '
        Me.btnCancelar.Location = New System.Drawing.Point(570, 490)
        Me.btnCancelar.Name = "btnCancelar"
        Me.btnCancelar.Size = New System.Drawing.Size(110, 30)
        Me.btnCancelar.TabIndex = 5
        Me.btnCancelar.Text = "Cancelar"
        '
        'frmNuevaHoja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 535)
        Me.Controls.Add(Me.btnCancelar)
        Me.Controls.Add(Me.btnBorrar)
        Me.Controls.Add(Me.btnSolicitarPago)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.gbGastos)
        Me.Controls.Add(Me.gbHoja)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmNuevaHoja"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Hoja de gastos"
        Me.gbHoja.ResumeLayout(False)
        Me.gbHoja.PerformLayout()
        Me.gbGastos.ResumeLayout(False)
        Me.gbGastos.PerformLayout()
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbHoja As System.Windows.Forms.GroupBox
    Friend WithEvents lblReferencia As System.Windows.Forms.Label
    Friend WithEvents rbDepartamento As System.Windows.Forms.RadioButton
    Friend WithEvents rbProyecto As System.Windows.Forms.RadioButton
    Friend WithEvents txtProyecto As System.Windows.Forms.TextBox
    Friend WithEvents lblImporte As System.Windows.Forms.Label
    Friend WithEvents txtImporte As System.Windows.Forms.TextBox
    Friend WithEvents lblLocalidad As System.Windows.Forms.Label
    Friend WithEvents txtLocalidad As System.Windows.Forms.TextBox
    Friend WithEvents lblPais As System.Windows.Forms.Label
    Friend WithEvents txtPais As System.Windows.Forms.TextBox
    Friend WithEvents lblMotivo As System.Windows.Forms.Label
    Friend WithEvents txtMotivo As System.Windows.Forms.TextBox
    Friend WithEvents lblFechaOrigen As System.Windows.Forms.Label
    Friend WithEvents dtpFechaOrigen As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFechaDestino As System.Windows.Forms.Label
    Friend WithEvents dtpFechaDestino As System.Windows.Forms.DateTimePicker
    Friend WithEvents gbGastos As System.Windows.Forms.GroupBox
    Friend WithEvents dgvGastos As System.Windows.Forms.DataGridView
    Friend WithEvents lblPaisGasto As System.Windows.Forms.Label
    Friend WithEvents txtPaisGasto As System.Windows.Forms.TextBox
    Friend WithEvents lblConcepto As System.Windows.Forms.Label
    Friend WithEvents txtConcepto As System.Windows.Forms.TextBox
    Friend WithEvents btnConcepto As System.Windows.Forms.Button
    Friend WithEvents lblUnidades As System.Windows.Forms.Label
    Friend WithEvents txtUnidades As System.Windows.Forms.TextBox
    Friend WithEvents lblImporteGasto As System.Windows.Forms.Label
    Friend WithEvents txtImporteGasto As System.Windows.Forms.TextBox
    Friend WithEvents lblFechaGasto As System.Windows.Forms.Label
    Friend WithEvents dtpFechaGasto As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnAnadirGasto As System.Windows.Forms.Button
    Friend WithEvents btnCambiarGasto As System.Windows.Forms.Button
    Friend WithEvents btnQuitarGasto As System.Windows.Forms.Button
    Friend WithEvents lblAdjunto As System.Windows.Forms.Label
    Friend WithEvents btnAdjuntar As System.Windows.Forms.Button
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents btnSolicitarPago As System.Windows.Forms.Button
    Friend WithEvents btnBorrar As System.Windows.Forms.Button
    Friend WithEvents btnCancelar As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
