Imports System.ServiceModel
Imports WcfServiceLibrary1

Namespace ServiceReference1

    ''' <summary>
    ''' Cliente del servicio (endpoint de App.config): cada operación de IService1 pasa al canal.
    ''' </summary>
    Public Class Service1Client
        Inherits ClientBase(Of IService1)
        Implements IService1

        Public Function Prueba() As String Implements IService1.Prueba
            Return Channel.Prueba()
        End Function

        Public Function TablaTiposGastos() As DataSet Implements IService1.TablaTiposGastos
            Return Channel.TablaTiposGastos()
        End Function

        Public Function ComprobarEmpleado() As DataSet Implements IService1.ComprobarEmpleado
            Return Channel.ComprobarEmpleado()
        End Function

        Public Function NombreDepartamento(ByVal dept As Integer) As String Implements IService1.NombreDepartamento
            Return Channel.NombreDepartamento(dept)
        End Function

        Public Function DevolverHojas() As DataSet Implements IService1.DevolverHojas
            Return Channel.DevolverHojas()
        End Function

        Public Function HojasAutorizar(ByVal dept As Integer) As DataTable Implements IService1.HojasAutorizar
            Return Channel.HojasAutorizar(dept)
        End Function

        Public Function JefedeDepartamento(ByVal dept As Integer) As Integer Implements IService1.JefedeDepartamento
            Return Channel.JefedeDepartamento(dept)
        End Function

        Public Function JefedeProyecto(ByVal Proyecto As Integer) As Integer Implements IService1.JefedeProyecto
            Return Channel.JefedeProyecto(Proyecto)
        End Function

        Public Function HojasEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.HojasEmpleado
            Return Channel.HojasEmpleado(empleado)
        End Function

        Public Function HojasDepartamento(ByVal dept As Integer) As DataSet Implements IService1.HojasDepartamento
            Return Channel.HojasDepartamento(dept)
        End Function

        Public Function HojasProyecto(ByVal Referencia As Integer) As DataSet Implements IService1.HojasProyecto
            Return Channel.HojasProyecto(Referencia)
        End Function

        Public Function EmpleadosdeProyecto(ByVal Referencia As Integer) As DataSet Implements IService1.EmpleadosdeProyecto
            Return Channel.EmpleadosdeProyecto(Referencia)
        End Function

        Public Function DatosHoja(ByVal idhoja As Integer) As DataSet Implements IService1.DatosHoja
            Return Channel.DatosHoja(idhoja)
        End Function

        Public Function NombreEmpleado(ByVal empleado As Integer) As String Implements IService1.NombreEmpleado
            Return Channel.NombreEmpleado(empleado)
        End Function

        Public Function EsDepartamento(ByVal dept As Integer) As Boolean Implements IService1.EsDepartamento
            Return Channel.EsDepartamento(dept)
        End Function

        Public Function GastosHoja(ByVal hoja As Integer) As DataSet Implements IService1.GastosHoja
            Return Channel.GastosHoja(hoja)
        End Function

        Public Function RechazarHoja(ByVal hoja As Integer, ByVal motivo As String) As Boolean Implements IService1.RechazarHoja
            Return Channel.RechazarHoja(hoja, motivo)
        End Function

        Public Function AprobarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean Implements IService1.AprobarHoja
            Return Channel.AprobarHoja(hoja, empleado)
        End Function

        Public Function AutorizarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean Implements IService1.AutorizarHoja
            Return Channel.AutorizarHoja(hoja, empleado)
        End Function

        Public Function BorrarHoja(ByVal hoja As Integer) As Integer Implements IService1.BorrarHoja
            Return Channel.BorrarHoja(hoja)
        End Function

        Public Function GuardarHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer Implements IService1.GuardarHojaNueva
            Return Channel.GuardarHojaNueva(empleado, referencia, localidad, fecha_origen, fecha_destino, importe, pais, motivo)
        End Function

        Public Function GuardarGastosHojaNueva(ByVal hoja As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer Implements IService1.GuardarGastosHojaNueva
            Return Channel.GuardarGastosHojaNueva(hoja, pais, concepto, unidades, importe, total, fecha)
        End Function

        Public Function ActualizarGasto(ByVal gasto As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer Implements IService1.ActualizarGasto
            Return Channel.ActualizarGasto(gasto, pais, concepto, unidades, importe, total, fecha)
        End Function

        Public Function SolicitarPagoHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer Implements IService1.SolicitarPagoHojaNueva
            Return Channel.SolicitarPagoHojaNueva(empleado, referencia, localidad, fecha_origen, fecha_destino, importe, pais, motivo)
        End Function

        Public Function SolicitarPagoHoja(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer Implements IService1.SolicitarPagoHoja
            Return Channel.SolicitarPagoHoja(referencia, localidad, fecha_origen, fecha_destino, importe, pais, hoja, motivo)
        End Function

        Public Function ActualizarHojaGuardar(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer Implements IService1.ActualizarHojaGuardar
            Return Channel.ActualizarHojaGuardar(referencia, localidad, fecha_origen, fecha_destino, importe, pais, hoja, motivo)
        End Function

        Public Function GastosdeHoja(ByVal hoja As Integer) As DataSet Implements IService1.GastosdeHoja
            Return Channel.GastosdeHoja(hoja)
        End Function

        Public Function EliminarGasto(ByVal id As Integer) As Integer Implements IService1.EliminarGasto
            Return Channel.EliminarGasto(id)
        End Function

        Public Function ProyectosDepartamento(ByVal departamento As Integer) As DataSet Implements IService1.ProyectosDepartamento
            Return Channel.ProyectosDepartamento(departamento)
        End Function

        Public Function ProyectosTrabajaEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.ProyectosTrabajaEmpleado
            Return Channel.ProyectosTrabajaEmpleado(empleado)
        End Function

        Public Function ProyectosAbiertosEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.ProyectosAbiertosEmpleado
            Return Channel.ProyectosAbiertosEmpleado(empleado)
        End Function

        Public Function GuardarAdjunto(ByVal hoja As Integer, ByVal datos As Byte()) As Integer Implements IService1.GuardarAdjunto
            Return Channel.GuardarAdjunto(hoja, datos)
        End Function

        Public Function RecuperarAdjunto(ByVal hoja As Integer) As Byte() Implements IService1.RecuperarAdjunto
            Return Channel.RecuperarAdjunto(hoja)
        End Function

        Public Function ComprobarFestividad(ByVal fecha As Date) As Boolean Implements IService1.ComprobarFestividad
            Return Channel.ComprobarFestividad(fecha)
        End Function
    End Class
End Namespace
