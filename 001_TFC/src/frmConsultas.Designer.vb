<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConsultas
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
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.lblIntro = New System.Windows.Forms.Label()
        Me.panelCriterios = New System.Windows.Forms.Panel()
        Me.panelReferencia = New System.Windows.Forms.Panel()
        Me.rbDepartamento = New System.Windows.Forms.RadioButton()
        Me.rbProyecto = New System.Windows.Forms.RadioButton()
        Me.rbCampos = New System.Windows.Forms.RadioButton()
        Me.rbIdhoja = New System.Windows.Forms.RadioButton()
        Me.lblletra = New System.Windows.Forms.Label()
        Me.dtpFecha2 = New System.Windows.Forms.DateTimePicker()
        Me.dtpFecha1 = New System.Windows.Forms.DateTimePicker()
        Me.lblFechas = New System.Windows.Forms.Label()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.txtLocalidad = New System.Windows.Forms.TextBox()
        Me.lblMotivo = New System.Windows.Forms.Label()
        Me.lblLocalidad = New System.Windows.Forms.Label()
        Me.txtProyectos = New System.Windows.Forms.TextBox()
        Me.btnProyectos = New System.Windows.Forms.Button()
        Me.lblReferencia = New System.Windows.Forms.Label()
        Me.cbbIDhoja = New System.Windows.Forms.ComboBox()
        Me.lblidhoja = New System.Windows.Forms.Label()
        Me.btnAtras = New System.Windows.Forms.Button()
        Me.lblEstados = New System.Windows.Forms.Label()
        Me.cboxActiva = New System.Windows.Forms.CheckBox()
        Me.cboxCerrada = New System.Windows.Forms.CheckBox()
        Me.cboxCancelada = New System.Windows.Forms.CheckBox()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.btnBuscar = New System.Windows.Forms.Button()
        Me.panelEstado = New System.Windows.Forms.Panel()
        Me.panelCriterios.SuspendLayout()
        Me.panelReferencia.SuspendLayout()
        Me.panelEstado.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 17.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTitulo.Location = New System.Drawing.Point(177, 27)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(333, 31)
        Me.lblTitulo.TabIndex = 0
        Me.lblTitulo.Text = "Busqueda de hojas de gastos"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3, Me.LineShape2, Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(723, 495)
        Me.ShapeContainer1.TabIndex = 1
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 33
        Me.LineShape3.X2 = 670
        Me.LineShape3.Y1 = 428
        Me.LineShape3.Y2 = 428
        '
        'LineShape2
        '
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 35
        Me.LineShape2.X2 = 672
        Me.LineShape2.Y1 = 304
        Me.LineShape2.Y2 = 304
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 32
        Me.LineShape1.X2 = 669
        Me.LineShape1.Y1 = 105
        Me.LineShape1.Y2 = 105
        '
        'lblIntro
        '
        Me.lblIntro.AutoSize = True
        Me.lblIntro.Location = New System.Drawing.Point(29, 83)
        Me.lblIntro.Name = "lblIntro"
        Me.lblIntro.Size = New System.Drawing.Size(180, 13)
        Me.lblIntro.TabIndex = 2
        Me.lblIntro.Text = "Introduzca los criterios de búsqueda:"
        '
        'panelCriterios
        '
        Me.panelCriterios.Controls.Add(Me.panelReferencia)
        Me.panelCriterios.Controls.Add(Me.rbCampos)
        Me.panelCriterios.Controls.Add(Me.rbIdhoja)
        Me.panelCriterios.Controls.Add(Me.lblletra)
        Me.panelCriterios.Controls.Add(Me.dtpFecha2)
        Me.panelCriterios.Controls.Add(Me.dtpFecha1)
        Me.panelCriterios.Controls.Add(Me.lblFechas)
        Me.panelCriterios.Controls.Add(Me.txtMotivo)
        Me.panelCriterios.Controls.Add(Me.txtLocalidad)
        Me.panelCriterios.Controls.Add(Me.lblMotivo)
        Me.panelCriterios.Controls.Add(Me.lblLocalidad)
        Me.panelCriterios.Controls.Add(Me.txtProyectos)
        Me.panelCriterios.Controls.Add(Me.btnProyectos)
        Me.panelCriterios.Controls.Add(Me.lblReferencia)
        Me.panelCriterios.Controls.Add(Me.cbbIDhoja)
        Me.panelCriterios.Controls.Add(Me.lblidhoja)
        Me.panelCriterios.Location = New System.Drawing.Point(22, 118)
        Me.panelCriterios.Name = "panelCriterios"
        Me.panelCriterios.Size = New System.Drawing.Size(652, 177)
        Me.panelCriterios.TabIndex = 3
        '
        'panelReferencia
        '
        Me.panelReferencia.Controls.Add(Me.rbDepartamento)
        Me.panelReferencia.Controls.Add(Me.rbProyecto)
        Me.panelReferencia.Location = New System.Drawing.Point(122, 76)
        Me.panelReferencia.Name = "panelReferencia"
        Me.panelReferencia.Size = New System.Drawing.Size(219, 26)
        Me.panelReferencia.TabIndex = 17
        '
        'rbDepartamento
        '
        Me.rbDepartamento.AutoSize = True
        Me.rbDepartamento.Checked = True
        Me.rbDepartamento.Location = New System.Drawing.Point(14, 6)
        Me.rbDepartamento.Name = "rbDepartamento"
        Me.rbDepartamento.Size = New System.Drawing.Size(92, 17)
        Me.rbDepartamento.TabIndex = 3
        Me.rbDepartamento.TabStop = True
        Me.rbDepartamento.Text = "Departamento"
        Me.rbDepartamento.UseVisualStyleBackColor = True
        '
        'rbProyecto
        '
        Me.rbProyecto.AutoSize = True
        Me.rbProyecto.Location = New System.Drawing.Point(119, 6)
        Me.rbProyecto.Name = "rbProyecto"
        Me.rbProyecto.Size = New System.Drawing.Size(67, 17)
        Me.rbProyecto.TabIndex = 4
        Me.rbProyecto.Text = "Proyecto"
        Me.rbProyecto.UseVisualStyleBackColor = True
        '
        'rbCampos
        '
        Me.rbCampos.AutoSize = True
        Me.rbCampos.Checked = True
        Me.rbCampos.Location = New System.Drawing.Point(5, 51)
        Me.rbCampos.Name = "rbCampos"
        Me.rbCampos.Size = New System.Drawing.Size(69, 17)
        Me.rbCampos.TabIndex = 16
        Me.rbCampos.TabStop = True
        Me.rbCampos.Text = "Campos: "
        Me.rbCampos.UseVisualStyleBackColor = True
        '
        'rbIdhoja
        '
        Me.rbIdhoja.AutoSize = True
        Me.rbIdhoja.Location = New System.Drawing.Point(5, 12)
        Me.rbIdhoja.Name = "rbIdhoja"
        Me.rbIdhoja.Size = New System.Drawing.Size(76, 17)
        Me.rbIdhoja.TabIndex = 15
        Me.rbIdhoja.Text = "Específica"
        Me.rbIdhoja.UseVisualStyleBackColor = True
        '
        'lblletra
        '
        Me.lblletra.AutoSize = True
        Me.lblletra.Location = New System.Drawing.Point(295, 149)
        Me.lblletra.Name = "lblletra"
        Me.lblletra.Size = New System.Drawing.Size(13, 13)
        Me.lblletra.TabIndex = 14
        Me.lblletra.Text = "a"
        '
        'dtpFecha2
        '
        Me.dtpFecha2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha2.Location = New System.Drawing.Point(335, 144)
        Me.dtpFecha2.Name = "dtpFecha2"
        Me.dtpFecha2.Size = New System.Drawing.Size(109, 20)
        Me.dtpFecha2.TabIndex = 13
        '
        'dtpFecha1
        '
        Me.dtpFecha1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha1.Location = New System.Drawing.Point(147, 144)
        Me.dtpFecha1.Name = "dtpFecha1"
        Me.dtpFecha1.Size = New System.Drawing.Size(114, 20)
        Me.dtpFecha1.TabIndex = 12
        '
        'lblFechas
        '
        Me.lblFechas.AutoSize = True
        Me.lblFechas.Location = New System.Drawing.Point(24, 149)
        Me.lblFechas.Name = "lblFechas"
        Me.lblFechas.Size = New System.Drawing.Size(48, 13)
        Me.lblFechas.TabIndex = 11
        Me.lblFechas.Text = "Fechas: "
        '
        'txtMotivo
        '
        Me.txtMotivo.Location = New System.Drawing.Point(335, 112)
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(277, 20)
        Me.txtMotivo.TabIndex = 10
        '
        'txtLocalidad
        '
        Me.txtLocalidad.Location = New System.Drawing.Point(106, 112)
        Me.txtLocalidad.Name = "txtLocalidad"
        Me.txtLocalidad.Size = New System.Drawing.Size(131, 20)
        Me.txtLocalidad.TabIndex = 9
        '
        'lblMotivo
        '
        Me.lblMotivo.AutoSize = True
        Me.lblMotivo.Location = New System.Drawing.Point(266, 115)
        Me.lblMotivo.Name = "lblMotivo"
        Me.lblMotivo.Size = New System.Drawing.Size(42, 13)
        Me.lblMotivo.TabIndex = 8
        Me.lblMotivo.Text = "Motivo:"
        '
        'lblLocalidad
        '
        Me.lblLocalidad.AutoSize = True
        Me.lblLocalidad.Location = New System.Drawing.Point(24, 115)
        Me.lblLocalidad.Name = "lblLocalidad"
        Me.lblLocalidad.Size = New System.Drawing.Size(59, 13)
        Me.lblLocalidad.TabIndex = 7
        Me.lblLocalidad.Text = "Localidad: "
        '
        'txtProyectos
        '
        Me.txtProyectos.Enabled = False
        Me.txtProyectos.Location = New System.Drawing.Point(367, 82)
        Me.txtProyectos.Name = "txtProyectos"
        Me.txtProyectos.ReadOnly = True
        Me.txtProyectos.Size = New System.Drawing.Size(100, 20)
        Me.txtProyectos.TabIndex = 6
        '
        'btnProyectos
        '
        Me.btnProyectos.Enabled = False
        Me.btnProyectos.Location = New System.Drawing.Point(473, 80)
        Me.btnProyectos.Name = "btnProyectos"
        Me.btnProyectos.Size = New System.Drawing.Size(24, 23)
        Me.btnProyectos.TabIndex = 5
        Me.btnProyectos.Text = "..."
        Me.btnProyectos.UseVisualStyleBackColor = True
        '
        'lblReferencia
        '
        Me.lblReferencia.AutoSize = True
        Me.lblReferencia.Location = New System.Drawing.Point(24, 84)
        Me.lblReferencia.Name = "lblReferencia"
        Me.lblReferencia.Size = New System.Drawing.Size(65, 13)
        Me.lblReferencia.TabIndex = 2
        Me.lblReferencia.Text = "Referencia: "
        '
        'cbbIDhoja
        '
        Me.cbbIDhoja.Enabled = False
        Me.cbbIDhoja.FormattingEnabled = True
        Me.cbbIDhoja.Location = New System.Drawing.Point(256, 12)
        Me.cbbIDhoja.Name = "cbbIDhoja"
        Me.cbbIDhoja.Size = New System.Drawing.Size(156, 21)
        Me.cbbIDhoja.TabIndex = 1
        '
        'lblidhoja
        '
        Me.lblidhoja.AutoSize = True
        Me.lblidhoja.Location = New System.Drawing.Point(143, 14)
        Me.lblidhoja.Name = "lblidhoja"
        Me.lblidhoja.Size = New System.Drawing.Size(92, 13)
        Me.lblidhoja.TabIndex = 0
        Me.lblidhoja.Text = "Código de la hoja:"
        '
        'btnAtras
        '
        Me.btnAtras.Location = New System.Drawing.Point(49, 445)
        Me.btnAtras.Name = "btnAtras"
        Me.btnAtras.Size = New System.Drawing.Size(75, 23)
        Me.btnAtras.TabIndex = 4
        Me.btnAtras.Text = "Atrás"
        Me.btnAtras.UseVisualStyleBackColor = True
        '
        'lblEstados
        '
        Me.lblEstados.AutoSize = True
        Me.lblEstados.Location = New System.Drawing.Point(4, 0)
        Me.lblEstados.Name = "lblEstados"
        Me.lblEstados.Size = New System.Drawing.Size(272, 13)
        Me.lblEstados.TabIndex = 5
        Me.lblEstados.Text = "Selecciona el estado de las hojas de gastos a consultar:"
        '
        'cboxActiva
        '
        Me.cboxActiva.AutoSize = True
        Me.cboxActiva.Location = New System.Drawing.Point(7, 30)
        Me.cboxActiva.Name = "cboxActiva"
        Me.cboxActiva.Size = New System.Drawing.Size(56, 17)
        Me.cboxActiva.TabIndex = 6
        Me.cboxActiva.Text = "Activa"
        Me.cboxActiva.UseVisualStyleBackColor = True
        '
        'cboxCerrada
        '
        Me.cboxCerrada.AutoSize = True
        Me.cboxCerrada.Location = New System.Drawing.Point(7, 54)
        Me.cboxCerrada.Name = "cboxCerrada"
        Me.cboxCerrada.Size = New System.Drawing.Size(63, 17)
        Me.cboxCerrada.TabIndex = 7
        Me.cboxCerrada.Text = "Cerrada"
        Me.cboxCerrada.UseVisualStyleBackColor = True
        '
        'cboxCancelada
        '
        Me.cboxCancelada.AutoSize = True
        Me.cboxCancelada.Location = New System.Drawing.Point(7, 77)
        Me.cboxCancelada.Name = "cboxCancelada"
        Me.cboxCancelada.Size = New System.Drawing.Size(77, 17)
        Me.cboxCancelada.TabIndex = 8
        Me.cboxCancelada.Text = "Cancelada"
        Me.cboxCancelada.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Location = New System.Drawing.Point(133, 30)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(201, 13)
        Me.lblInfo.TabIndex = 9
        Me.lblInfo.Text = "Hoja activa: hoja ni cerrada ni cancelada"
        '
        'btnBuscar
        '
        Me.btnBuscar.Location = New System.Drawing.Point(569, 445)
        Me.btnBuscar.Name = "btnBuscar"
        Me.btnBuscar.Size = New System.Drawing.Size(75, 23)
        Me.btnBuscar.TabIndex = 11
        Me.btnBuscar.Text = "Buscar"
        Me.btnBuscar.UseVisualStyleBackColor = True
        '
        'panelEstado
        '
        Me.panelEstado.Controls.Add(Me.lblEstados)
        Me.panelEstado.Controls.Add(Me.cboxActiva)
        Me.panelEstado.Controls.Add(Me.lblInfo)
        Me.panelEstado.Controls.Add(Me.cboxCerrada)
        Me.panelEstado.Controls.Add(Me.cboxCancelada)
        Me.panelEstado.Location = New System.Drawing.Point(28, 317)
        Me.panelEstado.Name = "panelEstado"
        Me.panelEstado.Size = New System.Drawing.Size(646, 107)
        Me.panelEstado.TabIndex = 12
        '
        'frmConsultas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(723, 495)
        Me.Controls.Add(Me.panelEstado)
        Me.Controls.Add(Me.btnBuscar)
        Me.Controls.Add(Me.btnAtras)
        Me.Controls.Add(Me.panelCriterios)
        Me.Controls.Add(Me.lblIntro)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "frmConsultas"
        Me.Text = "Consultas de hojas de gastos"
        Me.panelCriterios.ResumeLayout(False)
        Me.panelCriterios.PerformLayout()
        Me.panelReferencia.ResumeLayout(False)
        Me.panelReferencia.PerformLayout()
        Me.panelEstado.ResumeLayout(False)
        Me.panelEstado.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblIntro As System.Windows.Forms.Label
    Friend WithEvents panelCriterios As System.Windows.Forms.Panel
    Friend WithEvents btnAtras As System.Windows.Forms.Button
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblEstados As System.Windows.Forms.Label
    Friend WithEvents cboxActiva As System.Windows.Forms.CheckBox
    Friend WithEvents cboxCerrada As System.Windows.Forms.CheckBox
    Friend WithEvents cboxCancelada As System.Windows.Forms.CheckBox
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents btnBuscar As System.Windows.Forms.Button
    Friend WithEvents lblMotivo As System.Windows.Forms.Label
    Friend WithEvents lblLocalidad As System.Windows.Forms.Label
    Friend WithEvents txtProyectos As System.Windows.Forms.TextBox
    Friend WithEvents btnProyectos As System.Windows.Forms.Button
    Friend WithEvents rbProyecto As System.Windows.Forms.RadioButton
    Friend WithEvents rbDepartamento As System.Windows.Forms.RadioButton
    Friend WithEvents lblReferencia As System.Windows.Forms.Label
    Friend WithEvents cbbIDhoja As System.Windows.Forms.ComboBox
    Friend WithEvents lblidhoja As System.Windows.Forms.Label
    Friend WithEvents lblFechas As System.Windows.Forms.Label
    Friend WithEvents txtMotivo As System.Windows.Forms.TextBox
    Friend WithEvents txtLocalidad As System.Windows.Forms.TextBox
    Friend WithEvents dtpFecha1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblletra As System.Windows.Forms.Label
    Friend WithEvents dtpFecha2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents panelReferencia As System.Windows.Forms.Panel
    Friend WithEvents rbCampos As System.Windows.Forms.RadioButton
    Friend WithEvents rbIdhoja As System.Windows.Forms.RadioButton
    Friend WithEvents panelEstado As System.Windows.Forms.Panel
End Class
