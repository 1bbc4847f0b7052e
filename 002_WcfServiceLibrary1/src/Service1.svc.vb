Imports System.ServiceModel
Imports System.Data.SqlClient
Imports System.Globalization

''' <summary>
''' Every method except Prueba follows the same round trip: open the shared connection, set
''' ComandoSql's text and any parameters, run it as a reader, an adapter fill or a non-query, then
''' close the connection in Finally so it is closed again even when the query throws. Sheets (Hoja)
''' get the states 'Creada', 'Abierta', 'Aprobada', 'Cerrada' and 'Cancelada' from the methods
''' below.
''' </summary>
Public Class Service1
    Implements IService1


    'Definición Conexion
    Dim strConexion As String = "Data Source=dbserver.example;Initial Catalog=TFC;User ID=<db-user>;password=<db-password>"
    ''' <summary>
    ''' One connection, one command and one adapter are shared by every method of an instance. Open
    ''' throws when the connection is already open, so each method expects it closed on entry, and
    ''' no method may call another while it holds the connection open.
    ''' </summary>
    Public Conexion As New System.Data.SqlClient.SqlConnection(strConexion)
    ''' <summary>
    ''' Because the command is shared, it keeps its text and parameters from the previous call.
    ''' Methods that bind parameters call Parameters.Clear first so that a parameter added by an
    ''' earlier call is not sent again.
    ''' </summary>
    Public ComandoSql As New System.Data.SqlClient.SqlCommand()
    ''' <summary>
    ''' Fill leaves an already open connection open. That is why the methods that use the adapter
    ''' open Conexion themselves and rely on Finally to close it.
    ''' </summary>
    Public AdaptadorSql As New System.Data.SqlClient.SqlDataAdapter()


    ''' <summary>
    ''' Field initializers run before this body, so Conexion already holds strConexion here. Binding
    ''' the command to it is what lets every method run ComandoSql without setting a connection.
    ''' </summary>
    Public Sub New()
        Conexion.ConnectionString = strConexion
        ComandoSql.Connection = Conexion
    End Sub

    'Metodo de prueba
    Public Function Prueba() As String Implements IService1.Prueba
        ' This method touches no database, so it answers even when the database cannot be reached.
        Return "Test"
    End Function

    'Comprobar los empleados
    Public Function ComprobarEmpleado() As DataSet Implements IService1.ComprobarEmpleado
        Dim Empleados As New DataSet
        Conexion.Open()
        Try
            ' Every column of every employee is loaded here; the column at index 5 is then blanked
            ' in the loop below.
            ComandoSql.CommandText = "Select * from Empleado"
            ' AddWithKey makes Fill also load the primary key and column constraints into the
            ' table, so callers receive keyed tables they can search by key.
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(Empleados, "Empleado")
            'La contraseña (posición 5) no sale del servicio: se comprueba con ComprobarPassword
            For Each empleado As DataRow In Empleados.Tables("Empleado").Rows
                empleado(5) = ""
            Next
            ' Blanking a value leaves each row Modified, with the real value kept as its Original
            ' version. AcceptChanges discards that version, so the returned DataSet holds only the
            ' blanked value.
            Empleados.AcceptChanges()
        Finally
            Conexion.Close()
        End Try
        Return Empleados
    End Function

    'Comprobar la contraseña de un empleado
    Public Function ComprobarPassword(ByVal empleado As Integer, ByVal password As String) As Boolean Implements IService1.ComprobarPassword
        Dim valida As Boolean = False
        Conexion.Open()
        Try
            ' The shared command may still carry parameters from another call, so they are cleared
            ' before @empleado is bound.
            ComandoSql.Parameters.Clear()
            ComandoSql.CommandText = "Select * from Empleado where cod_emp = @empleado"
            ComandoSql.Parameters.AddWithValue("@empleado", empleado)
            Dim lector As SqlDataReader = ComandoSql.ExecuteReader()
            If lector.Read() Then
                ' Only the first matching row is read. String.Equals compares ordinally and
                ' case-sensitively, so "Abc" and "abc" do not match. An unknown employee leaves
                ' valida False.
                valida = String.Equals(lector(5).ToString(), password)
            End If
            lector.Close()
        Finally
            Conexion.Close()
        End Try
        Return valida
    End Function

    'Devolver el nombre de departamento
    Public Function NombreDepartamento(ByVal dept As Integer) As String Implements IService1.NombreDepartamento
        Dim nom_dep As String = ""
        Conexion.Open()
        Try
            ' Each matching row overwrites nom_dep, so the last row returned wins. With no match,
            ' nom_dep keeps the value it started with.
            ComandoSql.CommandText = "Select * from Departamento where Cod_dep = " + dept.ToString()
            Dim lector As SqlDataReader = ComandoSql.ExecuteReader()

            If lector.HasRows = True Then
                While lector.Read()
                    nom_dep = lector(1)
                End While
            End If
            lector.Close()
        Finally
            Conexion.Close()
        End Try
        Return nom_dep
    End Function

    'Devolver todas las hojas
    Public Function DevolverHojas() As DataSet Implements IService1.DevolverHojas
        ' This returns every sheet in every state, filled into a table named "Hoja".
        Dim Hojas As New DataSet
        Conexion.Open()
        Try
            ComandoSql.CommandText = "Select * from Hoja"
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(Hojas, "Hoja")
        Finally
            Conexion.Close()
        End Try
        Return Hojas
    End Function

    'JefeDepartamento
    Public Function JefedeDepartamento(ByVal dept As Integer) As Integer Implements IService1.JefedeDepartamento
        ' jefeIntro starts at the Integer default 0, so a department with no JefeDepartamento row
        ' returns 0. With several rows, the first column of the last row read wins.
        Dim jefeIntro As Integer
        Conexion.Open()
        Try

            ComandoSql.CommandText = "Select * from JefeDepartamento where Cod_dept = " + dept.ToString()
            Dim cargo As SqlDataReader = ComandoSql.ExecuteReader()

            If cargo.HasRows = True Then
                While cargo.Read()
                    jefeIntro = cargo(0)
                End While
            End If

            cargo.Close()
        Finally
            Conexion.Close()
        End Try

        Return jefeIntro
    End Function

    Public Function JefedeProyecto(ByVal Proyecto As Integer) As Integer Implements IService1.JefedeProyecto
        Dim JefeIntro As Integer
        Conexion.Open()
        Try
            ' The integer argument is matched against cod_emp, and the second column (index 1) of
            ' the last row read is returned. The Else branch makes 0 the result when nothing
            ' matches.
            ComandoSql.CommandText = "Select * from JefeProyecto where cod_emp = " + Proyecto.ToString()
            Dim cargo As SqlDataReader = ComandoSql.ExecuteReader()

            If cargo.HasRows = True Then
                While cargo.Read()
                    JefeIntro = cargo(1)
                End While
            Else
                JefeIntro = 0
            End If

            cargo.Close()
        Finally
            Conexion.Close()
        End Try

        Return JefeIntro
    End Function

    'Hojas de un departamento
    Public Function HojasDepartamento(ByVal dept As Integer) As DataSet Implements IService1.HojasDepartamento
        Dim Hojas As New DataSet
        Conexion.Open()
        Try
            ' Referencia holds either a department code or a project code. For dept 4, this
            ' returns sheets whose Referencia is 4 or any Cod_proyecto with cod_dep 4. It skips
            ' sheets still in 'Creada', a state only GuardarHojaNueva sets in this class.
            ComandoSql.CommandText = "Select * from HOJA where Estado != 'Creada' And (Referencia = " + dept.ToString() + " OR Referencia IN (select Cod_proyecto from Proyecto where cod_dep = " + dept.ToString() + "))"
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(Hojas, "HojasDepartamento")
        Finally
            Conexion.Close()
        End Try
        Return Hojas
    End Function

    'Hojas de un empleado
    Public Function HojasEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.HojasEmpleado
        Dim Hojas As New DataSet
        Conexion.Open()
        Try
            ' Unlike the department and project lists, this query filters no state, so an
            ' employee's own sheets still in 'Creada' are included.
            ComandoSql.CommandText = "Select * from Hoja where cod_emp=" + empleado.ToString()
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(Hojas, "HojasEmpleado")
        Finally
            Conexion.Close()
        End Try
        Return Hojas
    End Function

    'Hojas de un proyecto
    Public Function HojasProyecto(ByVal Referencia As Integer) As DataSet Implements IService1.HojasProyecto
        Dim Hojas As New DataSet
        Conexion.Open()
        Try
            ' The rule is the same as in HojasDepartamento, but for a single Referencia: sheets in
            ' 'Creada' are left out.
            ComandoSql.CommandText = "Select * from HOJA where Estado != 'Creada' And Referencia = " + Referencia.ToString()
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(Hojas, "HojasProyecto")
        Finally
            Conexion.Close()
        End Try
        Return Hojas
    End Function

    'Devolver empleados que trabajan en el proyecto
    Public Function EmpleadosdeProyecto(ByVal Referencia As Integer) As DataSet Implements IService1.EmpleadosdeProyecto
        Dim Empleados As New DataSet
        Conexion.Open()
        Try
            ' Only Cod_emp and Nombre are selected, so no other employee column travels with this
            ' list.
            ComandoSql.CommandText = "Select Cod_emp, Nombre from Empleado where cod_emp IN (Select cod_emp from EmpleadoProyecto where cod_proyecto = " + Referencia.ToString() + ")"
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(Empleados, "EmpleadosDeProyecto")
        Finally
            Conexion.Close()
        End Try
        Return Empleados
    End Function

    'Datos de la hoja
    Public Function DatosHoja(ByVal idhoja As Integer) As DataSet Implements IService1.DatosHoja
        Dim hoja As New DataSet
        Conexion.Open()
        Try
            ' An unknown id yields an empty "Hoja" table rather than an error.
            ComandoSql.CommandText = "Select * from Hoja where id_hoja = " + idhoja.ToString()
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(hoja, "Hoja")
        Finally
            Conexion.Close()
        End Try
        Return hoja
    End Function

    'Nombre del empleado
    Public Function NombreEmpleado(ByVal empleado As Integer) As String Implements IService1.NombreEmpleado
        Dim empl As String = ""
        Conexion.Open()
        Try
            ' As in NombreDepartamento, column 1 of the last matching row is returned. An unknown
            ' code returns empl unchanged.
            ComandoSql.CommandText = "Select * from Empleado where cod_emp = " + empleado.ToString()
            Dim coincide As SqlDataReader = ComandoSql.ExecuteReader()
            If coincide.HasRows = True Then
                While coincide.Read()
                    empl = coincide(1)
                End While
            End If

            coincide.Close()
        Finally
            Conexion.Close()
        End Try
        Return empl
    End Function

    'Es en departamento
    Public Function EsDepartamento(ByVal dept As Integer) As Boolean Implements IService1.EsDepartamento
        Dim es As Boolean = False
        Conexion.Open()
        Try
            ' HasRows answers without reading any row: one or more matches give True, and no match
            ' gives False.
            ComandoSql.CommandText = "Select * from Departamento where cod_dep = " + dept.ToString()
            Dim resultado As SqlDataReader = ComandoSql.ExecuteReader()
            If resultado.HasRows() = True Then
                es = True
            Else
                es = False
            End If
            resultado.Close()
        Finally
            Conexion.Close()
        End Try
        Return es
    End Function

    'Gastos de la hoja
    Public Function GastosHoja(ByVal hoja As Integer) As DataSet Implements IService1.GastosHoja
        Dim gastos As New DataSet
        Conexion.Open()
        Try
            ' This returns the same rows as GastosdeHoja, but fills a table named "Gasto" where
            ' GastosdeHoja uses "GastoHoja". Callers must look up the name each method uses.
            ComandoSql.CommandText = "Select * from Gasto where cod_hoja = " + hoja.ToString()
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(gastos, "Gasto")
        Finally
            Conexion.Close()
        End Try
        Return gastos
    End Function

    Public Function RechazarHoja(ByVal hoja As Integer, ByVal motivo As String) As Boolean Implements IService1.RechazarHoja
        Dim fin As Integer
        Dim resultado As Boolean = False
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' The WHERE matches on the id only, so the sheet becomes 'Cancelada' whatever its
            ' current state. A Nothing reason is sent as an empty string so the parameter always
            ' carries a value.
            ComandoSql.CommandText = "Update Hoja Set Estado = 'Cancelada', Motivo_rechazo = @motivo where id_hoja = " + hoja.ToString()
            ComandoSql.Parameters.AddWithValue("@motivo", If(motivo, ""))
            fin = ComandoSql.ExecuteNonQuery()
            ' ExecuteNonQuery reports the number of rows changed. Only exactly one counts as
            ' success, so an unknown id (0 rows) returns False.
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If
        Finally
            Conexion.Close()
        End Try
        Return resultado
    End Function

    Public Function AprobarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean Implements IService1.AprobarHoja
        Dim fin As Integer
        Dim resultado As Boolean = False
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' This sets 'Aprobada' and records the approving employee. Date.Today has no time
            ' part, so an approval made at 18:40 stores midnight of that day.
            ComandoSql.CommandText = "Update Hoja Set Estado = 'Aprobada', Fecha_aprobacion=@fecha_aprobacion, Cod_aprobada= " + empleado.ToString() + " where id_hoja = " + hoja.ToString()
            ComandoSql.Parameters.AddWithValue("@fecha_aprobacion", Date.Today)
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If
        Finally
            Conexion.Close()
        End Try
        Return resultado
    End Function

    Public Function AutorizarHoja(ByVal hoja As Integer, ByVal empleado As Integer) As Boolean Implements IService1.AutorizarHoja
        Dim fin As Integer
        Dim resultado As Boolean = False
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' This sets 'Cerrada' with the authorising employee and today's date. The WHERE tests
            ' only the id, so the call does not itself require the sheet to be 'Aprobada' first.
            ComandoSql.CommandText = "Update Hoja Set Estado = 'Cerrada', fecha_autorizada=@fecha_autorizada, cod_autorizada= " + empleado.ToString() + " where id_hoja = " + hoja.ToString()
            ComandoSql.Parameters.AddWithValue("@fecha_autorizada", Date.Today)
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If
        Finally
            Conexion.Close()
        End Try
        Return resultado
    End Function

    'Tipos de gastos
    Public Function TablaTiposGastos() As DataSet Implements IService1.TablaTiposGastos
        Dim gastos As New DataSet
        Conexion.Open()
        Try
            ' The whole Tipos_Gasto table is returned under its own name.
            ComandoSql.CommandText = "Select * from Tipos_Gasto"
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(gastos, "Tipos_Gasto")
        Finally
            Conexion.Close()
        End Try
        Return gastos
    End Function

    'Crear Hoja
    Public Function GuardarHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer Implements IService1.GuardarHojaNueva

        Dim fin As Integer
        Dim resultado As Boolean = False
        Dim devuelve As Integer = 0

        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' A new sheet is inserted as 'Creada' without Fecha_creada. That date is filled later
            ' by ActualizarHojaGuardar or SolicitarPagoHoja, which both set it to today.
            ComandoSql.CommandText = "INSERT INTO HOJA (cod_emp,Referencia,Localidad,Fecha_origen,Fecha_destino,Importe,Pais,Estado,Motivo) VALUES (" + empleado.ToString() + "," + referencia.ToString() + ",@localidad,@fecha_origen,@fecha_destino,@importe,@pais,'Creada',@motivo)"
            ComandoSql.Parameters.AddWithValue("@localidad", If(localidad, ""))
            ComandoSql.Parameters.AddWithValue("@fecha_origen", fecha_origen)
            ComandoSql.Parameters.AddWithValue("@fecha_destino", fecha_destino)
            ' NumberStyles.Float with the invariant culture accepts a dot decimal separator, a
            ' sign and an exponent, but no thousands separator. "12.50" gives 12.50 and "1e3"
            ' gives 1000. "12,50" throws FormatException before the insert runs, and Finally still
            ' closes the connection.
            ComandoSql.Parameters.AddWithValue("@importe", Decimal.Parse(importe, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@pais", If(pais, ""))
            ComandoSql.Parameters.AddWithValue("@motivo", If(motivo, ""))
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If

            'El id que la base de datos acaba de dar a la hoja en esta conexión
            ComandoSql.CommandText = "Select @@IDENTITY"

            ' @@IDENTITY belongs to the session, so it must be read on the same open connection
            ' before Finally closes it. The parameters left from the insert stay on the command,
            ' but this text references none of them. If the insert received id 57, devuelve
            ' becomes 57.
            Dim lect As SqlDataReader = ComandoSql.ExecuteReader()

            If lect.HasRows = True Then

                While lect.Read()

                    ' The identity value arrives as a numeric value and is converted to Integer by
                    ' this assignment. Exit While keeps only the first row.
                    devuelve = lect(0)
                    Exit While

                End While

            End If

            lect.Close()
        Finally
            Conexion.Close()
        End Try
        Return devuelve
    End Function

    Public Function SolicitarPagoHojaNueva(ByVal empleado As Integer, ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal motivo As String) As Integer Implements IService1.SolicitarPagoHojaNueva
        Dim fin As Integer
        Dim resultado As Boolean = False
        Dim devuelve As Integer = 0

        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' This works like GuardarHojaNueva, except the sheet starts as 'Abierta' with today's
            ' Fecha_creada. It skips the 'Creada' stage, so the sheet appears at once in the
            ' department and project lists.
            ComandoSql.CommandText = "INSERT INTO HOJA (cod_emp,Referencia,Localidad,Fecha_origen,Fecha_destino,Importe,Pais,Fecha_creada,Estado,Motivo) VALUES (" + empleado.ToString() + "," + referencia.ToString() + ",@localidad,@fecha_origen,@fecha_destino,@importe,@pais,@fecha_creada,'Abierta',@motivo)"
            ComandoSql.Parameters.AddWithValue("@localidad", If(localidad, ""))
            ComandoSql.Parameters.AddWithValue("@fecha_origen", fecha_origen)
            ComandoSql.Parameters.AddWithValue("@fecha_destino", fecha_destino)
            ComandoSql.Parameters.AddWithValue("@fecha_creada", Date.Today)
            ComandoSql.Parameters.AddWithValue("@importe", Decimal.Parse(importe, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@pais", If(pais, ""))
            ComandoSql.Parameters.AddWithValue("@motivo", If(motivo, ""))
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If

            'El id que la base de datos acaba de dar a la hoja en esta conexión
            ComandoSql.CommandText = "Select @@IDENTITY"

            ' As in GuardarHojaNueva, the new sheet's id is read on this same connection before it
            ' closes. devuelve stays 0 if no row comes back.
            Dim lect As SqlDataReader = ComandoSql.ExecuteReader()

            If lect.HasRows = True Then

                While lect.Read()

                    devuelve = lect(0)
                    Exit While

                End While

            End If

            lect.Close()
        Finally
            Conexion.Close()
        End Try
        Return devuelve
    End Function

    'Proyectos de un departamento
    Public Function ProyectosDepartamento(ByVal departamento As Integer) As DataSet Implements IService1.ProyectosDepartamento
        Dim proys As New DataSet
        Conexion.Open()
        Try

            ' Only the project code and name are returned, in table "ProyectosDepartamento".
            ComandoSql.CommandText = "Select cod_proyecto, nombre_proyecto from Proyecto where cod_dep =" + departamento.ToString()

            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(proys, "ProyectosDepartamento")
        Finally
            Conexion.Close()
        End Try

        Return proys
    End Function

    Public Function ProyectosTrabajaEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.ProyectosTrabajaEmpleado
        Dim proys As New DataSet
        Conexion.Open()
        Try

            ' This returns the projects linked to the employee through EmpleadoProyecto, in any
            ' project state.
            ComandoSql.CommandText = "Select Cod_proyecto,nombre_proyecto from Proyecto where cod_proyecto IN (Select Cod_proyecto from EmpleadoProyecto where Cod_emp = " + empleado.ToString() + ")"

            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(proys, "ProyectosTrabajaEmpleado")
        Finally
            Conexion.Close()
        End Try
        Return proys
    End Function

    Public Function ProyectosAbiertosEmpleado(ByVal empleado As Integer) As DataSet Implements IService1.ProyectosAbiertosEmpleado
        Dim proys As New DataSet
        Conexion.Open()
        Try

            ' This is the same as ProyectosTrabajaEmpleado, limited to projects whose Estado is
            ' 'Abierto'.
            ComandoSql.CommandText = "Select Cod_proyecto,nombre_proyecto from Proyecto where Estado = 'Abierto' AND cod_proyecto IN (Select Cod_proyecto from EmpleadoProyecto where Cod_emp = " + empleado.ToString() + ")"

            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(proys, "ProyectosAbiertosEmpleado")
        Finally
            Conexion.Close()
        End Try
        Return proys
    End Function

    'Actualizar hoja de gasto
    Public Function ActualizarHojaGuardar(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer Implements IService1.ActualizarHojaGuardar
        Dim fin As Integer
        Dim resultado As Boolean = False
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' Every editable field is rewritten and Fecha_creada is reset to today. Estado,
            ' cod_emp and the approval columns are left untouched, so the sheet keeps its state.
            ComandoSql.CommandText = "Update Hoja Set Referencia = " + referencia.ToString() + ",Localidad = @localidad, Fecha_origen = @fecha_origen,Fecha_destino = @fecha_destino,Importe = @importe, Pais = @pais,Motivo = @motivo, Fecha_creada = @fecha_creada where id_hoja = " + hoja.ToString()
            ComandoSql.Parameters.AddWithValue("@localidad", If(localidad, ""))
            ComandoSql.Parameters.AddWithValue("@fecha_origen", fecha_origen)
            ComandoSql.Parameters.AddWithValue("@fecha_destino", fecha_destino)
            ComandoSql.Parameters.AddWithValue("@fecha_creada", Date.Today)
            ComandoSql.Parameters.AddWithValue("@importe", Decimal.Parse(importe, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@pais", If(pais, ""))
            ComandoSql.Parameters.AddWithValue("@motivo", If(motivo, ""))
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If
        Finally
            Conexion.Close()
        End Try
        ' resultado is Boolean while the function returns Integer, so VB converts it on return.
        ' One updated row yields -1 (True), and any other count yields 0.
        Return resultado
    End Function

    'Guardar Gasto Hoja Nueva
    Public Function GuardarGastosHojaNueva(ByVal hoja As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer Implements IService1.GuardarGastosHojaNueva
        Dim fin As Integer
        Dim resultado As Boolean = False

        Conexion.Open()
        Try

            ' Commas become dots so that both "12,50" and "12.50" parse to 12.50 below. A value
            ' with both separators, such as "1.234,56", becomes "1.234.56" and throws
            ' FormatException. A Nothing argument fails at ToString before any query runs.
            total = Replace(total.ToString(), ",", ".")
            importe = Replace(importe.ToString(), ",", ".")

            ComandoSql.Parameters.Clear()
            ComandoSql.CommandText = "INSERT INTO GASTO (cod_hoja,Pais,Concepto,Unidades,Importe,Total,Fecha) VALUES (" + hoja.ToString() + ",@pais,@concepto," + unidades.ToString() + ",@importe,@total,@fecha)"
            ComandoSql.Parameters.AddWithValue("@pais", If(pais, ""))
            ComandoSql.Parameters.AddWithValue("@concepto", If(concepto, ""))
            ComandoSql.Parameters.AddWithValue("@importe", Decimal.Parse(importe, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@total", Decimal.Parse(total, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@fecha", fecha.Date)
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If
        Finally
            Conexion.Close()
        End Try
        ' This returns the raw row count from ExecuteNonQuery (1 on success), not the Boolean
        ' computed above.
        Return fin
    End Function

    'Devuelve gastos de la hoja
    Public Function GastosdeHoja(ByVal hoja As Integer) As DataSet Implements IService1.GastosdeHoja
        Dim gastos As New DataSet
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' This is the parameterised form of GastosHoja's query; the sheet id travels as @hoja.
            ComandoSql.CommandText = "Select * from Gasto where cod_hoja = @hoja"
            ComandoSql.Parameters.AddWithValue("@hoja", hoja)
            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(gastos, "GastoHoja")
        Finally
            Conexion.Close()
        End Try
        Return gastos
    End Function

    'Actualizar gasto
    Public Function ActualizarGasto(ByVal gasto As Integer, ByVal pais As String, ByVal concepto As String, ByVal unidades As Integer, ByVal importe As String, ByVal total As String, ByVal fecha As Date) As Integer Implements IService1.ActualizarGasto
        Conexion.Open()
        Try
            ' Amounts get the same comma-to-dot normalisation as in GuardarGastosHojaNueva, with
            ' the same outcome for mixed separators.
            total = Replace(total.ToString(), ",", ".")
            importe = Replace(importe.ToString(), ",", ".")
            ComandoSql.Parameters.Clear()
            ComandoSql.CommandText = "Update Gasto set Pais = @pais, Concepto = @concepto,Unidades=" + unidades.ToString() + ",Importe = @importe,Total = @total,Fecha = @fecha where id_gasto = " + gasto.ToString()
            ComandoSql.Parameters.AddWithValue("@pais", If(pais, ""))
            ComandoSql.Parameters.AddWithValue("@concepto", If(concepto, ""))
            ComandoSql.Parameters.AddWithValue("@importe", Decimal.Parse(importe, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@total", Decimal.Parse(total, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@fecha", fecha.Date)
            Dim fin As Integer = ComandoSql.ExecuteNonQuery()
            ' Returning from inside Try still runs Finally, so the connection closes after the
            ' count is taken. An unknown gasto id gives 0.
            Return fin
        Finally
            Conexion.Close()
        End Try
    End Function

    'Eliminar gasto
    Public Function EliminarGasto(ByVal id As Integer) As Integer Implements IService1.EliminarGasto
        Dim fin As Integer
        Conexion.Open()
        Try
            ' This returns the number of rows deleted; 0 means no expense had that id.
            ComandoSql.CommandText = "Delete from Gasto where id_gasto = " + id.ToString()
            fin = ComandoSql.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try
        Return fin
    End Function

    Public Function SolicitarPagoHoja(ByVal referencia As Integer, ByVal localidad As String, ByVal fecha_origen As Date, ByVal fecha_destino As Date, ByVal importe As String, ByVal pais As String, ByVal hoja As Integer, ByVal motivo As String) As Integer Implements IService1.SolicitarPagoHoja
        Dim fin As Integer
        Dim resultado As Boolean = False
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ' This is the same update as ActualizarHojaGuardar plus Estado = 'Abierta', which
            ' moves a sheet into the department and project lists. It returns -1 or 0 in the same
            ' way.
            ComandoSql.CommandText = "Update Hoja Set Referencia = " + referencia.ToString() + ",Localidad = @localidad, Fecha_origen = @fecha_origen,Fecha_destino = @fecha_destino,Importe = @importe, Pais = @pais,Motivo = @motivo, Fecha_creada = @fecha_creada,Estado = 'Abierta' where id_hoja = " + hoja.ToString()
            ComandoSql.Parameters.AddWithValue("@localidad", If(localidad, ""))
            ComandoSql.Parameters.AddWithValue("@fecha_origen", fecha_origen)
            ComandoSql.Parameters.AddWithValue("@fecha_destino", fecha_destino)
            ComandoSql.Parameters.AddWithValue("@fecha_creada", Date.Today)
            ComandoSql.Parameters.AddWithValue("@importe", Decimal.Parse(importe, NumberStyles.Float, CultureInfo.InvariantCulture))
            ComandoSql.Parameters.AddWithValue("@pais", If(pais, ""))
            ComandoSql.Parameters.AddWithValue("@motivo", If(motivo, ""))
            fin = ComandoSql.ExecuteNonQuery()
            If fin <> 1 Then
                resultado = False
            Else
                resultado = True
            End If
        Finally
            Conexion.Close()
        End Try
        Return resultado
    End Function

    'Guardar Adjunto
    Public Function GuardarAdjunto(ByVal hoja As Integer, ByVal datos As Byte()) As Integer Implements IService1.GuardarAdjunto

        Dim fin As Integer

        Conexion.Open()
        Try
            ' A first query checks whether the sheet already has an attachment, which decides
            ' between Update and Insert below.
            ComandoSql.CommandText = "Select id_hoja from Hoja_Adjunto where id_hoja = " + hoja.ToString()
            Dim dato As SqlDataReader = ComandoSql.ExecuteReader()
            If dato.HasRows = True Then
                ComandoSql.CommandText = "Update Hoja_Adjunto set archivo = @BinaryValue where id_hoja = " + hoja.ToString()
                ' The parameter size is datos.Length, so the whole array is sent. datos must not
                ' be Nothing, because its Length is read here.
                ComandoSql.Parameters.Add("@BinaryValue", System.Data.SqlDbType.VarBinary, datos.Length).Value = datos
            Else
                ' The Insert lists no columns, so it depends on Hoja_Adjunto having the sheet id
                ' first and the binary second.
                ComandoSql.CommandText = "Insert into Hoja_Adjunto values (" + hoja.ToString() + ", @BinarioValue)"
                ComandoSql.Parameters.Add("@BinarioValue", System.Data.SqlDbType.VarBinary, datos.Length).Value = datos
            End If

            ' A connection allows one open reader at a time, so the reader must be closed before
            ' ExecuteNonQuery runs on the same connection.
            dato.Close()


            ' This returns the rows written by whichever statement was chosen, normally 1.
            fin = ComandoSql.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try

        Return fin
    End Function

    'Recuperar adjunto
    Public Function RecuperarAdjunto(ByVal hoja As Integer) As Byte() Implements IService1.RecuperarAdjunto
        Dim largo As Integer
        Dim archivo As Byte()
        Conexion.Open()
        Try
            ComandoSql.CommandText = "Select archivo from Hoja_adjunto where id_hoja = " + hoja.ToString()
            ' CloseConnection closes Conexion when the reader closes. The later Close calls,
            ' including the one in Finally, find the connection already closed, which Close
            ' tolerates.
            Dim dato As SqlDataReader = ComandoSql.ExecuteReader(CommandBehavior.CloseConnection)
            ' Read moves to the first row. HasRows then separates a sheet with no attachment,
            ' which returns Nothing.
            dato.Read()
            If dato.HasRows = True Then
                ' GetBytes with a Nothing buffer returns the field's total length without copying.
                ' For a 2048-byte file, largo is 2048, archivo is sized 0 to 2047, and the second
                ' call copies all of it from offset 0. A zero-length value gives an empty array.
                largo = Convert.ToInt32(dato.GetBytes(0, 0, Nothing, 0, 0))
                ReDim archivo(0 To largo - 1)
                dato.GetBytes(0, 0, archivo, 0, largo)
                dato.Close()
                Conexion.Close()
                Return archivo
            Else
                dato.Close()
                Conexion.Close()
                Return Nothing
            End If
        Finally
            Conexion.Close()
        End Try


    End Function

    'Comprobar festividad
    Public Function ComprobarFestividad(ByVal fecha As Date) As Boolean Implements IService1.ComprobarFestividad
        Dim festivo As Boolean = False
        Conexion.Open()
        Try
            ComandoSql.Parameters.Clear()
            ComandoSql.CommandText = "Select * from Festivos where fecha = @fecha"
            ' fecha.Date sends midnight of the given day, so the time of day the caller passes
            ' does not change the match.
            ComandoSql.Parameters.AddWithValue("@fecha", fecha.Date)
            Dim dato As SqlDataReader = ComandoSql.ExecuteReader(CommandBehavior.CloseConnection)
            ' Any matching row in Festivos marks the date as a holiday.
            If dato.HasRows = True Then
                festivo = True
            Else
                festivo = False
            End If

            dato.Close()
        Finally
            Conexion.Close()
        End Try
        Return festivo
    End Function

    'Hojas aprobadas de un departamento pendientes de autorizar
    Public Function HojasAutorizar(ByVal dept As Integer) As DataTable Implements IService1.HojasAutorizar
        Dim hojas As New DataSet
        Dim tabla As DataTable

        Conexion.Open()
        Try

            ' This uses the same department-or-project rule as HojasDepartamento, limited to
            ' 'Aprobada' sheets, which AutorizarHoja then moves to 'Cerrada'.
            ComandoSql.CommandText = "Select * from HOJA where Estado = 'Aprobada' And (Referencia = " + dept.ToString() + " OR Referencia IN (select Cod_proyecto from Proyecto where cod_dep = " + dept.ToString() + "))"

            AdaptadorSql.MissingSchemaAction = MissingSchemaAction.AddWithKey
            AdaptadorSql.SelectCommand = ComandoSql
            AdaptadorSql.Fill(hojas, "HojasDepartamento")
            ' Only the table is returned; it remains a member of the DataSet filled above.
            tabla = hojas.Tables("HojasDepartamento")
        Finally
            Conexion.Close()
        End Try
        Return tabla
    End Function

    'Borrar Hoja
    Public Function BorrarHoja(ByVal hoja As Integer) As Integer Implements IService1.BorrarHoja
        Dim fin As Integer
        Conexion.Open()
        Try
            ' Only the Hoja row is named in this statement; Gasto and Hoja_Adjunto rows for the
            ' sheet are not deleted by it. The result is the number of rows deleted, 0 for an
            ' unknown id.
            ComandoSql.CommandText = "Delete from Hoja where id_hoja = " + hoja.ToString()
            fin = ComandoSql.ExecuteNonQuery()
        Finally
            Conexion.Close()
        End Try
        Return fin

    End Function
End Class
