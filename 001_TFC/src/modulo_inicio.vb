' Startup module. Main calls Conexion_inicial, which sets the thread culture and fetches the
' expense types from the service into the shared dataset. It then runs frmNdG as the main window
' and ends the process when that window closes. Its public fields hold state read by forms such as
' frmUtil: the single service client, employee code and department.
Imports System.Data
Imports System.Globalization
Imports System.Threading

Module modulo_inicio

    Public cod_emp As Integer
    Public nombre_emp As String
    Public dtHojas As New DataTable
    Public dataset As New DataSet
    Public dept_emp As Integer
    Public obj As New ServiceReference1.Service1Client
    Public rol As String = "Normal"
    Public consulta As String = ""
    Public ProyectoResponsable As Integer
    Public Aprobar As Boolean = True

    Private culture As New CultureInfo("es-ES")


    Public Sub Conexion_inicial()
        Try

            culture.NumberFormat.CurrencyDecimalSeparator = "."
            Thread.CurrentThread.CurrentCulture = culture
            Dim dsgastos As New DataSet
            Dim Tabla_tiposgasto As New DataTable("Tipos_Gasto")
            Dim dtGastos As New DataTable("Tipos_Gasto")

            Try
                dsgastos = obj.TablaTiposGastos()
            Catch ex As Exception
                MessageBox.Show("El servicio está caido", "Servicio caido", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End
            End Try

            Tabla_tiposgasto = dsgastos.Tables(0)
            ' The copy is needed because the fetched table still belongs to dsgastos, and a
            ' DataTable cannot be added to a second DataSet.
            dtGastos = Tabla_tiposgasto.Copy
            dataset.Tables.Add(dtGastos)
            dsgastos.Dispose()
            Dim frm_ndg As New frmNdG
            ' Application.Run blocks until frmNdG closes; the End that follows then stops the
            ' process.
            Application.Run(frm_ndg)
            End
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub Main()

        Conexion_inicial()

    End Sub

End Module
