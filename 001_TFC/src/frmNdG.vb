' Drives the main window of an expense-sheet client. After a modal login it loads the employee's
' department name, fills read-only identity boxes and shows the employee's latest sheet from the
' full sheet table fetched through modulo_inicio.obj. Rellenar_Hoja is the central refresh: it
' refetches all sheets into TablaHojas, rebuilds gbHojas, then decides the role (department head
' checked first, then project head) and rebuilds the shared gbGeneral with approve, authorize and
' query actions. Dialogs that can change sheets call Rellenar_Hoja afterwards, and the query forms
' hide this window until FormOnClosing shows it again. Role, query mode and the approve/authorize
' flag reach other forms through modulo_inicio.
Imports Microsoft.VisualBasic.PowerPacks

Public Class frmNdG
    ''' <summary>
    ''' Department name fetched once at load; it must be set before Valores_informacion copies it
    ''' into txtDepar.
    ''' </summary>
    Private nombre_dept As String
    ''' <summary>
    ''' Employee code of the department head as returned by the service, compared with
    ''' modulo_inicio.cod_emp to decide the role.
    ''' </summary>
    Private jefe_dept As Integer
    Private EsJefeDepartamento As Boolean = False
    Private EsJefeProyecto As Boolean = False
    ''' <summary>
    ''' Id of the employee's most recent sheet, read from column 0 of the last matching row; only
    ''' meaningful while EstadoUltimaHoja holds a state.
    ''' </summary>
    Private UltimaHoja As Integer
    ''' <summary>
    ''' State of that sheet; it is set to Nothing when the employee has none, which
    ''' btnNuevaHoja_Click treats as permission to create one.
    ''' </summary>
    Private EstadoUltimaHoja As String = ""
    ''' <summary>
    ''' Own copy of every sheet returned by the service; the DataViews below that filter it reflect
    ''' the most recent RecuperarHojas call.
    ''' </summary>
    Private TablaHojas As New DataTable
    'añadidos
    Private dvHojasDepPendientesAprobar As DataView
    Private dvHojasDepPendientesAutorizar As DataView
    Private dvHojasProyPendientesAprobar As DataView
    ''' <summary>
    ''' Created once and reused on every refresh; only the department-head and project-head layouts
    ''' add it to the form.
    ''' </summary>
    Private gbGeneral As New GroupBox


    'al cargar el formulario accediendo a BD para comprobar los datos necesarios
    Private Sub frmNdG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Using lgin As New frmLogin
                Dim respuesta As DialogResult
                Me.Hide()
                respuesta = lgin.ShowDialog(Me)
                If Not respuesta = Windows.Forms.DialogResult.OK Then
                    System.Windows.Forms.Application.Exit()
                    Exit Sub
                End If
            End Using
            ' If this call fails, the message is shown and End stops the process at once, so
            ' loading never goes on without a department name.
            Try
                nombre_dept = modulo_inicio.obj.NombreDepartamento(modulo_inicio.dept_emp)
            Catch ex2 As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try
            ' Order matters: Valores_informacion needs nombre_dept, and Rellenar_Hoja filters on
            ' the employee code set during login.
            Valores_informacion()
            Rellenar_Hoja()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Valores_informacion()
        ' Fills the identity boxes from values set during login and makes them read-only with blue
        ' text on white.
        Try
            lblna.Text = modulo_inicio.nombre_emp
            lblna.Visible = True
            lblna.Location = New Size(55, 31)
            txtCod.BackColor = Color.White
            txtCod.ForeColor = Color.Blue
            txtCod.ReadOnly = True
            txtCod.Text = modulo_inicio.cod_emp.ToString
            txtDeparCod.BackColor = Color.White
            txtDeparCod.ForeColor = Color.Blue
            txtDeparCod.ReadOnly = True
            txtDeparCod.Text = modulo_inicio.dept_emp.ToString
            txtDepar.BackColor = Color.White
            txtDepar.ForeColor = Color.Blue
            txtDepar.ReadOnly = True
            txtDepar.Text = nombre_dept
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub RecuperarHojas()
        Try
            Dim dsHojas As New DataSet
            Dim Tabla1 As New DataTable("Hoja")
            Try
                ' If the service call throws, End terminates the program rather than continuing
                ' with an empty table.
                dsHojas = modulo_inicio.obj.DevolverHojas
            Catch ex2 As Exception
                MessageBox.Show(ex2.Message & "El servicio está caido")
                End
            End Try
            ' Copy gives TablaHojas its own rows, so disposing the set and table just below leaves
            ' it intact. If the set has no tables, Tables(0) throws, the outer handler shows the
            ' message and TablaHojas keeps its previous contents.
            Tabla1 = dsHojas.Tables(0)
            TablaHojas = Tabla1.Copy()
            dsHojas.Dispose()
            Tabla1.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message & " Recuperarhojas")
        End Try
    End Sub

    Private Sub Rellenar_Hoja()

        Try


            'borrar todos los elementos del groupbox, haya algo o no.
            gbHojas.Controls.Clear()
            gbHojas.Location = New Size(48, 171)
            gbHojas.Size = New Size(619, 203)
            dgvHoja.Size = New Size(553, 41)

            'Recuperamos el datset general con todas las hojas de gastos
            RecuperarHojas()
            ' Clearing gbHojas also removed these controls, so they are added back on every
            ' refresh.
            gbHojas.Controls.Add(btnConsulta)
            gbHojas.Controls.Add(btnNuevaHoja)

            gbHojas.Controls.Add(PanelHoja)
            'Limpiar los elementos del panel para que no esté duplicados
            Dim elementos As Integer = PanelHoja.Controls.Count
            ' Each call creates a new "no sheets" label. The previous label is disposed and the
            ' panel cleared, and dgvHoja and btnDetalles are put back only when there is a sheet.
            For Each etiqueta As Label In PanelHoja.Controls.OfType(Of Label)().ToArray()
                etiqueta.Dispose()
            Next
            PanelHoja.Controls.Clear()


            'buscamos todas las hojas relacionadas con el empleado y preparamos los datos para el formulario 
            Dim dvHojas As New DataView(TablaHojas)
            ' Only the logged-in employee's sheets are kept; Cod_emp is compared as a number, so
            ' the filter needs no quotes.
            dvHojas.RowFilter = "Cod_emp = " & modulo_inicio.cod_emp.ToString

            Dim lbl1 As New Label
            'si no hay ninguna hoja debemos ajustar el botón crearHoja y el dgvHoja
            If dvHojas.Count = 0 Then
                'creamos el texto
                lbl1.Text = "No hay ninguna hoja creada"
                lbl1.Location = New Size(164, 30)
                lbl1.Size = New Size(250, 20)
                lbl1.ForeColor = Color.Red
                lbl1.Font = New Font("Microsoft Sans Serif", 12)
                lbl1.Visible = True
                PanelHoja.Controls.Add(lbl1)
                'Ocultar el dgv y el botón de detalles y desactivar el de consulta
                dgvHoja.Visible = False
                btnDetalles.Visible = False
                btnConsulta.Enabled = False
                ' With no sheet the state is reset to Nothing, so the new-sheet button allows
                ' creation.
                EstadoUltimaHoja = Nothing
            Else
                'en el caso de haber alguna hoja cargamos los datos en el dgv y sus colum
                'recogemos info sobre la última hoja
                Dim selected = dvHojas(dvHojas.Count - 1)
                UltimaHoja = selected.Item(0)
                EstadoUltimaHoja = CStr(selected.Item("Estado"))

                ' A sheet still in "Creada" can be edited, so the same button opens the editor;
                ' any other state opens the read-only details.
                If EstadoUltimaHoja = "Creada" Then
                    btnDetalles.Text = "Editar Hoja"
                Else
                    btnDetalles.Text = "Detalles"
                End If

                'Filtramos el dvHojas para que sólo muestre la última hoja
                dvHojas.RowFilter = "id_hoja =" & UltimaHoja.ToString

                ' A fresh view is bound on each refresh; because it is filtered to one id, the
                ' grid shows a single row.
                dgvHoja.DataSource = dvHojas
                PanelHoja.Controls.Add(dgvHoja)
                PanelHoja.Controls.Add(btnDetalles)
                dgvHoja.Visible = True
                btnDetalles.Visible = True
                btnConsulta.Enabled = True

                'cargamos el dgv con los datos de la última hoja 
                dgvHoja.ReadOnly = True
                dgvHoja.AllowUserToAddRows = False
                'Ahora cambiamos las cabeceras y ocultamos las columnas no deseadas
                dgvHoja.Columns("Cod_emp").Visible = False
                dgvHoja.Columns("Fecha_aprobacion").Visible = False
                dgvHoja.Columns("Fecha_autorizada").Visible = False
                dgvHoja.Columns("Cod_aprobada").Visible = False
                dgvHoja.Columns("Cod_autorizada").Visible = False
                dgvHoja.Columns("Fecha_creada").Visible = False
                dgvHoja.Columns("Motivo_rechazo").Visible = False
                dgvHoja.Dock = DockStyle.Top
                dgvHoja.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
                ' Headers are set by position, so they depend on the column order of the table the
                ' service returns.
                dgvHoja.Columns(0).HeaderText = "Id"
                dgvHoja.Columns(6).HeaderText = "F.Origen"
                dgvHoja.Columns(7).HeaderText = "F.Destino"
                dgvHoja.Columns(9).HeaderText = "Creada"

            End If
            'Ahora tenemos que comprobar si somo Jefe de departamento 
            Comprobar_jefe_dept()
            If EsJefeDepartamento Then
                'Como soy jefe de departamento no puedo crear hojas, lo haré el jefe del proyecto. Debería mostrarme una opción para aprobar hojas
                modulo_inicio.rol = "JefeDepartamento"
                'Modificar el grupo de hojas de gastos para ajustar el group btnSalir

                colocar_jefe_departamento()
            Else
                Comprobar_jefe_proy()
                If EsJefeProyecto Then
                    modulo_inicio.rol = "JefeProyecto"
                    colocar_jefe_proyecto()
                Else
                    modulo_inicio.rol = "Normal"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Lays out the department-head actions: approve sheets that reference the department,
    ''' authorize the sheets the service reports for it, and query the department's sheets. The form
    ''' and exit button move down to make room below gbHojas.
    ''' </summary>
    Private Sub colocar_jefe_departamento()
        Try
            'Redimensionar el formulario, grupo de hojas y boton salir. Y añadir el gbGeneral
            gbHojas.Location = New Size(48, 151)
            btnSalir.Location = New Size(572, 496)
            Me.Size = New Size(719, 560)

            ' gbGeneral is one shared group box reused on every refresh. It is emptied first so
            ' the buttons and labels are not added twice, and the old controls are disposed together
            ' with their click handlers.
            For Each elemento As Control In gbGeneral.Controls.Cast(Of Control)().ToArray()
                elemento.Dispose()
            Next
            gbGeneral.Controls.Clear()
            gbGeneral.Visible = True
            gbGeneral.Text = "Acciones sobre el departamento"

            gbGeneral.Location = New Size(48, 370)
            gbGeneral.Size = New Size(619, 120)
            Dim btnApro As New Button
            btnApro.Visible = True
            btnApro.Text = "Aprobar hojas pendientes"
            btnApro.Size = New Size(183, 26)
            btnApro.Location = New Size(33, 31)
            AddHandler btnApro.Click, AddressOf AprobarHoja
            Dim btnAutor As New Button
            btnAutor.Visible = True
            btnAutor.Text = "Autorizar hojas pendientes"
            btnAutor.Size = New Size(183, 26)
            btnAutor.Location = New Size(33, 82)
            AddHandler btnAutor.Click, AddressOf AutorizarHoja
            Dim btnConsult As New Button
            btnConsult.Visible = True
            btnConsult.Text = "Consultar hojas"
            btnConsult.Size = New Size(120, 30)
            btnConsult.Location = New Size(470, 52)
            AddHandler btnConsult.Click, AddressOf ConsultarHojasDepartamento
            Dim lblpend1 As New Label
            lblpend1.Visible = True
            lblpend1.Text = "Tienes hojas pendientes de aprobar"
            lblpend1.Size = New Size(200, 13)
            lblpend1.Location = New Size(236, 36)
            Dim lblpend2 As New Label
            lblpend2.Visible = True
            lblpend2.Text = "Tienes hojas pendientes de aprobar"
            lblpend2.Size = New Size(200, 13)
            lblpend2.Location = New Size(236, 87)
            Dim contenedor As New PowerPacks.ShapeContainer
            ' The shape container is parented to the form first, and adding it to gbGeneral later
            ' moves it there, so the vertical line at x = 450 divides the query button from the
            ' approve and authorize controls.
            contenedor.Parent = Me
            Dim Linea1 As New LineShape
            Linea1.Visible = True
            Linea1.StartPoint = New Point(450, 0)
            Linea1.EndPoint = New Point(450, 96)
            Linea1.Parent = contenedor

            'Hay que comprobar si hay hojas pendientes de aprobar y autorizar
            Dim filtro As String = ""
            dvHojasDepPendientesAprobar = New DataView(TablaHojas)
            'Dentro de la búsqueda sobre la página , tengo el JOIN y los campos T1.Referencia y T2.estado
            filtro = "Estado = 'Abierta' AND Referencia = " & modulo_inicio.dept_emp.ToString
            dvHojasDepPendientesAprobar.RowFilter = filtro

            'hojas que tenemos que mostrar 
            If dvHojasDepPendientesAprobar.Count > 0 Then
                lblpend1.Text = dvHojasDepPendientesAprobar.Count.ToString & " pendientes de aprobar"
                lblpend1.ForeColor = Color.Green
                btnApro.Enabled = True
            Else
                lblpend1.Text = "No hay hojas pendientes de aprobar"
                lblpend1.ForeColor = Color.Red
                btnApro.Enabled = False
            End If
            'pasamos a tener las hojas a autorizar
            Dim dtHojas As DataTable
            ' Sheets to authorize come from a separate service call rather than from TablaHojas. A
            ' failure here reaches the outer catch, which shows the message without ending the
            ' program, and the controls below are not added to gbGeneral.
            dtHojas = modulo_inicio.obj.HojasAutorizar(modulo_inicio.dept_emp)
            dvHojasDepPendientesAutorizar = New DataView(dtHojas)
            If dvHojasDepPendientesAutorizar.Count > 0 Then
                lblpend2.Text = dvHojasDepPendientesAutorizar.Count.ToString & " pendientes de autorizar"
                lblpend2.ForeColor = Color.Green
                btnAutor.Enabled = True
            Else
                lblpend2.Text = "No hay hojas pendientes de autorizar"
                lblpend2.ForeColor = Color.Red
                btnAutor.Enabled = False
            End If

            'Añadimos los elementos al panel 
            gbGeneral.Controls.Add(contenedor)
            gbGeneral.Controls.Add(btnApro)
            gbGeneral.Controls.Add(btnAutor)
            gbGeneral.Controls.Add(btnConsult)
            gbGeneral.Controls.Add(lblpend1)
            gbGeneral.Controls.Add(lblpend2)

            Me.Controls.Add(gbGeneral)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Project-head counterpart of colocar_jefe_departamento with only approve and query actions,
    ''' so the group box is 40 pixels shorter and the form and line are shortened to match.
    ''' </summary>
    Private Sub colocar_jefe_proyecto()
        Try
            'Redimensionar el formulario, grupo de hojas y boton salir. Y añadir el gbGeneral
            gbHojas.Location = New Size(48, 151)
            btnSalir.Location = New Size(572, 456)
            Me.Size = New Size(719, 530)

            For Each elemento As Control In gbGeneral.Controls.Cast(Of Control)().ToArray()
                elemento.Dispose()
            Next
            gbGeneral.Controls.Clear()
            gbGeneral.Visible = True
            ' The title uses the project number stored by Comprobar_jefe_proy, which must run
            ' before this method.
            gbGeneral.Text = "Acciones sobre el proyecto " & modulo_inicio.ProyectoResponsable.ToString

            gbGeneral.Location = New Size(48, 370)
            gbGeneral.Size = New Size(619, 80)
            Dim btnApro As New Button
            btnApro.Visible = True
            btnApro.Text = "Aprobar hojas pendientes"
            btnApro.Size = New Size(183, 26)
            btnApro.Location = New Size(33, 31)
            AddHandler btnApro.Click, AddressOf AprobarHojaProyecto
            Dim btnConsult As New Button
            btnConsult.Visible = True
            btnConsult.Text = "Consultar hojas"
            btnConsult.Size = New Size(120, 30)
            btnConsult.Location = New Size(470, 28)
            AddHandler btnConsult.Click, AddressOf ConsultarHojasProyecto
            Dim lblpend1 As New Label
            lblpend1.Visible = True
            lblpend1.Text = "Tienes hojas pendientes de aprobar"
            lblpend1.Size = New Size(200, 13)
            lblpend1.Location = New Size(236, 36)
            Dim contenedor As New PowerPacks.ShapeContainer
            contenedor.Parent = Me
            Dim Linea1 As New LineShape
            Linea1.Visible = True
            Linea1.StartPoint = New Point(450, 0)
            Linea1.EndPoint = New Point(450, 56)
            Linea1.Parent = contenedor

            'Hay que comprobar si hay hojas pendientes de aprobar
            Dim filtro As String = ""
            dvHojasProyPendientesAprobar = New DataView(TablaHojas)
            'Dentro de la búsqueda sobre la página , tengo el JOIN y los campos T1.Referencia y T2.estado
            filtro = "Estado = 'Abierta' AND Referencia = " & modulo_inicio.ProyectoResponsable.ToString
            dvHojasProyPendientesAprobar.RowFilter = filtro

            'hojas que tenemos que mostrar 
            If dvHojasProyPendientesAprobar.Count > 0 Then
                btnApro.Enabled = True
                lblpend1.Text = dvHojasProyPendientesAprobar.Count.ToString & " pendientes de aprobar"
                lblpend1.ForeColor = Color.Green
            Else
                lblpend1.Text = "No hay hojas pendientes de aprobar"
                lblpend1.ForeColor = Color.Red
                btnApro.Enabled = False
            End If
            'Añadimos los elementos al panel 
            gbGeneral.Controls.Add(contenedor)
            gbGeneral.Controls.Add(btnApro)
            gbGeneral.Controls.Add(lblpend1)
            gbGeneral.Controls.Add(btnConsult)

            Me.Controls.Add(gbGeneral)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets EsJefeDepartamento when the department's head code equals the logged-in employee's
    ''' code. Rellenar_Hoja ignores the return value and reads the field instead; if the comparison
    ''' path throws, the field keeps its previous value.
    ''' </summary>
    Private Function Comprobar_jefe_dept() As Boolean
        'para comprobar si soy jefe de departamento o he sustituido a un jefe teniendo departamento
        Try
            Try
                jefe_dept = modulo_inicio.obj.JefedeDepartamento(modulo_inicio.dept_emp)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try
            If jefe_dept = modulo_inicio.cod_emp Then
                EsJefeDepartamento = True
            Else
                EsJefeDepartamento = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return EsJefeDepartamento
    End Function

    ''' <summary>
    ''' Stores the project the employee heads in modulo_inicio.ProyectoResponsable, where 0 means
    ''' none. The project layout reads that shared value for its filter and title.
    ''' </summary>
    Private Function Comprobar_jefe_proy() As Boolean
        'para comprobar si soy jefe de algún proyecto
        Try
            Try
                modulo_inicio.ProyectoResponsable = modulo_inicio.obj.JefedeProyecto(modulo_inicio.cod_emp)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try
            If modulo_inicio.ProyectoResponsable = 0 Then
                EsJefeProyecto = False
            Else
                EsJefeProyecto = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        Return EsJefeProyecto
    End Function


    ''' <summary>
    ''' Closes this form and then exits the application, which also closes any other open forms.
    ''' </summary>
    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' Opens the query form modelessly in "Normal" mode and hides this window; FormOnClosing shows
    ''' it again when the query form closes.
    ''' </summary>
    Private Sub btnConsulta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConsulta.Click
        Try

            modulo_inicio.consulta = "Normal"
            Dim frmc As New frmConsultas
            AddHandler frmc.FormClosing, AddressOf FormOnClosing
            frmc.Show(Me)
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnNuevaHoja_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuevaHoja.Click
        Try

            ' Only one active sheet is allowed. A new one may be created when the last sheet is
            ' "Cerrada" or "Cancelada", or when there is none (Nothing counts as empty). Example:
            ' a last state of "Abierta" shows the information message instead.
            If EstadoUltimaHoja = "Cerrada" Or EstadoUltimaHoja = "Cancelada" Or String.IsNullOrEmpty(EstadoUltimaHoja) Then
                Using NH As New frmNuevaHoja
                    AddHandler NH.FormClosing, AddressOf FormOnClosing
                    NH.ShowDialog(Me)
                End Using
                ' Refreshing after the modal dialog makes a newly created sheet the last sheet, so
                ' its state blocks further creation.
                Rellenar_Hoja()
            Else
                MessageBox.Show("Solo puede tener una hoja activa", "Hojas Activas", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub btnDetalles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetalles.Click
        Try
            If EstadoUltimaHoja = "Creada" Then
                Using DH As New frmNuevaHoja(UltimaHoja)
                    DH.ShowDialog(Me)
                End Using
            Else
                Using DH As New frmDetallesHoja(UltimaHoja)

                    DH.ShowDialog(Me)
                End Using
            End If

            ' Refresh after either dialog, because editing or a state change alters the button
            ' text and what the other buttons allow.
            Rellenar_Hoja()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' This parameterless handler is attached with AddHandler through VB's relaxed delegate
    ''' conversion. It sets the shared flag to approve mode and gives frmResultado the view built by
    ''' colocar_jefe_departamento; the refresh afterwards rebuilds the counts and views.
    ''' </summary>
    Private Sub AprobarHoja()
        Try
            modulo_inicio.Aprobar = True
            Using frm As New frmResultado(dvHojasDepPendientesAprobar, True)
                frm.ShowDialog(Me)
            End Using
            Rellenar_Hoja()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Project version of approval, passing the view built by colocar_jefe_proyecto.
    ''' </summary>
    Private Sub AprobarHojaProyecto()
        Try
            modulo_inicio.Aprobar = True
            Using frm As New frmResultado(dvHojasProyPendientesAprobar, True)
                frm.ShowDialog(Me)
            End Using
            Rellenar_Hoja()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Like the approve handlers, but it clears modulo_inicio.Aprobar and passes the rows returned
    ''' by HojasAutorizar instead of a TablaHojas filter.
    ''' </summary>
    Private Sub AutorizarHoja()
        Try
            modulo_inicio.Aprobar = False
            Using frm As New frmResultado(dvHojasDepPendientesAutorizar, True)
                frm.ShowDialog(Me)
            End Using
            Rellenar_Hoja()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Department query mode; like btnConsulta_Click, it hides this form until the query form's
    ''' closing handler shows it.
    ''' </summary>
    Private Sub ConsultarHojasDepartamento()
        Try
            modulo_inicio.consulta = "Departamento"
            Dim frmc As New frmConsultas
            AddHandler frmc.FormClosing, AddressOf FormOnClosing
            frmc.Show(Me)
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ConsultarHojasProyecto()
        Try
            modulo_inicio.consulta = "Proyecto"
            Dim frmc As New frmConsultas
            AddHandler frmc.FormClosing, AddressOf FormOnClosing
            frmc.Show(Me)
            Me.Hide()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by all child forms, so whichever one closes, this window is shown again. For the
    ''' modal new-sheet dialog the form is already visible, so showing it changes nothing.
    ''' </summary>
    Private Sub FormOnClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Me.Show()
    End Sub

    ''' <summary>
    ''' Manual refresh: refetches all sheets and rebuilds gbHojas and, for either head role,
    ''' gbGeneral.
    ''' </summary>
    Private Sub ActualizarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActualizarToolStripMenuItem.Click
        Try
            Rellenar_Hoja()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub AcercaDeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcercaDeToolStripMenuItem.Click
        Using frm As New frmAcercaDe
            frm.ShowDialog(Me)
        End Using
    End Sub


End Class
