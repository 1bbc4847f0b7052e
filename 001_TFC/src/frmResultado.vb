''' <summary>
''' Shows a DataView of rows in a read-only grid, hiding several columns, or shows a message in
''' place of the grid when the view is empty. The constructor that is chosen decides whether Cod_emp
''' is made visible again after being hidden. Double-clicking a row reads its first column as an
''' integer id, hides this form and opens frmDetallesHoja modally with that id. This form closes
''' once that dialog returns.
''' </summary>
Public Class frmResultado
    Private dvHojasUser As DataView
    Private id_hoja As Integer
    Private MostrarEmpleado As Boolean = False

    Private Sub frmResultado_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dgvResultado.DataSource = dvHojasUser
        If dvHojasUser.Count = 0 Then
            dgvResultado.Visible = False
            ' This moves the message to where the hidden grid would have been, because the grid is
            ' hidden.
            lblNoResul.Location = New Drawing.Size(248, 239)
            lblNoResul.Visible = True
        Else
            lblNoResul.Visible = False
            dgvResultado.ReadOnly = True
            dgvResultado.AllowUserToAddRows = False
            ' These column names must exist in the view's table; a missing name makes the indexer
            ' return Nothing and setting Visible then throws.
            dgvResultado.Columns("Cod_emp").Visible = False
            dgvResultado.Columns("Fecha_aprobacion").Visible = False
            dgvResultado.Columns("Fecha_autorizada").Visible = False
            dgvResultado.Columns("Cod_aprobada").Visible = False
            dgvResultado.Columns("Cod_autorizada").Visible = False
            dgvResultado.Columns("Fecha_origen").Visible = False
            dgvResultado.Columns("Fecha_destino").Visible = False
            dgvResultado.Columns("Motivo_rechazo").Visible = False
            dgvResultado.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill

            ' Cod_emp is hidden with the rest above, then shown again here only for forms built
            ' with the two-argument constructor.
            If MostrarEmpleado Then
                dgvResultado.Columns("Cod_emp").Visible = True
            End If
        End If
    End Sub

    Public Sub New(ByVal dv As DataView)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        dvHojasUser = dv
        MostrarEmpleado = False
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    ''' <summary>
    ''' The conEmpleado argument is never read; choosing this overload alone sets MostrarEmpleado to
    ''' True.
    ''' </summary>
    Public Sub New(ByVal dv As DataView, ByVal conEmpleado As Boolean)

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        dvHojasUser = dv
        MostrarEmpleado = True
        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

    End Sub

    Private Sub dgvResultado_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvResultado.DoubleClick
        Dim cell_filas As Integer = dgvResultado.CurrentCell.RowIndex
        ' Column 0 of the bound view must hold the id; CInt throws on a value it cannot convert.
        Me.id_hoja = CInt(dgvResultado.Item(0, cell_filas).Value)
        Using frmdetHoja As New frmDetallesHoja(Me.id_hoja)
            Me.Hide()
            frmdetHoja.ShowDialog(Me)
            ' Close runs after ShowDialog returns, so the result list disappears once the details
            ' form is dismissed.
            Me.Close()
        End Using
    End Sub
End Class
