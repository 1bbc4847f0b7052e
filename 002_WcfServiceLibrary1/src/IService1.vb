Imports System.ServiceModel

<ServiceContract()>
Public Interface IService1

    'Metodo de prueba
    <OperationContract()>
    Function Prueba() As String

    'Tipos de gastos
    <OperationContract()>
    Function TablaTiposGastos() As DataSet

    'Devolver empleados
    <OperationContract()>
    Function ComprobarEmpleado() As DataSet

    'Comprobar la contraseña de un empleado
    <OperationContract()>
    Function ComprobarPassword(ByVal empleado As Integer, ByVal password As String) As Boolean

    'Devolver nombre del departamento
    <OperationContract()>
    Function NombreDepartamento(ByVal dept As Integer) As String

    'Devolver todas las hojas
    <OperationContract()>
    Function DevolverHojas() As DataSet

    'Devolver hojas aprobadas pendientes de autorizar
    <OperationContract()>
    Function HojasAutorizar(ByVal dept As Integer) As DataTable

    'Jefe Departamento
    <OperationContract()>
    Function JefedeDepartamento(ByVal dept As Integer) As Integer

    'Jefe Proyecto
    <OperationContract()>
    Function JefedeProyecto(ByVal Proyecto As Integer) As Integer

    'Hojas de un empleado
    <OperationContract()>
    Function HojasEmpleado(ByVal empleado As Integer) As DataSet

    'Hojas de un departamento
    <OperationContract()>
    Function HojasDepartamento(ByVal dept As Integer) As DataSet

    'Hojas de un proyecto
    <OperationContract()>
    Function HojasProyecto(ByVal Referencia As Integer) As DataSet

    'Devolver empleados que trabajan en el proyecto
    <OperationContract()>
    Function EmpleadosdeProyecto(ByVal Referencia As Integer) As DataSet

    'Datos de la hoja
    <OperationContract()>
    Function DatosHoja(ByVal idhoja As Integer) As DataSet

    'Nombre del empleado
    <OperationContract()>
    Function NombreEmpleado(ByVal empleado As Integer) As String

    'Es en departamento
    <OperationContract()>
    Function EsDepartamento(ByVal dept As Integer) As Boolean

    'Gastos de la hoja
    <OperationContract()>
    Function GastosHoja(ByVal hoja As Integer) As DataSet

    'Rechazar Hoja
    <OperationContract()>
    Function RechazarHoja(ByVal hoja As Integer, ByVal motivo As String) As Boolean

    'Aprobar Hoja
    <OperationContract()>
    Function AprobarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean

    'Autorizar Hoja
    <OperationContract()>
    Function AutorizarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean

    'Borrar hoja
    <OperationContract()>
    Function BorrarHoja(ByVal hoja As Integer) As Integer

    'Guardar Hoja
    <OperationContract()>
    Function GuardarHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer

    'Gasto Nuevo
    <OperationContract()>
    Function GuardarGastosHojaNueva(ByVal hoja As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer

    'Actualizar Gasto
    <OperationContract()>
    Function ActualizarGasto(ByVal gasto As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer

    'Solicitar un Pago
    <OperationContract()>
    Function SolicitarPagoHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer

    'Solicitar Pago
    <OperationContract()>
    Function SolicitarPagoHoja(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer

    'Actualizar de hoja
    <OperationContract()>
    Function ActualizarHojaGuardar(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer

    'Devuelve gastos de la hoja
    <OperationContract()>
    Function GastosdeHoja(ByVal hoja As Integer) As DataSet

    'Eliminar Gasto
    <OperationContract()>
    Function EliminarGasto(ByVal id As Integer) As Integer

    'Proyectos de un departamento
    <OperationContract()>
    Function ProyectosDepartamento(ByVal departamento As Integer) As DataSet

    'Proyectos de un empleado
    <OperationContract()>
    Function ProyectosTrabajaEmpleado(ByVal empleado As Integer) As DataSet

    'Proyectos abiertos de un empleado
    <OperationContract()>
    Function ProyectosAbiertosEmpleado(ByVal empleado As Integer) As DataSet

    'Guardar Adjunto
    <OperationContract()>
    Function GuardarAdjunto(ByVal hoja As Integer, ByVal datos As Byte()) As Integer

    'Recuperar adjunto
    <OperationContract()>
    Function RecuperarAdjunto(ByVal hoja As Integer) As Byte()

    'Comprobar festividad
    <OperationContract()>
    Function ComprobarFestividad(ByVal fecha As Date) As Boolean

End Interface
