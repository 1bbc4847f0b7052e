Imports System.ServiceModel
Imports WcfServiceLibrary1
Imports Xunit

''' <summary>
''' Abre Service1 en un ServiceHost, como el anfitrión, con la configuración de App.config; el
''' sustituto de SQL Server tiene que estar escuchando.
''' </summary>
Public Class Anfitrion
    Implements IDisposable
    ''' <summary>
    ''' Only one ServiceHost runs for all tests, because the collection fixture below creates a
    ''' single Anfitrion. It serves Service1 with the service endpoints that App.config declares,
    ''' and it must be open before any client call through Fabrica.
    ''' </summary>
    Public ReadOnly Host As New ServiceHost(GetType(Service1))
    ''' <summary>
    ''' The client endpoint is read by name from App.config. Each ServicioTests instance creates its
    ''' own channel from this factory, so every call goes over the binding to Host.
    ''' </summary>
    Public ReadOnly Fabrica As New ChannelFactory(Of IService1)("BasicHttpBinding_IService1")

    Public Sub New()
        ' Sin el contexto de sincronización de los formularios: las llamadas del cliente, que
        ' esperan en el hilo de los formularios, no deben esperar a ese mismo hilo.
        Dim contexto As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Host.Open()
        ' The previous context is put back so that form code running later on this thread keeps
        ' its own context.
        Threading.SynchronizationContext.SetSynchronizationContext(contexto)
        ' Bajo Mono, Open deja una transacción en este hilo: las pruebas que llaman a Service1
        ' directamente, como el anfitrión en los suyos, la abren sin ella.
        Transactions.Transaction.Current = Nothing
    End Sub

    ''' <summary>
    ''' The factory, and with it the channels made from it, is closed before the host stops
    ''' listening.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Fabrica.Close()
        Host.Close()
    End Sub
End Class

''' <summary>
''' xUnit builds one Anfitrion for every class marked Collection("Servicio") and disposes it after
''' the last of them. Tests in the same collection do not run in parallel.
''' </summary>
<CollectionDefinition("Servicio")>
Public Class ColeccionServicio
    Implements ICollectionFixture(Of Anfitrion)
End Class

<Collection("Servicio")>
Public Class ServicioTests
    ''' <summary>
    ''' S is a channel proxy, so each call goes through the host. The tests that create Service1
    ''' directly call it in-process instead.
    ''' </summary>
    Private ReadOnly S As IService1
    ''' <summary>
    ''' These are fixed dates, passed as input and compared back unchanged to check that they are
    ''' stored exactly.
    ''' </summary>
    Private Shared ReadOnly Origen As New Date(2026, 11, 3)
    Private Shared ReadOnly Destino As New Date(2026, 11, 5)

    ''' <summary>
    ''' xUnit injects the shared fixture because the class belongs to the Servicio collection.
    ''' </summary>
    Public Sub New(ByVal anfitrion As Anfitrion)
        S = anfitrion.Fabrica.CreateChannel()
    End Sub

    ' Una hoja 'Creada' del empleado 4 (departamento 2), que cada prueba borra al acabar.
    Private Function NuevaHoja(Optional ByVal referencia As Integer = 2) As Integer
        ' The amount goes as text with a dot, "10.50", and comes back as 10.5D in
        ' GuardarHojaNueva_crea_la_hoja_Creada_y_devuelve_su_id.
        Return S.GuardarHojaNueva(4, referencia, "Bilbao", Origen, Destino, "10.50", "España", "Visita")
    End Function

    Private Function Fila(ByVal hoja As Integer) As DataRow
        ' Rows.Find only works if the returned table has a primary key. It gives Nothing when the
        ' id is not there.
        Return S.DatosHoja(hoja).Tables(0).Rows.Find(hoja)
    End Function

    Private Function Ids(ByVal tabla As DataTable) As List(Of Integer)
        ' The id is taken from the first column of each row, whatever that column is named.
        Return tabla.Rows.Cast(Of DataRow)().Select(Function(r) CInt(r(0))).ToList()
    End Function

    <Fact>
    Public Sub Prueba_responde()
        Assert.Equal("Test", S.Prueba())
    End Sub

    <Fact>
    Public Sub TablaTiposGastos_trae_los_tipos_con_su_precio()
        Dim tipos As DataTable = S.TablaTiposGastos().Tables("Tipos_Gasto")
        Assert.Equal(4, tipos.Columns.Count)
        ' Column 3 holds the price. The row with key "KM" gives 0.19.
        Assert.Equal(0.19D, CDec(tipos.Rows.Find("KM")(3)))
    End Sub

    <Fact>
    Public Sub ComprobarEmpleado_busca_por_codigo_con_su_departamento_y_ComprobarPassword_su_clave()
        Dim empleado As DataRow = S.ComprobarEmpleado().Tables("Empleado").Rows.Find("3")
        Assert.Equal("Marta Sanz", empleado(1))
        Assert.Equal(1, empleado(4))
        Assert.Equal("", empleado(5))
        ' The password check is case-sensitive ("MARTA3" fails). A right password for another
        ' employee fails, and so does the unknown employee 9.
        Assert.Equal({True, False, False, False}, {S.ComprobarPassword(3, "marta3"), S.ComprobarPassword(3, "MARTA3"), S.ComprobarPassword(4, "marta3"), S.ComprobarPassword(9, "")})
    End Sub

    <Fact>
    Public Sub NombreDepartamento_y_NombreEmpleado_por_codigo()
        Assert.Equal("Comercial", S.NombreDepartamento(2))
        ' An unknown department gives an empty string, not an exception.
        Assert.Equal("", S.NombreDepartamento(9))
        Assert.Equal("Jorge Díaz", S.NombreEmpleado(4))
    End Sub

    <Fact>
    Public Sub EsDepartamento_distingue_departamento_de_proyecto()
        Assert.True(S.EsDepartamento(1))
        Assert.False(S.EsDepartamento(100))
    End Sub

    <Fact>
    Public Sub JefedeDepartamento_y_JefedeProyecto()
        Assert.Equal(5, S.JefedeDepartamento(2))
        Assert.Equal(100, S.JefedeProyecto(2))
        ' Code 3 has no match and gives 0 rather than failing.
        Assert.Equal(0, S.JefedeProyecto(3))
    End Sub

    <Fact>
    Public Sub EmpleadosdeProyecto_trae_quien_trabaja_en_el()
        ' Sorting is needed because the service's row order is not checked.
        Assert.Equal({2, 3}, Ids(S.EmpleadosdeProyecto(100).Tables(0)).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub Proyectos_del_departamento_del_empleado_y_abiertos()
        Assert.Equal({100, 101}, Ids(S.ProyectosDepartamento(1).Tables(0)).OrderBy(Function(x) x))
        Assert.Equal({100, 101}, Ids(S.ProyectosTrabajaEmpleado(3).Tables(0)).OrderBy(Function(x) x))
        ' Of projects 100 and 101, only 100 counts as open for employee 3.
        Assert.Equal({100}, Ids(S.ProyectosAbiertosEmpleado(3).Tables(0)))
    End Sub

    <Fact>
    Public Sub GuardarHojaNueva_crea_la_hoja_Creada_y_devuelve_su_id()
        Dim hoja As Integer = NuevaHoja()
        Dim f As DataRow = Fila(hoja)
        Assert.Equal("Creada", f("Estado"))
        Assert.Equal(10.5D, CDec(f("Importe")))
        Assert.Equal(Origen, f("Fecha_origen"))
        ' A 'Creada' sheet has no creation date. SolicitarPagoHojaNueva sets it to today instead.
        Assert.Equal(DBNull.Value, f("Fecha_creada"))
        ' Con otra hoja 'Creada' del empleado, devuelve la nueva.
        Dim otra As Integer = S.GuardarHojaNueva(4, 2, "Vigo", Origen, Destino, "1", "España", "Feria")
        Assert.Equal("Vigo", Fila(otra)("Localidad"))
        ' Un error deja la conexión cerrada para la siguiente llamada.
        Dim servicio As New Service1
        ' A comma is rejected here with FormatException. ActualizarGasto, however, accepts "65,97"
        ' and stores 65.97.
        Assert.Throws(Of FormatException)(Function() servicio.GuardarHojaNueva(4, 2, "Vigo", Origen, Destino, "1,5", "España", "Feria"))
        Assert.Equal("Jorge Díaz", servicio.NombreEmpleado(4))
        ' Sheets are deleted only when every assert passes, so a failure leaves rows in the
        ' database.
        S.BorrarHoja(hoja)
        S.BorrarHoja(otra)
    End Sub

    <Fact>
    Public Sub ActualizarHojaGuardar_cambia_los_datos_y_sigue_Creada()
        Dim hoja As Integer = NuevaHoja()
        ' In this call the reference comes first and the sheet id seventh, unlike
        ' GuardarHojaNueva.
        S.ActualizarHojaGuardar(200, "Vigo", Origen, Destino.AddDays(1), "99.99", "España", hoja, "Feria")
        Dim f As DataRow = Fila(hoja)
        ' Importe is formatted with the invariant culture, so "99.99" matches whatever the test
        ' thread's culture is.
        Assert.Equal({"200", "Vigo", "Feria", "99.99", "Creada"}, {f("Referencia").ToString(), f("Localidad"), f("Motivo"), CDec(f("Importe")).ToString(Globalization.CultureInfo.InvariantCulture), f("Estado")})
        Assert.Equal(Destino.AddDays(1), f("Fecha_destino"))
        S.BorrarHoja(hoja)
    End Sub

    <Fact>
    Public Sub SolicitarPagoHojaNueva_crea_la_hoja_Abierta_con_fecha_de_hoy()
        Dim hoja As Integer = S.SolicitarPagoHojaNueva(4, 2, "Lugo", Origen, Destino, "5", "España", "Cliente")
        Dim f As DataRow = Fila(hoja)
        Assert.Equal("Abierta", f("Estado"))
        Assert.Equal(Date.Today, f("Fecha_creada"))
        Dim otra As Integer = S.SolicitarPagoHojaNueva(4, 2, "Vigo", Origen, Destino, "5", "España", "Feria")
        Assert.Equal("Vigo", Fila(otra)("Localidad"))
        S.BorrarHoja(hoja)
        S.BorrarHoja(otra)
    End Sub

    <Fact>
    Public Sub Estados_de_una_hoja_Creada_Abierta_Aprobada_Cerrada()
        Dim hoja As Integer = NuevaHoja(200)
        ' This moves an existing 'Creada' sheet to 'Abierta' with the same data, while
        ' SolicitarPagoHojaNueva creates the sheet already 'Abierta'.
        S.SolicitarPagoHoja(200, "Bilbao", Origen, Destino, "10.50", "España", hoja, "Visita")
        Assert.Equal("Abierta", Fila(hoja)("Estado"))
        ' Employee 5 is the head of department 2 (see JefedeDepartamento(2)). Approval records the
        ' approver code and today's date, and autorizing then closes the sheet the same way.
        Assert.True(S.AprobarHoja(hoja, 5))
        Dim f As DataRow = Fila(hoja)
        Assert.Equal({"Aprobada", "5"}, {f("Estado"), f("Cod_aprobada").ToString()})
        Assert.Equal(Date.Today, f("Fecha_aprobacion"))
        Assert.True(S.AutorizarHoja(hoja, 5))
        f = Fila(hoja)
        Assert.Equal({"Cerrada", "5"}, {f("Estado"), f("Cod_autorizada").ToString()})
        Assert.Equal(Date.Today, f("Fecha_autorizada"))
        S.BorrarHoja(hoja)
    End Sub

    <Fact>
    Public Sub RechazarHoja_la_deja_Cancelada_con_su_motivo()
        Dim hoja As Integer = S.SolicitarPagoHojaNueva(4, 2, "Lugo", Origen, Destino, "5", "España", "Cliente")
        Assert.True(S.RechazarHoja(hoja, "Falta el ticket"))
        Assert.Equal({"Cancelada", "Falta el ticket"}, {Fila(hoja)("Estado"), Fila(hoja)("Motivo_rechazo")})
        ' An id that does not exist gives False instead of an exception.
        Assert.False(S.RechazarHoja(-1, "x"))
        S.BorrarHoja(hoja)
    End Sub

    <Fact>
    Public Sub BorrarHoja_la_quita_de_todas_las_hojas()
        Dim hoja As Integer = NuevaHoja()
        Assert.Contains(hoja, Ids(S.DevolverHojas().Tables("Hoja")))
        Assert.Contains(hoja, Ids(S.HojasEmpleado(4).Tables(0)))
        ' The result is the count of rows deleted: 1 the first time and 0 when the sheet is
        ' already gone.
        Assert.Equal(1, S.BorrarHoja(hoja))
        Assert.DoesNotContain(hoja, Ids(S.DevolverHojas().Tables("Hoja")))
        Assert.Equal(0, S.BorrarHoja(hoja))
    End Sub

    <Fact>
    Public Sub HojasDepartamento_HojasProyecto_y_HojasAutorizar_escogen_por_referencia_y_estado()
        Dim creada As Integer = NuevaHoja(200)
        Dim deDepartamento As Integer = S.SolicitarPagoHojaNueva(4, 2, "Lugo", Origen, Destino, "5", "España", "Cliente")
        Dim deProyecto As Integer = S.SolicitarPagoHojaNueva(3, 100, "Soria", Origen, Destino, "5", "España", "Portal")
        ' Project 100 belongs to department 1 (see ProyectosDepartamento(1)), so its sheet appears
        ' under department 1. The department 2 sheet does not.
        Dim otroDepartamento As List(Of Integer) = Ids(S.HojasDepartamento(1).Tables(0))
        Assert.Contains(deProyecto, otroDepartamento)
        Assert.DoesNotContain(deDepartamento, otroDepartamento)
        ' Filtering to this test's own sheets keeps other rows in the database out of the
        ' comparison. The 'Creada' sheet is left out by its state.
        Assert.Equal({deDepartamento}, Ids(S.HojasDepartamento(2).Tables(0)).Where(Function(h) h = creada Or h = deDepartamento))
        Assert.Equal({deProyecto}, Ids(S.HojasProyecto(100).Tables(0)).Where(Function(h) h = creada Or h = deProyecto Or h = deDepartamento))
        ' The project sheet reaches HojasAutorizar(1) only after AprobarHoja, and it never reaches
        ' department 2's list.
        Assert.DoesNotContain(deProyecto, Ids(S.HojasAutorizar(1)))
        S.AprobarHoja(deProyecto, 2)
        Assert.Contains(deProyecto, Ids(S.HojasAutorizar(1)))
        Assert.DoesNotContain(deProyecto, Ids(S.HojasAutorizar(2)))
        For Each hoja As Integer In {creada, deDepartamento, deProyecto}
            S.BorrarHoja(hoja)
        Next
    End Sub

    <Fact>
    Public Sub Gastos_se_guardan_actualizan_y_eliminan()
        Dim hoja As Integer = NuevaHoja()
        ' The result is 1 row saved. Amounts go as text and Total is passed in by the caller, here
        ' 2 × 26.67 = 53.34.
        Assert.Equal(1, S.GuardarGastosHojaNueva(hoja, "España", "DIE", 2, "26.67", "53.34", Origen))
        Dim gasto As DataRow = S.GastosHoja(hoja).Tables(0).Rows(0)
        Assert.Equal({"DIE", "2", "26.67", "53.34"}, {gasto("Concepto"), gasto("Unidades").ToString(), CDec(gasto("Importe")).ToString(Globalization.CultureInfo.InvariantCulture), CDec(gasto("Total")).ToString(Globalization.CultureInfo.InvariantCulture)})
        Dim id As Integer = gasto(0)
        Assert.Equal(1, S.ActualizarGasto(id, "Francia", "HOT", 1, "65,97", "65,97", Destino))
        Dim otra As Integer = NuevaHoja()
        S.GuardarGastosHojaNueva(otra, "España", "KM", 1, "0.19", "0.19", Origen)
        ' Only this sheet's expense comes back; the one just saved for the other sheet does not.
        Assert.Equal({id}, Ids(S.GastosdeHoja(hoja).Tables(0)))
        S.EliminarGasto(Ids(S.GastosHoja(otra).Tables(0))(0))
        S.BorrarHoja(otra)
        gasto = S.GastosdeHoja(hoja).Tables(0).Rows.Find(id)
        Assert.Equal({"Francia", "HOT", "65.97"}, {gasto("Pais"), gasto("Concepto"), CDec(gasto("Total")).ToString(Globalization.CultureInfo.InvariantCulture)})
        Assert.Equal(Destino, gasto("Fecha"))
        Assert.Equal(1, S.EliminarGasto(id))
        Assert.Equal(0, S.GastosHoja(hoja).Tables(0).Rows.Count)
        S.BorrarHoja(hoja)
    End Sub

    <Fact>
    Public Sub Adjunto_de_200_KB_vuelve_igual_y_se_reemplaza()
        Dim hoja As Integer = NuevaHoja()
        Assert.Null(S.RecuperarAdjunto(hoja))
        ' The upper bound is 204799, so the array holds 204800 bytes.
        Dim datos(200 * 1024 - 1) As Byte
        ' A fixed seed makes the bytes the same on every run.
        Call New Random(7).NextBytes(datos)
        Assert.Equal(1, S.GuardarAdjunto(hoja, datos))
        Assert.Equal(datos, S.RecuperarAdjunto(hoja))
        ' Saving again replaces the attachment rather than adding a second one.
        Assert.Equal(1, S.GuardarAdjunto(hoja, {1, 2, 3}))
        Assert.Equal(New Byte() {1, 2, 3}, S.RecuperarAdjunto(hoja))
        S.BorrarHoja(hoja)
    End Sub

    <Fact>
    Public Sub ComprobarFestividad_con_la_fecha_en_texto()
        Assert.True(S.ComprobarFestividad(New Date(2026, 12, 25)))
        Assert.False(S.ComprobarFestividad(New Date(2026, 12, 24)))
    End Sub

    <Fact>
    Public Sub Las_fechas_no_dependen_de_la_cultura_del_servicio()
        Dim cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Service1 is created on this thread, so it works under en-US. The stored dates must still
        ' match Origen, Destino and today.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        Try
            Dim servicio As New Service1
            Dim hoja As Integer = servicio.SolicitarPagoHojaNueva(4, 2, "Lugo", Origen, Destino, "5", "España", "Cliente")
            Assert.True(servicio.AprobarHoja(hoja, 5))
            ' The row is read back through the host, not the en-US instance.
            Dim f As DataRow = Fila(hoja)
            Assert.Equal({Origen, Destino, Date.Today}, {f("Fecha_origen"), f("Fecha_destino"), f("Fecha_aprobacion")})
            Assert.True(servicio.ComprobarFestividad(New Date(2026, 12, 25)))
            S.BorrarHoja(hoja)
        Finally
            ' The original culture is restored even if an assert fails, so later tests on this
            ' thread keep their culture.
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub
End Class
