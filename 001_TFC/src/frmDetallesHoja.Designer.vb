<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetallesHoja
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetallesHoja))
        Me.dgvGastos = New System.Windows.Forms.DataGridView()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape7 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape6 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape4 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.RectangleShape3 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape2 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.pbImagen = New System.Windows.Forms.PictureBox()
        Me.lblNota = New System.Windows.Forms.Label()
        Me.lblNumero = New System.Windows.Forms.Label()
        Me.lblCodigo = New System.Windows.Forms.Label()
        Me.lblCodigoDatos = New System.Windows.Forms.Label()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.lblNombreDatos = New System.Windows.Forms.Label()
        Me.lblEstado = New System.Windows.Forms.Label()
        Me.lblEstadoDatos = New System.Windows.Forms.Label()
        Me.lblLocalidad = New System.Windows.Forms.Label()
        Me.lblLocalidadDatos = New System.Windows.Forms.Label()
        Me.lblPais = New System.Windows.Forms.Label()
        Me.lblPaisDatos = New System.Windows.Forms.Label()
        Me.lblFOrigen = New System.Windows.Forms.Label()
        Me.lblFDestino = New System.Windows.Forms.Label()
        Me.txtFOrigen = New System.Windows.Forms.TextBox()
        Me.txtFDestino = New System.Windows.Forms.TextBox()
        Me.lblReferencia = New System.Windows.Forms.Label()
        Me.lblReferenciaDatos = New System.Windows.Forms.Label()
        Me.lblMotivo = New System.Windows.Forms.Label()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.txtGastos = New System.Windows.Forms.TextBox()
        Me.lblArchivos = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pbImprimir = New System.Windows.Forms.PictureBox()
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.btnAprobar = New System.Windows.Forms.Button()
        Me.btnRechazar = New System.Windows.Forms.Button()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImagen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbImprimir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgvGastos
        '
        Me.dgvGastos.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGastos.Location = New System.Drawing.Point(17, 152)
        Me.dgvGastos.Name = "dgvGastos"
        Me.dgvGastos.Size = New System.Drawing.Size(646, 222)
        Me.dgvGastos.TabIndex = 0
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.Blue
        Me.LineShape1.BorderWidth = 2
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 425
        Me.LineShape1.X2 = 425
        Me.LineShape1.Y1 = 386
        Me.LineShape1.Y2 = 480
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape7, Me.LineShape6, Me.LineShape5, Me.LineShape4, Me.RectangleShape4, Me.LineShape3, Me.LineShape2, Me.RectangleShape3, Me.RectangleShape2, Me.LineShape1, Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(684, 495)
        Me.ShapeContainer1.TabIndex = 1
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape7
        '
        Me.LineShape7.BorderColor = System.Drawing.Color.Blue
        Me.LineShape7.BorderWidth = 2
        Me.LineShape7.Name = "LineShape7"
        Me.LineShape7.X1 = 426
        Me.LineShape7.X2 = 660
        Me.LineShape7.Y1 = 431
        Me.LineShape7.Y2 = 431
        '
        'LineShape6
        '
        Me.LineShape6.BorderColor = System.Drawing.Color.Blue
        Me.LineShape6.BorderWidth = 2
        Me.LineShape6.Name = "LineShape6"
        Me.LineShape6.X1 = 509
        Me.LineShape6.X2 = 509
        Me.LineShape6.Y1 = 97
        Me.LineShape6.Y2 = 144
        '
        'LineShape5
        '
        Me.LineShape5.BorderColor = System.Drawing.Color.Blue
        Me.LineShape5.BorderWidth = 2
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 281
        Me.LineShape5.X2 = 281
        Me.LineShape5.Y1 = 97
        Me.LineShape5.Y2 = 144
        '
        'LineShape4
        '
        Me.LineShape4.BorderColor = System.Drawing.Color.Blue
        Me.LineShape4.BorderWidth = 2
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 160
        Me.LineShape4.X2 = 160
        Me.LineShape4.Y1 = 97
        Me.LineShape4.Y2 = 144
        '
        'RectangleShape4
        '
        Me.RectangleShape4.BorderColor = System.Drawing.Color.Blue
        Me.RectangleShape4.BorderWidth = 2
        Me.RectangleShape4.Location = New System.Drawing.Point(17, 98)
        Me.RectangleShape4.Name = "RectangleShape4"
        Me.RectangleShape4.Size = New System.Drawing.Size(644, 46)
        '
        'LineShape3
        '
        Me.LineShape3.BorderColor = System.Drawing.Color.Blue
        Me.LineShape3.BorderWidth = 2
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 498
        Me.LineShape3.X2 = 498
        Me.LineShape3.Y1 = 51
        Me.LineShape3.Y2 = 89
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.Color.Blue
        Me.LineShape2.BorderWidth = 2
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 391
        Me.LineShape2.X2 = 391
        Me.LineShape2.Y1 = 9
        Me.LineShape2.Y2 = 47
        '
        'RectangleShape3
        '
        Me.RectangleShape3.BorderColor = System.Drawing.Color.Blue
        Me.RectangleShape3.BorderWidth = 2
        Me.RectangleShape3.Location = New System.Drawing.Point(164, 51)
        Me.RectangleShape3.Name = "RectangleShape3"
        Me.RectangleShape3.Size = New System.Drawing.Size(498, 38)
        '
        'RectangleShape2
        '
        Me.RectangleShape2.BorderColor = System.Drawing.Color.Blue
        Me.RectangleShape2.BorderWidth = 2
        Me.RectangleShape2.Location = New System.Drawing.Point(164, 9)
        Me.RectangleShape2.Name = "RectangleShape2"
        Me.RectangleShape2.Size = New System.Drawing.Size(498, 39)
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BorderColor = System.Drawing.Color.Blue
        Me.RectangleShape1.BorderWidth = 2
        Me.RectangleShape1.Location = New System.Drawing.Point(18, 386)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(644, 95)
        '
        'pbImagen
        '
        Me.pbImagen.Image = My.Resources.Resources.imagen
        Me.pbImagen.Location = New System.Drawing.Point(12, 9)
        Me.pbImagen.Name = "pbImagen"
        Me.pbImagen.Size = New System.Drawing.Size(149, 81)
        Me.pbImagen.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImagen.TabIndex = 2
        Me.pbImagen.TabStop = False
        '
        'lblNota
        '
        Me.lblNota.AutoSize = True
        Me.lblNota.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNota.ForeColor = System.Drawing.Color.Blue
        Me.lblNota.Location = New System.Drawing.Point(173, 22)
        Me.lblNota.Name = "lblNota"
        Me.lblNota.Size = New System.Drawing.Size(126, 14)
        Me.lblNota.TabIndex = 3
        Me.lblNota.Text = "HOJA DE GASTOS"
        '
        'lblNumero
        '
        Me.lblNumero.AutoSize = True
        Me.lblNumero.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumero.ForeColor = System.Drawing.Color.Blue
        Me.lblNumero.Location = New System.Drawing.Point(302, 22)
        Me.lblNumero.Name = "lblNumero"
        Me.lblNumero.Size = New System.Drawing.Size(59, 14)
        Me.lblNumero.TabIndex = 4
        Me.lblNumero.Text = "Numero"
        '
        'lblCodigo
        '
        Me.lblCodigo.AutoSize = True
        Me.lblCodigo.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigo.ForeColor = System.Drawing.Color.Blue
        Me.lblCodigo.Location = New System.Drawing.Point(408, 22)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(146, 14)
        Me.lblCodigo.TabIndex = 5
        Me.lblCodigo.Text = "Código de empleado: "
        '
        'lblCodigoDatos
        '
        Me.lblCodigoDatos.AutoSize = True
        Me.lblCodigoDatos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigoDatos.ForeColor = System.Drawing.Color.Blue
        Me.lblCodigoDatos.Location = New System.Drawing.Point(552, 22)
        Me.lblCodigoDatos.Name = "lblCodigoDatos"
        Me.lblCodigoDatos.Size = New System.Drawing.Size(32, 14)
        Me.lblCodigoDatos.TabIndex = 6
        Me.lblCodigoDatos.Text = "Cod"
        '
        'lblNombre
        '
        Me.lblNombre.AutoSize = True
        Me.lblNombre.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombre.ForeColor = System.Drawing.Color.Blue
        Me.lblNombre.Location = New System.Drawing.Point(167, 66)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(65, 14)
        Me.lblNombre.TabIndex = 7
        Me.lblNombre.Text = "Nombre: "
        '
        'lblNombreDatos
        '
        Me.lblNombreDatos.AutoSize = True
        Me.lblNombreDatos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNombreDatos.ForeColor = System.Drawing.Color.Blue
        Me.lblNombreDatos.Location = New System.Drawing.Point(228, 66)
        Me.lblNombreDatos.Name = "lblNombreDatos"
        Me.lblNombreDatos.Size = New System.Drawing.Size(120, 14)
        Me.lblNombreDatos.TabIndex = 8
        Me.lblNombreDatos.Text = "Nombre Completo"
        '
        'lblEstado
        '
        Me.lblEstado.AutoSize = True
        Me.lblEstado.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstado.ForeColor = System.Drawing.Color.Blue
        Me.lblEstado.Location = New System.Drawing.Point(505, 66)
        Me.lblEstado.Name = "lblEstado"
        Me.lblEstado.Size = New System.Drawing.Size(60, 14)
        Me.lblEstado.TabIndex = 9
        Me.lblEstado.Text = "Estado: "
        '
        'lblEstadoDatos
        '
        Me.lblEstadoDatos.AutoSize = True
        Me.lblEstadoDatos.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstadoDatos.ForeColor = System.Drawing.Color.Blue
        Me.lblEstadoDatos.Location = New System.Drawing.Point(571, 66)
        Me.lblEstadoDatos.Name = "lblEstadoDatos"
        Me.lblEstadoDatos.Size = New System.Drawing.Size(51, 14)
        Me.lblEstadoDatos.TabIndex = 10
        Me.lblEstadoDatos.Text = "Estado"
        '
        'lblLocalidad
        '
        Me.lblLocalidad.AutoSize = True
        Me.lblLocalidad.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalidad.ForeColor = System.Drawing.Color.Blue
        Me.lblLocalidad.Location = New System.Drawing.Point(54, 101)
        Me.lblLocalidad.Name = "lblLocalidad"
        Me.lblLocalidad.Size = New System.Drawing.Size(60, 13)
        Me.lblLocalidad.TabIndex = 11
        Me.lblLocalidad.Text = "Localidad"
        '
        'lblLocalidadDatos
        '
        Me.lblLocalidadDatos.AutoSize = True
        Me.lblLocalidadDatos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLocalidadDatos.ForeColor = System.Drawing.Color.Blue
        Me.lblLocalidadDatos.Location = New System.Drawing.Point(54, 123)
        Me.lblLocalidadDatos.Name = "lblLocalidadDatos"
        Me.lblLocalidadDatos.Size = New System.Drawing.Size(60, 13)
        Me.lblLocalidadDatos.TabIndex = 12
        Me.lblLocalidadDatos.Text = "Localidad"
        '
        'lblPais
        '
        Me.lblPais.AutoSize = True
        Me.lblPais.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPais.ForeColor = System.Drawing.Color.Blue
        Me.lblPais.Location = New System.Drawing.Point(197, 101)
        Me.lblPais.Name = "lblPais"
        Me.lblPais.Size = New System.Drawing.Size(30, 13)
        Me.lblPais.TabIndex = 13
        Me.lblPais.Text = "País"
        '
        'lblPaisDatos
        '
        Me.lblPaisDatos.AutoSize = True
        Me.lblPaisDatos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaisDatos.ForeColor = System.Drawing.Color.Blue
        Me.lblPaisDatos.Location = New System.Drawing.Point(200, 123)
        Me.lblPaisDatos.Name = "lblPaisDatos"
        Me.lblPaisDatos.Size = New System.Drawing.Size(30, 13)
        Me.lblPaisDatos.TabIndex = 14
        Me.lblPaisDatos.Text = "Pais"
        '
        'lblFOrigen
        '
        Me.lblFOrigen.AutoSize = True
        Me.lblFOrigen.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFOrigen.ForeColor = System.Drawing.Color.Blue
        Me.lblFOrigen.Location = New System.Drawing.Point(292, 101)
        Me.lblFOrigen.Name = "lblFOrigen"
        Me.lblFOrigen.Size = New System.Drawing.Size(82, 13)
        Me.lblFOrigen.TabIndex = 15
        Me.lblFOrigen.Text = "Fecha Origen"
        '
        'lblFDestino
        '
        Me.lblFDestino.AutoSize = True
        Me.lblFDestino.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFDestino.ForeColor = System.Drawing.Color.Blue
        Me.lblFDestino.Location = New System.Drawing.Point(403, 100)
        Me.lblFDestino.Name = "lblFDestino"
        Me.lblFDestino.Size = New System.Drawing.Size(87, 13)
        Me.lblFDestino.TabIndex = 16
        Me.lblFDestino.Text = "Fecha Destino"
        '
        'txtFOrigen
        '
        Me.txtFOrigen.Location = New System.Drawing.Point(295, 116)
        Me.txtFOrigen.Name = "txtFOrigen"
        Me.txtFOrigen.Size = New System.Drawing.Size(78, 20)
        Me.txtFOrigen.TabIndex = 17
        '
        'txtFDestino
        '
        Me.txtFDestino.Location = New System.Drawing.Point(406, 116)
        Me.txtFDestino.Name = "txtFDestino"
        Me.txtFDestino.Size = New System.Drawing.Size(78, 20)
        Me.txtFDestino.TabIndex = 18
        '
        'lblReferencia
        '
        Me.lblReferencia.AutoSize = True
        Me.lblReferencia.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferencia.ForeColor = System.Drawing.Color.Blue
        Me.lblReferencia.Location = New System.Drawing.Point(540, 101)
        Me.lblReferencia.Name = "lblReferencia"
        Me.lblReferencia.Size = New System.Drawing.Size(68, 13)
        Me.lblReferencia.TabIndex = 19
        Me.lblReferencia.Text = "Referencia"
        '
        'lblReferenciaDatos
        '
        Me.lblReferenciaDatos.AutoSize = True
        Me.lblReferenciaDatos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReferenciaDatos.ForeColor = System.Drawing.Color.Blue
        Me.lblReferenciaDatos.Location = New System.Drawing.Point(540, 123)
        Me.lblReferenciaDatos.Name = "lblReferenciaDatos"
        Me.lblReferenciaDatos.Size = New System.Drawing.Size(68, 13)
        Me.lblReferenciaDatos.TabIndex = 20
        Me.lblReferenciaDatos.Text = "Referencia"
        '
        'lblMotivo
        '
        Me.lblMotivo.AutoSize = True
        Me.lblMotivo.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMotivo.ForeColor = System.Drawing.Color.Blue
        Me.lblMotivo.Location = New System.Drawing.Point(29, 399)
        Me.lblMotivo.Name = "lblMotivo"
        Me.lblMotivo.Size = New System.Drawing.Size(49, 13)
        Me.lblMotivo.TabIndex = 21
        Me.lblMotivo.Text = "Motivo:"
        '
        'txtMotivo
        '
        Me.txtMotivo.Location = New System.Drawing.Point(32, 415)
        Me.txtMotivo.Multiline = True
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(369, 59)
        Me.txtMotivo.TabIndex = 22
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.Blue
        Me.lblTotal.Location = New System.Drawing.Point(433, 404)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(102, 13)
        Me.lblTotal.TabIndex = 23
        Me.lblTotal.Text = "TOTAL GASTOS:"
        '
        'txtGastos
        '
        Me.txtGastos.Location = New System.Drawing.Point(543, 401)
        Me.txtGastos.Name = "txtGastos"
        Me.txtGastos.Size = New System.Drawing.Size(100, 20)
        Me.txtGastos.TabIndex = 24
        '
        'lblArchivos
        '
        Me.lblArchivos.AutoSize = True
        Me.lblArchivos.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblArchivos.ForeColor = System.Drawing.Color.Blue
        Me.lblArchivos.Location = New System.Drawing.Point(433, 452)
        Me.lblArchivos.Name = "lblArchivos"
        Me.lblArchivos.Size = New System.Drawing.Size(110, 13)
        Me.lblArchivos.TabIndex = 25
        Me.lblArchivos.Text = "Archivos Adjuntos"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Attach_icon
        Me.PictureBox1.Location = New System.Drawing.Point(555, 439)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'pbImprimir
        '
        Me.pbImprimir.Image = My.Resources.Resources.impresora
        Me.pbImprimir.Location = New System.Drawing.Point(626, 12)
        Me.pbImprimir.Name = "pbImprimir"
        Me.pbImprimir.Size = New System.Drawing.Size(32, 34)
        Me.pbImprimir.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbImprimir.TabIndex = 27
        Me.pbImprimir.TabStop = False
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'btnAprobar
        '
        Me.btnAprobar.Image = My.Resources.Resources._1385328371_accepted_48
        Me.btnAprobar.Location = New System.Drawing.Point(449, 499)
        Me.btnAprobar.Name = "btnAprobar"
        Me.btnAprobar.Size = New System.Drawing.Size(50, 53)
        Me.btnAprobar.TabIndex = 30
        Me.btnAprobar.UseVisualStyleBackColor = True
        Me.btnAprobar.Visible = False
        '
        'btnRechazar
        '
        Me.btnRechazar.BackgroundImage = My.Resources.Resources.Button_Close_icon
        Me.btnRechazar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnRechazar.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRechazar.Location = New System.Drawing.Point(160, 499)
        Me.btnRechazar.Name = "btnRechazar"
        Me.btnRechazar.Size = New System.Drawing.Size(55, 52)
        Me.btnRechazar.TabIndex = 31
        Me.btnRechazar.UseVisualStyleBackColor = True
        Me.btnRechazar.Visible = False
        '
        'frmDetallesHoja
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 495)
        Me.Controls.Add(Me.btnRechazar)
        Me.Controls.Add(Me.btnAprobar)
        Me.Controls.Add(Me.pbImprimir)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblArchivos)
        Me.Controls.Add(Me.txtGastos)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.txtMotivo)
        Me.Controls.Add(Me.lblMotivo)
        Me.Controls.Add(Me.lblReferenciaDatos)
        Me.Controls.Add(Me.lblReferencia)
        Me.Controls.Add(Me.txtFDestino)
        Me.Controls.Add(Me.txtFOrigen)
        Me.Controls.Add(Me.lblFDestino)
        Me.Controls.Add(Me.lblFOrigen)
        Me.Controls.Add(Me.lblPaisDatos)
        Me.Controls.Add(Me.lblPais)
        Me.Controls.Add(Me.lblLocalidadDatos)
        Me.Controls.Add(Me.lblLocalidad)
        Me.Controls.Add(Me.lblEstadoDatos)
        Me.Controls.Add(Me.lblEstado)
        Me.Controls.Add(Me.lblNombreDatos)
        Me.Controls.Add(Me.lblNombre)
        Me.Controls.Add(Me.lblCodigoDatos)
        Me.Controls.Add(Me.lblCodigo)
        Me.Controls.Add(Me.lblNumero)
        Me.Controls.Add(Me.lblNota)
        Me.Controls.Add(Me.pbImagen)
        Me.Controls.Add(Me.dgvGastos)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "frmDetallesHoja"
        Me.Text = "Detalles"
        CType(Me.dgvGastos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImagen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbImprimir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvGastos As System.Windows.Forms.DataGridView
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape3 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents RectangleShape2 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents pbImagen As System.Windows.Forms.PictureBox
    Friend WithEvents lblNota As System.Windows.Forms.Label
    Friend WithEvents lblNumero As System.Windows.Forms.Label
    Friend WithEvents lblCodigo As System.Windows.Forms.Label
    Friend WithEvents lblCodigoDatos As System.Windows.Forms.Label
    Friend WithEvents LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape3 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents lblNombreDatos As System.Windows.Forms.Label
    Friend WithEvents lblEstado As System.Windows.Forms.Label
    Friend WithEvents lblEstadoDatos As System.Windows.Forms.Label
    Friend WithEvents LineShape5 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents LineShape4 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape4 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblLocalidad As System.Windows.Forms.Label
    Friend WithEvents lblLocalidadDatos As System.Windows.Forms.Label
    Friend WithEvents lblPais As System.Windows.Forms.Label
    Friend WithEvents lblPaisDatos As System.Windows.Forms.Label
    Friend WithEvents lblFOrigen As System.Windows.Forms.Label
    Friend WithEvents lblFDestino As System.Windows.Forms.Label
    Friend WithEvents txtFOrigen As System.Windows.Forms.TextBox
    Friend WithEvents txtFDestino As System.Windows.Forms.TextBox
    Friend WithEvents LineShape6 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents lblReferencia As System.Windows.Forms.Label
    Friend WithEvents lblReferenciaDatos As System.Windows.Forms.Label
    Friend WithEvents lblMotivo As System.Windows.Forms.Label
    Friend WithEvents txtMotivo As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents txtGastos As System.Windows.Forms.TextBox
    Friend WithEvents LineShape7 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents lblArchivos As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbImprimir As System.Windows.Forms.PictureBox
    Friend WithEvents PrintForm1 As Microsoft.VisualBasic.PowerPacks.Printing.PrintForm
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnRechazar As System.Windows.Forms.Button
    Friend WithEvents btnAprobar As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
