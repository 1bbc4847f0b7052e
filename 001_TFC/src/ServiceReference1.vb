Imports System.ServiceModel
Imports WcfServiceLibrary1

Namespace ServiceReference1

    ''' <summary>
    ''' Cliente del servicio (endpoint de App.config): cada operación de IService1 pasa al canal.
    ''' </summary>
    Public Class Service1Client
        Inherits ClientBase(Of IService1)
        Implements IService1

        ' Cada llamada espera su respuesta sin el contexto de sincronización de los formularios:
        ' bajo Mono, la respuesta se entregaría a ese mismo hilo, que está esperando.
        Private Function Llamar(Of T)(ByVal operacion As Func(Of IService1, T)) As T
            ' The caller's context is kept in a local so the Finally can put it back. On a thread
            ' with no context, Current is Nothing, and restoring Nothing leaves that thread as it
            ' was.
            Dim contexto As Threading.SynchronizationContext = Threading.SynchronizationContext.Current
            ' Clearing affects only the calling thread, and only until the Finally runs. Other
            ' threads keep their own contexts.
            Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
            Try
                ' Channel is the IService1 proxy that ClientBase builds from the configured
                ' endpoint. The operation's result, or the exception it throws, goes straight back
                ' to whoever called the public method.
                Return operacion(Channel)
            Finally
                ' This runs on both a normal return and an exception, so a failed call never
                ' leaves the form's thread without its context.
                Threading.SynchronizationContext.SetSynchronizationContext(contexto)
            End Try
        End Function

        ''' <summary>
        ''' Every public method below has the same shape: a lambda captures the arguments and is
        ''' handed to Llamar. An operation added to IService1 needs one more forwarder like these,
        ''' or the class no longer implements the interface.
        ''' </summary>
        Public Function Prueba() As String Implements IService1.Prueba
            Return Llamar(Function(c) c.Prueba())
        End Function

        Public Function TablaTiposGastos() As DataSet Implements IService1.TablaTiposGastos
            Return Llamar(Function(c) c.TablaTiposGastos())
        End Function

        ''' <summary>
        ''' Takes no arguments and returns the whole DataSet the service sends; any filtering is
        ''' left to the caller.
        ''' </summary>
        Public Function ComprobarEmpleado() As DataSet Implements IService1.ComprobarEmpleado
            Return Llamar(Function(c) c.ComprobarEmpleado())
        End Function

        ''' <summary>
        ''' The password is forwarded exactly as typed. The Boolean is the service's answer, and no
        ''' extra check is made here.
        ''' </summary>
        Public Function ComprobarPassword(ByVal empleado As Integer, ByVal password As String) As Boolean Implements IService1.ComprobarPassword
            Return Llamar(Function(c) c.ComprobarPassword(empleado, password))
        End Function

        Public Function NombreDepartamento(ByVal dept As Integer) As String Implements IService1.NombreDepartamento
            Return Llamar(Function(c) c.NombreDepartamento(dept))
        End Function

        ''' <summary>
        ''' The tests compare this result's row count before and after an action to prove that
        ''' nothing was sent.
        ''' </summary>
        Public Function DevolverHojas() As DataSet Implements IService1.DevolverHojas
            Return Llamar(Function(c) c.DevolverHojas())
        End Function

        ''' <summary>
        ''' Unlike its neighbours, this operation returns a bare DataTable rather than a DataSet.
        ''' </summary>
        Public Function HojasAutorizar(ByVal dept As Integer) As DataTable Implements IService1.HojasAutorizar
            Return Llamar(Function(c) c.HojasAutorizar(dept))
        End Function

        Public Function JefedeDepartamento(ByVal dept As Integer) As Integer Implements IService1.JefedeDepartamento
            Return Llamar(Function(c) c.JefedeDepartamento(dept))
        End Function

        Public Function JefedeProyecto(ByVal Proyecto As Integer) As Integer Implements IService1.JefedeProyecto
            Return Llamar(Function(c) c.JefedeProyecto(Proyecto))
        End Function

        Public Function HojasEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.HojasEmpleado
            Return Llamar(Function(c) c.HojasEmpleado(empleado))
        End Function

        Public Function HojasDepartamento(ByVal dept As Integer) As DataSet Implements IService1.HojasDepartamento
            Return Llamar(Function(c) c.HojasDepartamento(dept))
        End Function

        Public Function HojasProyecto(ByVal Referencia As Integer) As DataSet Implements IService1.HojasProyecto
            Return Llamar(Function(c) c.HojasProyecto(Referencia))
        End Function

        Public Function EmpleadosdeProyecto(ByVal Referencia As Integer) As DataSet Implements IService1.EmpleadosdeProyecto
            Return Llamar(Function(c) c.EmpleadosdeProyecto(Referencia))
        End Function

        ''' <summary>
        ''' frmNuevaHoja and the tests look the sheet up with Rows.Find on the first table of this
        ''' result.
        ''' </summary>
        Public Function DatosHoja(ByVal idhoja As Integer) As DataSet Implements IService1.DatosHoja
            Return Llamar(Function(c) c.DatosHoja(idhoja))
        End Function

        Public Function NombreEmpleado(ByVal empleado As Integer) As String Implements IService1.NombreEmpleado
            Return Llamar(Function(c) c.NombreEmpleado(empleado))
        End Function

        Public Function EsDepartamento(ByVal dept As Integer) As Boolean Implements IService1.EsDepartamento
            Return Llamar(Function(c) c.EsDepartamento(dept))
        End Function

        Public Function GastosHoja(ByVal hoja As Integer) As DataSet Implements IService1.GastosHoja
            Return Llamar(Function(c) c.GastosHoja(hoja))
        End Function

        Public Function RechazarHoja(ByVal hoja As Integer, ByVal motivo As String) As Boolean Implements IService1.RechazarHoja
            Return Llamar(Function(c) c.RechazarHoja(hoja, motivo))
        End Function

        Public Function AprobarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean Implements IService1.AprobarHoja
            Return Llamar(Function(c) c.AprobarHoja(hoja, empleado))
        End Function

        Public Function AutorizarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean Implements IService1.AutorizarHoja
            Return Llamar(Function(c) c.AutorizarHoja(hoja, empleado))
        End Function

        ''' <summary>
        ''' When frmNuevaHoja deletes a sheet, it first removes the sheet's expenses through
        ''' EliminarGasto and only then calls this.
        ''' </summary>
        Public Function BorrarHoja(ByVal hoja As Integer) As Integer Implements IService1.BorrarHoja
            Return Llamar(Function(c) c.BorrarHoja(hoja))
        End Function

        ''' <summary>
        ''' Returns the new sheet's id. frmNuevaHoja stores it as hoja.ID before saving the expenses
        ''' and the attachment. The amount travels as an invariant-culture string such as "1234.50".
        ''' </summary>
        Public Function GuardarHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer Implements IService1.GuardarHojaNueva
            Return Llamar(Function(c) c.GuardarHojaNueva(empleado, referencia, localidad, fecha_origen, fecha_destino, importe, pais, motivo))
        End Function

        ''' <summary>
        ''' The sheet id must already exist. frmNuevaHoja passes the unit price and the total as
        ''' invariant-culture strings.
        ''' </summary>
        Public Function GuardarGastosHojaNueva(ByVal hoja As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer Implements IService1.GuardarGastosHojaNueva
            Return Llamar(Function(c) c.GuardarGastosHojaNueva(hoja, pais, concepto, unidades, importe, total, fecha))
        End Function

        ''' <summary>
        ''' Keyed by the expense id rather than the sheet id; otherwise the argument list matches
        ''' GuardarGastosHojaNueva.
        ''' </summary>
        Public Function ActualizarGasto(ByVal gasto As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer Implements IService1.ActualizarGasto
            Return Llamar(Function(c) c.ActualizarGasto(gasto, pais, concepto, unidades, importe, total, fecha))
        End Function

        ''' <summary>
        ''' Takes the same arguments as GuardarHojaNueva. frmNuevaHoja uses this one when a new
        ''' sheet should be left 'Abierta'.
        ''' </summary>
        Public Function SolicitarPagoHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer Implements IService1.SolicitarPagoHojaNueva
            Return Llamar(Function(c) c.SolicitarPagoHojaNueva(empleado, referencia, localidad, fecha_origen, fecha_destino, importe, pais, motivo))
        End Function

        ''' <summary>
        ''' Here the sheet id comes after pais rather than first, and there is no employee. Because
        ''' referencia and hoja are both Integer, swapping them still compiles.
        ''' </summary>
        Public Function SolicitarPagoHoja(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer Implements IService1.SolicitarPagoHoja
            Return Llamar(Function(c) c.SolicitarPagoHoja(referencia, localidad, fecha_origen, fecha_destino, importe, pais, hoja, motivo))
        End Function

        ''' <summary>
        ''' Uses the same argument order as SolicitarPagoHoja. frmNuevaHoja calls it to save an
        ''' existing sheet without requesting payment.
        ''' </summary>
        Public Function ActualizarHojaGuardar(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer Implements IService1.ActualizarHojaGuardar
            Return Llamar(Function(c) c.ActualizarHojaGuardar(referencia, localidad, fecha_origen, fecha_destino, importe, pais, hoja, motivo))
        End Function

        ''' <summary>
        ''' frmNuevaHoja and the tests filter this result by cod_hoja themselves, whereas
        ''' GastosHoja's result is read as it comes.
        ''' </summary>
        Public Function GastosdeHoja(ByVal hoja As Integer) As DataSet Implements IService1.GastosdeHoja
            Return Llamar(Function(c) c.GastosdeHoja(hoja))
        End Function

        ''' <summary>
        ''' For a deleted row, frmNuevaHoja passes the Original version of id_gasto, because the
        ''' current version of a deleted row cannot be read.
        ''' </summary>
        Public Function EliminarGasto(ByVal id As Integer) As Integer Implements IService1.EliminarGasto
            Return Llamar(Function(c) c.EliminarGasto(id))
        End Function

        Public Function ProyectosDepartamento(ByVal departamento As Integer) As DataSet Implements IService1.ProyectosDepartamento
            Return Llamar(Function(c) c.ProyectosDepartamento(departamento))
        End Function

        Public Function ProyectosTrabajaEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.ProyectosTrabajaEmpleado
            Return Llamar(Function(c) c.ProyectosTrabajaEmpleado(empleado))
        End Function

        Public Function ProyectosAbiertosEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.ProyectosAbiertosEmpleado
            Return Llamar(Function(c) c.ProyectosAbiertosEmpleado(empleado))
        End Function

        ''' <summary>
        ''' The byte array is sent whole. frmNuevaHoja calls this only once the sheet has an id.
        ''' </summary>
        Public Function GuardarAdjunto(ByVal hoja As Integer, ByVal datos As Byte()) As Integer Implements IService1.GuardarAdjunto
            Return Llamar(Function(c) c.GuardarAdjunto(hoja, datos))
        End Function

        ''' <summary>
        ''' The tests expect to get back exactly the bytes that were given to GuardarAdjunto.
        ''' </summary>
        Public Function RecuperarAdjunto(ByVal hoja As Integer) As Byte() Implements IService1.RecuperarAdjunto
            Return Llamar(Function(c) c.RecuperarAdjunto(hoja))
        End Function

        Public Function ComprobarFestividad(ByVal fecha As Date) As Boolean Implements IService1.ComprobarFestividad
            Return Llamar(Function(c) c.ComprobarFestividad(fecha))
        End Function
    End Class
End Namespace
