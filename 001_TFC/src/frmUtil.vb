' Modal picker that lists either projects or expense types in dgvPrincipal and reports the row the
' user double-clicks. A caller first calls one loader (ProyectosTrabajaEmpleado,
' ProyectosAbiertosEmpleado, ProyectosDepartamento or ConceptoGastos), then shows the form, then
' reads Proyecto_elegido or gasto_elegido and precio_gasto_elegido. Each loader sets Proyecto, and
' that flag decides which cells the double-click handler copies into the private fields. The
' project loaders take their data from the shared service client obj, keyed by cod_emp or dept_emp
' from modulo_inicio. When a project list is empty, hayproyectos becomes False, which makes
' closing the form return Ignore instead of the normal result.
Imports System.Data
Public Class frmUtil
    Inherits System.Windows.Forms.Form
    Private valor_proyecto_elegido As Integer
    Private valor_gasto_elegido As String = ""
    Private valor_precio_gasto As Decimal
    ''' <summary>
    ''' This defaults to True, so a form loaded only with ConceptoGastos never closes with Ignore.
    ''' </summary>
    Private hayproyectos As Boolean = True

    Private TablaProyectos As New DataTable
    Private TablaTiposGastos As New DataTable
    ''' <summary>
    ''' The loaders set this flag. True means column 0 is read as a project code; False means
    ''' columns 0 and 3 are read as the expense code and price.
    ''' </summary>
    Private Proyecto As Boolean = True

    Private Sub frmUtil_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Setting DialogResult here replaces the result that ShowDialog returns, so the caller can
        ' tell "no projects" apart from a plain cancel.
        If Not hayproyectos Then
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
        End If
    End Sub

    Private Sub frmUtil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
 
    Public ReadOnly Property Proyecto_elegido() As Integer
        Get
            Return Me.valor_proyecto_elegido
        End Get
    End Property

    Public ReadOnly Property gasto_elegido() As String
        Get
            Return Me.valor_gasto_elegido
        End Get
    End Property
    Public ReadOnly Property precio_gasto_elegido() As String
        Get
            ' The Decimal is turned into text with the current thread culture, which
            ' Conexion_inicial sets from es-ES.
            Return Me.valor_precio_gasto
        End Get
    End Property
    Private Sub dgvPrincipal_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvPrincipal.DoubleClick
        Try
            Dim cell_filas As Integer = dgvPrincipal.CurrentCell.RowIndex
            ' The same double-click handler serves both lists; the last loader called decides
            ' which branch runs.
            If Proyecto Then
                Me.valor_proyecto_elegido = CInt(dgvPrincipal.Item(0, cell_filas).Value)
            Else
                Me.valor_gasto_elegido = dgvPrincipal.Item(0, cell_filas).Value
                ' The price is the fourth column, which ConceptoGastos hides.
                Me.valor_precio_gasto = dgvPrincipal.Item(3, cell_filas).Value
            End If
            ' Setting DialogResult on a form shown with ShowDialog closes it and hands OK to the
            ' caller.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' This loads the projects recorded for cod_emp. If the service call fails, End terminates the
    ''' whole application, not just this form.
    ''' </summary>
    Sub ProyectosTrabajaEmpleado()

        Try


            Proyecto = True
            Dim dataset As New DataSet
            Dim datatable As New DataTable
            Try
                dataset = obj.ProyectosTrabajaEmpleado(cod_emp)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try

            datatable = dataset.Tables(0)
            ' The table is copied into the module-wide dtHojas so the grid keeps its data after
            ' the service dataset and table are disposed just below; other code that uses dtHojas
            ' sees this copy.
            dtHojas = datatable.Copy
            dataset.Dispose()
            datatable.Dispose()
            dgvPrincipal.DataSource = dtHojas
            dgvPrincipal.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgvPrincipal.Dock = DockStyle.Fill
            dgvPrincipal.ReadOnly = True
            dgvPrincipal.AllowUserToAddRows = False
            ' These header renames assume the service table has at least two columns; with fewer,
            ' Columns(1) throws and the outer Catch shows the message.
            dgvPrincipal.Columns(0).HeaderText = "Código de proyecto"
            dgvPrincipal.Columns(1).HeaderText = "Descripción del proyecto"
            ' AllowUserToAddRows is turned off before this check, so RowCount counts data rows
            ' only and 0 means the service returned no rows.
            If dgvPrincipal.RowCount = 0 Then
                lblTitulo.Text = "No hay hojas de gastos cargadas a ningun proyecto"
                lblTitulo.ForeColor = Color.Red
                lblTitulo.Font = New Font("Microsoft Sans Serif", 11.0!, FontStyle.Bold)
                lblTitulo.Location = New Size(20, 100)
                dgvPrincipal.Visible = False
                panelData.Visible = False
                ' This flag is what makes closing the form return Ignore.
                hayproyectos = False
            Else
                lblTitulo.Text = "Seleccione el proyecto"
                lblTitulo.ForeColor = Color.Blue
                lblTitulo.Font = New Font("Microsoft Sans Serif", 10.0!)
                lblTitulo.Location = New Size(120, 9)
                panelData.Visible = True
                dgvPrincipal.Visible = True
                hayproyectos = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' This follows the same path as ProyectosTrabajaEmpleado for the open-project list, but it
    ''' keeps the service's own headers and does not dock the grid.
    ''' </summary>
    Sub ProyectosAbiertosEmpleado()

        Try
            Proyecto = True
            Dim dataset As New DataSet
            Dim datatable As New DataTable
            Try
                dataset = obj.ProyectosAbiertosEmpleado(modulo_inicio.cod_emp)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try

            datatable = dataset.Tables(0)
            dtHojas = datatable.Copy
            dataset.Dispose()
            datatable.Dispose()
            dgvPrincipal.DataSource = dtHojas
            dgvPrincipal.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            dgvPrincipal.ReadOnly = True
            dgvPrincipal.AllowUserToAddRows = False
            If dgvPrincipal.RowCount = 0 Then
                lblTitulo.Text = "No hay proyectos abiertos para poder cargar la hoja"
                lblTitulo.Location = New Size(20, 100)
                lblTitulo.Font = New Font("Microsoft Sans Serif", 11.0!, FontStyle.Bold)
                lblTitulo.ForeColor = Color.Red
                dgvPrincipal.Visible = False
                panelData.Visible = False
                hayproyectos = False
            Else
                lblTitulo.Text = "Seleccione el proyecto"
                lblTitulo.ForeColor = Color.Blue
                lblTitulo.Font = New Font("Microsoft Sans Serif", 10.0!)
                lblTitulo.Location = New Size(120, 9)
                panelData.Visible = True
                dgvPrincipal.Visible = True
                hayproyectos = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        
    End Sub

    ''' <summary>
    ''' This loads the projects for dept_emp into the form-level TablaProyectos rather than the
    ''' shared dtHojas, then leaves binding and the empty/non-empty layout to CargarDatos.
    ''' </summary>
    Sub ProyectosDepartamento()

        Try
            Proyecto = True
            Dim dataset As New DataSet
            Dim datatable As New DataTable
            Try
                dataset = obj.ProyectosDepartamento(dept_emp)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try

            datatable = dataset.Tables(0)
            TablaProyectos = datatable.Copy
            dataset.Dispose()
            datatable.Dispose()
            CargarDatos()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The display rules are the same as in the other project loaders: an empty table hides the
    ''' grid and panel and sets hayproyectos to False.
    ''' </summary>
    Private Sub CargarDatos()
        Try
            dgvPrincipal.DataSource = TablaProyectos
            dgvPrincipal.ReadOnly = True
            dgvPrincipal.AllowUserToAddRows = False
            If dgvPrincipal.RowCount = 0 Then

                lblTitulo.Location = New Size(20, 100)
                lblTitulo.Font = New Font("Microsoft Sans Serif", 11.0!, FontStyle.Bold)
                lblTitulo.ForeColor = Color.Red
                dgvPrincipal.Visible = False
                panelData.Visible = False
                hayproyectos = False
                lblTitulo.Text = "No hay proyectos asignados a este departamento"
            Else
                lblTitulo.Text = "Seleccione el proyecto"
                lblTitulo.ForeColor = Color.Blue
                lblTitulo.Font = New Font("Microsoft Sans Serif", 10.0!)
                lblTitulo.Location = New Size(120, 9)
                dgvPrincipal.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                panelData.Visible = True
                dgvPrincipal.Visible = True
                hayproyectos = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This makes no service call. It looks up, by name, the expense-type table that
    ''' Conexion_inicial put into the shared dataset, and binds that table itself, not a copy. If
    ''' the lookup finds nothing, the column access below throws and the Catch shows the message.
    ''' </summary>
    Public Sub ConceptoGastos()

        Try
            Proyecto = False
            TablaTiposGastos = dataset.Tables("Tipos_gasto")
            lblTitulo.Text = "Seleccion el tipo de gasto"
            dgvPrincipal.DataSource = TablaTiposGastos
            dgvPrincipal.ReadOnly = True
            dgvPrincipal.AllowUserToAddRows = False
            dgvPrincipal.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.DisplayedCells

            ' Column 3 is hidden from view but is still read as the price by the double-click
            ' handler, so the table needs at least four columns.
            dgvPrincipal.Columns(3).Visible = False
            dgvPrincipal.Columns(0).HeaderText = "Código"
            dgvPrincipal.Columns(1).HeaderText = "Denominación"
            dgvPrincipal.Columns(2).HeaderText = "Descripción"
            ' The form, panel and grid are enlarged here because this list auto-sizes to displayed
            ' cells and has more columns than the project lists.
            Me.Size = New Size(650, 480)
            panelData.Size = New Size(630, 460)
            dgvPrincipal.Size = New Size(555, 400)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
