Imports System.Globalization
Imports System.IO

''' <summary>
''' Crea una hoja de gastos nueva (New) o edita una que sigue 'Creada' (New(id)), con sus gastos y
''' su adjunto. Guardar la deja 'Creada'; Solicitar pago la deja 'Abierta'.
''' </summary>
Public Class frmNuevaHoja
    Private hoja As New Hoja 'La hoja que se edita; su ID es 0 hasta que se guarda
    Private tablaGastos As DataTable 'Gastos de la hoja: cada fila sabe si se añadió, se cambió o se quitó
    Private adjunto As Byte() 'PDF elegido, que se envía cuando la hoja ya tiene su id

    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal cod_hoja As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        hoja.ID = cod_hoja
    End Sub

    Private Sub frmNuevaHoja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim dsGastos As New DataSet
            Dim datos As New DataSet
            Try
                dsGastos = obj.GastosdeHoja(hoja.ID)
                If hoja.ID <> 0 Then datos = obj.DatosHoja(hoja.ID)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try
            'Nos quedamos con los gastos de esta hoja, como frmNdG con las hojas del empleado
            Dim dvGastos As New DataView(dsGastos.Tables(0))
            dvGastos.RowFilter = "cod_hoja = " & hoja.ID.ToString
            tablaGastos = dvGastos.ToTable()
            tablaGastos.AcceptChanges()
            dsGastos.Dispose()

            hoja.empleado = modulo_inicio.cod_emp
            hoja.referencia = modulo_inicio.dept_emp
            If hoja.ID = 0 Then
                Me.Text = "Nueva hoja de gastos"
                btnBorrar.Visible = False
            Else
                Me.Text = "Editar hoja " & hoja.ID.ToString
                Dim fila As DataRow = datos.Tables(0).Rows.Find(hoja.ID)
                hoja.referencia = fila("Referencia")
                hoja.Localidad = fila("Localidad").ToString
                hoja.Pais = fila("Pais").ToString
                hoja.Motivo = fila("Motivo").ToString
                hoja.Fecha_origen = fila("Fecha_origen")
                hoja.Fecha_destino = fila("Fecha_destino")
                txtLocalidad.Text = hoja.Localidad
                txtPais.Text = hoja.Pais
                txtMotivo.Text = hoja.Motivo
                dtpFechaOrigen.Value = hoja.Fecha_origen
                dtpFechaDestino.Value = hoja.Fecha_destino
                If hoja.referencia <> modulo_inicio.dept_emp Then
                    rbProyecto.Checked = True
                    txtProyecto.Text = hoja.referencia.ToString
                End If
            End If
            datos.Dispose()

            dgvGastos.DataSource = tablaGastos
            dgvGastos.Columns(0).Visible = False 'id_gasto
            dgvGastos.Columns(1).Visible = False 'cod_hoja
            CalcularImporte()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub rbProyecto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProyecto.Click
        Using f As New frmUtil
            f.ProyectosAbiertosEmpleado()
            ElegirReferencia(f.ShowDialog(Me), f.Proyecto_elegido)
        End Using
    End Sub

    Private Sub rbDepartamento_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDepartamento.Click
        ElegirReferencia(Windows.Forms.DialogResult.Cancel, 0)
    End Sub

    ' El proyecto elegido pasa a ser la referencia. Sin proyecto (Ignore si no hay ninguno abierto,
    ' o cancelado) la hoja se carga al departamento del empleado, como en frmConsultas.
    Private Sub ElegirReferencia(ByVal resultado As DialogResult, ByVal proyecto As Integer)
        If resultado = Windows.Forms.DialogResult.OK Then
            hoja.referencia = proyecto
            txtProyecto.Text = proyecto.ToString
            rbProyecto.Checked = True
        Else
            hoja.referencia = modulo_inicio.dept_emp
            txtProyecto.Text = ""
            rbDepartamento.Checked = True
        End If
    End Sub

    Private Sub btnConcepto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConcepto.Click
        Using f As New frmUtil
            f.ConceptoGastos()
            If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'El precio del tipo de gasto rellena el importe
                txtConcepto.Text = f.gasto_elegido
                txtImporteGasto.Text = f.precio_gasto_elegido
            End If
        End Using
    End Sub

    Private Sub dgvGastos_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvGastos.SelectionChanged
        'El gasto seleccionado pasa a los campos, para cambiarlo
        If dgvGastos.CurrentRow Is Nothing OrElse dgvGastos.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim fila As DataRow = CType(dgvGastos.CurrentRow.DataBoundItem, DataRowView).Row
        txtPaisGasto.Text = fila("Pais").ToString
        txtConcepto.Text = fila("Concepto").ToString
        txtUnidades.Text = fila("Unidades").ToString
        txtImporteGasto.Text = fila("Importe").ToString
        dtpFechaGasto.Value = fila("Fecha")
    End Sub

    Private Sub btnAnadirGasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnadirGasto.Click
        Dim fila As DataRow = tablaGastos.NewRow
        fila("id_gasto") = 0
        fila("cod_hoja") = hoja.ID
        If LeerGasto(fila) Then
            tablaGastos.Rows.Add(fila)
            CalcularImporte()
        End If
    End Sub

    Private Sub btnCambiarGasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCambiarGasto.Click
        If dgvGastos.CurrentRow Is Nothing Then Exit Sub
        If LeerGasto(CType(dgvGastos.CurrentRow.DataBoundItem, DataRowView).Row) Then CalcularImporte()
    End Sub

    Private Sub btnQuitarGasto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuitarGasto.Click
        If dgvGastos.CurrentRow Is Nothing Then Exit Sub
        CType(dgvGastos.CurrentRow.DataBoundItem, DataRowView).Row.Delete()
        CalcularImporte()
    End Sub

    ' Pasa los campos a la fila del gasto, con su total (unidades por importe). Sin concepto, o con
    ' unidades o importe que no son números, avisa y la fila no cambia. El importe admite "," o ".".
    Private Function LeerGasto(ByVal fila As DataRow) As Boolean
        Dim unidades As Integer
        Dim importe As Decimal
        If String.IsNullOrEmpty(txtConcepto.Text) Then
            MessageBox.Show("Debe elegir el concepto del gasto", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Not Integer.TryParse(txtUnidades.Text, unidades) Or Not Decimal.TryParse(txtImporteGasto.Text.Replace(",", "."), NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, importe) Then
            MessageBox.Show("Las unidades y el importe deben ser números", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        fila("Pais") = txtPaisGasto.Text
        fila("Concepto") = txtConcepto.Text
        fila("Unidades") = unidades
        fila("Importe") = importe
        fila("Total") = unidades * importe
        fila("Fecha") = dtpFechaGasto.Value.Date
        Return True
    End Function

    'El importe de la hoja es la suma de los totales de sus gastos
    Private Sub CalcularImporte()
        hoja.Importe = 0
        For Each fila As DataRow In tablaGastos.Rows
            If fila.RowState <> DataRowState.Deleted Then hoja.Importe += fila("Total")
        Next
        txtImporte.Text = hoja.Importe.ToString("0.00")
    End Sub

    Private Sub btnAdjuntar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjuntar.Click
        Try
            Me.OpenFileDialog1.Filter = "Archivos PDF|*.pdf"
            Me.OpenFileDialog1.Title = "Selecciona el archivo que desea adjuntar"
            If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                adjunto = File.ReadAllBytes(OpenFileDialog1.FileName)
                lblAdjunto.Text = Path.GetFileName(OpenFileDialog1.FileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnGuardar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuardar.Click
        Guardar(False)
    End Sub

    Private Sub btnSolicitarPago_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSolicitarPago.Click
        Guardar(True)
    End Sub

    ' Guarda la hoja ('Creada') o solicita su pago ('Abierta'); después sus gastos y su adjunto.
    Private Sub Guardar(ByVal solicitarPago As Boolean)
        Try
            If txtLocalidad.Text.Trim = "" Or txtPais.Text.Trim = "" Or txtMotivo.Text.Trim = "" Then
                MessageBox.Show("Debe rellenar la localidad, el país y el motivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            hoja.Localidad = txtLocalidad.Text
            hoja.Pais = txtPais.Text
            hoja.Motivo = txtMotivo.Text
            hoja.Fecha_origen = dtpFechaOrigen.Value.Date
            hoja.Fecha_destino = dtpFechaDestino.Value.Date
            'El servicio lee el importe con la cultura invariante ("1234.50")
            Dim importe As String = hoja.Importe.ToString(CultureInfo.InvariantCulture)
            Try
                If hoja.ID = 0 And solicitarPago Then
                    hoja.ID = obj.SolicitarPagoHojaNueva(hoja.empleado, hoja.referencia, hoja.Localidad, hoja.Fecha_origen, hoja.Fecha_destino, importe, hoja.Pais, hoja.Motivo)
                ElseIf hoja.ID = 0 Then
                    hoja.ID = obj.GuardarHojaNueva(hoja.empleado, hoja.referencia, hoja.Localidad, hoja.Fecha_origen, hoja.Fecha_destino, importe, hoja.Pais, hoja.Motivo)
                ElseIf solicitarPago Then
                    obj.SolicitarPagoHoja(hoja.referencia, hoja.Localidad, hoja.Fecha_origen, hoja.Fecha_destino, importe, hoja.Pais, hoja.ID, hoja.Motivo)
                Else
                    obj.ActualizarHojaGuardar(hoja.referencia, hoja.Localidad, hoja.Fecha_origen, hoja.Fecha_destino, importe, hoja.Pais, hoja.ID, hoja.Motivo)
                End If
                GuardarGastos()
                If adjunto IsNot Nothing Then obj.GuardarAdjunto(hoja.ID, adjunto)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ' Cada gasto añadido se guarda, cada uno cambiado se actualiza y cada uno quitado se elimina.
    Private Sub GuardarGastos()
        For Each fila As DataRow In tablaGastos.Rows
            Select Case fila.RowState
                Case DataRowState.Added
                    obj.GuardarGastosHojaNueva(hoja.ID, fila("Pais"), fila("Concepto"), fila("Unidades"), CDec(fila("Importe")).ToString(CultureInfo.InvariantCulture), CDec(fila("Total")).ToString(CultureInfo.InvariantCulture), fila("Fecha"))
                Case DataRowState.Modified
                    obj.ActualizarGasto(fila("id_gasto"), fila("Pais"), fila("Concepto"), fila("Unidades"), CDec(fila("Importe")).ToString(CultureInfo.InvariantCulture), CDec(fila("Total")).ToString(CultureInfo.InvariantCulture), fila("Fecha"))
                Case DataRowState.Deleted
                    obj.EliminarGasto(fila("id_gasto", DataRowVersion.Original))
            End Select
        Next
        tablaGastos.AcceptChanges()
    End Sub

    Private Sub btnBorrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorrar.Click
        Try
            If MessageBox.Show("¿Está seguro que desea borrar la hoja de gastos?", "Borrar", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                'Primero sus gastos y después la hoja
                For Each fila As DataRow In tablaGastos.Select()
                    fila.Delete()
                Next
                Try
                    GuardarGastos()
                    obj.BorrarHoja(hoja.ID)
                Catch ex As Exception
                    MessageBox.Show("El servicio está caido")
                    End
                End Try
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

End Class
