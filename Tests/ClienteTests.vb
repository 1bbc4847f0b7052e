Imports System.IO
Imports System.ServiceModel
Imports TFC
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' El arranque del cliente tal como lo lanza un usuario (mono TFC.exe), mirando sus ventanas con
''' xdotool. Sin el anfitrión de las pruebas de Servicio abierto.
''' </summary>
<Collection("Arranque")>
Public Class ArranqueTests
    ''' <summary>
    ''' Starts the built client the way a user would, then asks xdotool every 500 ms, up to 60 times
    ''' (about 30 seconds), whether a window with the given title exists. It returns True at the
    ''' first match and False once the attempts run out.
    ''' </summary>
    Private Function VentanaAlArrancar(ByVal titulo As String) As Boolean
        ' The path climbs four levels from the test output folder to the client's Debug/net48
        ' output, so the client must be built there before these tests run.
        Dim exe As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../001_TFC/src/bin/Debug/net48/TFC.exe"))
        ' The exe path is wrapped in quotes so that a path containing spaces reaches mono as a
        ' single argument.
        Using cliente As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                For intento As Integer = 1 To 60
                    Threading.Thread.Sleep(500)
                    ' The title is quoted so that multi-word titles are searched as one pattern.
                    ' Standard output is redirected so the window ids xdotool prints stay out of
                    ' the test output.
                    Using busca As Process = Process.Start(New ProcessStartInfo("xdotool", "search --name """ & titulo & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                        busca.WaitForExit()
                        ' xdotool exits with 0 only when at least one window matched.
                        If busca.ExitCode = 0 Then Return True
                    End Using
                Next
                Return False
            Finally
                ' Kill runs on both the True and the False paths, so no client process outlives
                ' the test.
                cliente.Kill()
            End Try
        End Using
    End Function

    ''' <summary>
    ''' With no host open, startup cannot reach the service and has to show the "Servicio caido"
    ''' window.
    ''' </summary>
    <Fact>
    Public Sub Sin_servicio_dice_que_esta_caido()
        Assert.True(VentanaAlArrancar("Servicio caido"))
    End Sub

    <Fact>
    Public Sub Con_servicio_carga_los_tipos_de_gasto_y_pide_el_acceso()
        ' Opens Service1 in the test process using the test's configuration. Using closes the host
        ' once the check is done.
        Using host As New ServiceHost(GetType(WcfServiceLibrary1.Service1))
            host.Open()
            Assert.True(VentanaAlArrancar("Acceso a notas de gastos"))
        End Using
    End Sub
End Class

''' <summary>
''' Tests in this collection run one after another. They share modulo_inicio's session fields and
''' the service's data, so each test deletes the sheets it creates.
''' </summary>
<Collection("Servicio")>
Public Class ClienteTests
    ''' <summary>
    ''' A fixed date serves as both origin and destination, so the created sheets do not depend on
    ''' the day the tests run.
    ''' </summary>
    Private Shared ReadOnly Origen As New Date(2026, 11, 3)

    ' Una hoja 'Abierta' de hoy, creada por el servicio.
    Private Function HojaAbierta(ByVal empleado As Integer, ByVal referencia As Integer) As Integer
        ' Returns the id the service assigns. The amount "12.5" is an invariant-culture string, as
        ' the service expects.
        Return obj.SolicitarPagoHojaNueva(empleado, referencia, "Lugo", Origen, Origen, "12.5", "España", "Cliente")
    End Function

    Private Function Estado(ByVal hoja As Integer) As DataRow
        ' Rows.Find needs a primary key on the table, which DatosHoja's first table has. It
        ' returns Nothing once the sheet has been deleted.
        Return obj.DatosHoja(hoja).Tables(0).Rows.Find(hoja)
    End Function

    <Fact>
    Public Sub Login_comprueba_codigo_y_contrasena()
        ' A fresh DataSet makes the login load its data again instead of reusing what an earlier
        ' test left behind.
        modulo_inicio.dataset = New DataSet
        Using login As New frmLogin, avisos As New Dialogos
            login.Show()
            ' The attempts, in order: a non-numeric code, an unknown code, a wrong password for
            ' employee 3, and finally the right one. Only the first three produce warnings.
            For Each intento As String() In {({"ana", ""}), ({"99", ""}), ({"3", "mala"}), ({"3", "marta3"})}
                login.txtUser.Text = intento(0)
                login.txtPasswd.Text = intento(1)
                login.OK.PerformClick()
                ' DoEvents lets the click's message boxes, which Dialogos captures, and any queued
                ' work finish before the next attempt.
                Application.DoEvents()
            Next
            Assert.Equal({"El usuario no existe", "El usuario no existe", "La contraseña es inválida"}, avisos.Textos)
            Assert.Equal(DialogResult.OK, login.DialogResult)
            ' After the successful attempt, the session holds employee 3 and department 1.
            Assert.Equal({3, 1}, {modulo_inicio.cod_emp, modulo_inicio.dept_emp})
            Assert.Equal("Marta Sanz", modulo_inicio.nombre_emp)
            ' Column 5 of employee 3's row in the cached dataset is expected to be empty after
            ' login.
            Assert.Equal("", modulo_inicio.dataset.Tables("Empleado").Rows.Find(3)(5))
        End Using
    End Sub

    <Fact>
    Public Sub Ventana_principal_muestra_el_empleado_y_su_ultima_hoja()
        modulo_inicio.dataset = New DataSet
        ' entrar is built once and given to both Dialogos scopes below, so each frmNdG opens with
        ' the same employee 3 session.
        Dim entrar As Action(Of Form) = Dialogos.Entrar(3, Sub(d As Form) d.Close())
        Using avisos As New Dialogos(entrar), principal As New frmNdG
            principal.Show()
            Assert.Equal({"Marta Sanz", "3", "1", "Desarrollo"}, {principal.lblna.Text, principal.txtCod.Text, principal.txtDeparCod.Text, principal.txtDepar.Text})
            Assert.Equal("Normal", modulo_inicio.rol)
            ' With no sheet, the panel holds exactly one label, so Single fails if anything else
            ' is shown.
            Assert.Equal("No hay ninguna hoja creada", principal.PanelHoja.Controls.OfType(Of Label)().Single().Text)
        End Using
        ' The sheet is created between the two windows, so only the second frmNdG finds it in its
        ' first row.
        Dim hoja As Integer = HojaAbierta(3, 100)
        modulo_inicio.dataset = New DataSet
        Using avisos As New Dialogos(entrar), principal As New frmNdG
            principal.Show()
            Assert.Equal(hoja, CInt(principal.dgvHoja.Rows(0).Cells(0).Value))
            Assert.False(principal.dgvHoja.Columns("Motivo_rechazo").Visible)
            Assert.Equal("Detalles", principal.btnDetalles.Text)
            avisos.Textos.Clear()
            principal.btnNuevaHoja.PerformClick()
            principal.AcercaDeToolStripMenuItem.PerformClick()
            ' With an active sheet, the new-sheet button only warns. The About box's title is
            ' captured as the second dialog text.
            Assert.Equal({"Solo puede tener una hoja activa", "Acerca de TFC"}, avisos.Textos)
        End Using
        ' Cleanup so later tests, and the "no sheet" check above, start from the same data.
        obj.BorrarHoja(hoja)
    End Sub

    <Fact>
    Public Sub Jefes_ven_sus_hojas_pendientes()
        ' One sheet under referencia 200 is approved by employee 5. A second is left open under
        ' department 2. Each of the department group's first two buttons should list one of them.
        Dim aprobada As Integer = HojaAbierta(4, 200)
        obj.AprobarHoja(aprobada, 5)
        Dim abierta As Integer = HojaAbierta(4, 2)
        Dim cuentas As New List(Of Integer)
        Dim entrar As Action(Of Form) = Dialogos.Entrar(5, Sub(d As Form)
                                                               ' Counts each result window's rows before closing
                                                               ' it, so that both button clicks can be checked
                                                               ' afterwards.
                                                               cuentas.Add(CType(d, frmResultado).dgvResultado.Rows.Count)
                                                               d.Close()
                                                           End Sub)
        modulo_inicio.dataset = New DataSet
        Using avisos As New Dialogos(entrar), principal As New frmNdG
            principal.Show()
            Assert.Equal("JefeDepartamento", modulo_inicio.rol)
            ' Take(2) clicks only the first two buttons of the department group, in the order they
            ' sit in Controls.
            For Each boton As Button In principal.Controls.OfType(Of GroupBox)().Single(Function(g) g.Text = "Acciones sobre el departamento").Controls.OfType(Of Button)().Take(2)
                boton.PerformClick()
            Next
        End Using
        ' One row per button: {1, 1}.
        Assert.Equal({1, 1}, cuentas)
        obj.BorrarHoja(abierta)
        obj.BorrarHoja(aprobada)
    End Sub

    <Fact>
    Public Sub Nueva_hoja_con_proyecto_dos_gastos_y_adjunto_se_guarda_edita_y_solicita_su_pago()
        Dialogos.Sesion(3)
        Dim pdf As String = Path.GetTempFileName()
        ' A four-byte temporary file, compared byte for byte after it is saved as the attachment.
        File.WriteAllBytes(pdf, {37, 80, 68, 70})
        Using nueva As New frmNuevaHoja
            nueva.Show()
            ' In the project picker, project 100 is chosen, which makes it the sheet's referencia.
            Using avisos As New Dialogos(Sub(d) Dialogos.Elegir(d, "100"))
                nueva.rbProyecto.PerformClick()
            End Using
            nueva.txtLocalidad.Text = "Bilbao"
            nueva.txtPais.Text = "España"
            nueva.txtMotivo.Text = "Feria"
            Using avisos As New Dialogos(Sub(d) Dialogos.Elegir(d, "DIE"))
                nueva.btnConcepto.PerformClick()
            End Using
            ' Choosing the DIE concept fills the unit price from its type, 26.67.
            Assert.Equal(26.67D, Decimal.Parse(nueva.txtImporteGasto.Text))
            nueva.txtUnidades.Text = "2"
            nueva.btnAnadirGasto.PerformClick()
            nueva.txtUnidades.Text = "100"
            nueva.txtImporteGasto.Text = "0.19"
            nueva.btnAnadirGasto.PerformClick()
            ' Worked total: 2 × 26.67 = 53.34, plus 100 × 0.19 = 19.00, gives 72.34. It is shown
            ' with a comma because ToString("0.00") follows the current culture.
            Assert.Equal("72,34", nueva.txtImporte.Text)
            nueva.OpenFileDialog1.InitialDirectory = Path.GetTempPath()
            Using avisos As New Dialogos(Sub(d) Dialogos.Archivo(nueva.OpenFileDialog1, pdf))
                nueva.btnAdjuntar.PerformClick()
            End Using
            nueva.btnGuardar.PerformClick()
        End Using
        Dim hoja As DataRow = obj.HojasEmpleado(3).Tables(0).Select("Estado = 'Creada'").Single()
        Dim id As Integer = hoja("id_hoja")
        ' The service stores referencia 100 and an amount of 72.34, which is read back here in
        ' invariant form.
        Assert.Equal({"100", "Bilbao", "72.34"}, {hoja("Referencia").ToString(), hoja("Localidad"), CDec(hoja("Importe")).ToString(Globalization.CultureInfo.InvariantCulture)})
        Assert.Equal(New Byte() {37, 80, 68, 70}, obj.RecuperarAdjunto(id))

        Using editar As New frmNuevaHoja(id)
            editar.Show()
            Assert.Equal({"Bilbao", "100", "72,34"}, {editar.txtLocalidad.Text, editar.txtProyecto.Text, editar.txtImporte.Text})
            ' Editing row 0 to 3 units gives 3 × 26.67 = 80.01. Removing row 1 drops its 19.00, so
            ' the sheet's total becomes 80.01.
            editar.dgvGastos.CurrentCell = editar.dgvGastos.Rows(0).Cells(2)
            editar.txtUnidades.Text = "3"
            editar.btnCambiarGasto.PerformClick()
            editar.dgvGastos.CurrentCell = editar.dgvGastos.Rows(1).Cells(2)
            editar.btnQuitarGasto.PerformClick()
            Assert.Equal("80,01", editar.txtImporte.Text)
            ' On an existing sheet, this goes through SolicitarPagoHoja and leaves the sheet
            ' 'Abierta'.
            editar.btnSolicitarPago.PerformClick()
        End Using
        Assert.Equal({"Abierta", "80.01"}, {Estado(id)("Estado"), CDec(Estado(id)("Importe")).ToString(Globalization.CultureInfo.InvariantCulture)})
        ' Only the changed expense should remain; Single fails if the removed one was not deleted.
        Dim gasto As DataRow = obj.GastosHoja(id).Tables(0).Rows.Cast(Of DataRow)().Single()
        Assert.Equal({"DIE", "3", "80.01"}, {gasto("Concepto"), gasto("Unidades").ToString(), CDec(gasto("Total")).ToString(Globalization.CultureInfo.InvariantCulture)})
        ' The expense is deleted before the sheet, in the same order frmNuevaHoja's delete button
        ' uses.
        obj.EliminarGasto(gasto("id_gasto"))
        obj.BorrarHoja(id)
    End Sub

    <Fact>
    Public Sub Borrar_hoja_quita_sus_gastos_y_la_hoja()
        Dialogos.Sesion(4)
        ' The sheet and its expense are created directly through the service, so the form loads
        ' them as existing data.
        Dim id As Integer = obj.GuardarHojaNueva(4, 2, "Soria", Origen, Origen, "5", "España", "Visita")
        obj.GuardarGastosHojaNueva(id, "España", "TRA", 1, "5", "5", Origen)
        Using borrar As New frmNuevaHoja(id), avisos As New Dialogos(AddressOf Dialogos.Si)
            borrar.Show()
            borrar.btnBorrar.PerformClick()
            ' Only the confirmation was shown; any other dialog text would break this equality.
            Assert.Equal({"¿Está seguro que desea borrar la hoja de gastos?"}, avisos.Textos)
        End Using
        Assert.Empty(obj.DatosHoja(id).Tables(0).Rows)
        ' GastosdeHoja is filtered by cod_hoja here, as frmNuevaHoja does.
        Assert.Equal(0, obj.GastosdeHoja(id).Tables(0).Select("cod_hoja = " & id).Length)
    End Sub

    <Fact>
    Public Sub Nueva_hoja_rechaza_datos_incompletos_sin_enviar_nada()
        Dialogos.Sesion(4)
        ' The count taken before is compared at the end: an unchanged count means no sheet was
        ' sent.
        Dim antes As Integer = obj.DevolverHojas().Tables(0).Rows.Count
        Using nueva As New frmNuevaHoja, avisos As New Dialogos
            nueva.Show()
            ' The first click has no concept, the second has the non-numeric units "dos", and
            ' saving lacks both the country and the reason.
            nueva.btnAnadirGasto.PerformClick()
            nueva.txtConcepto.Text = "KM"
            nueva.txtUnidades.Text = "dos"
            nueva.btnAnadirGasto.PerformClick()
            nueva.txtLocalidad.Text = "Soria"
            nueva.btnGuardar.PerformClick()
            Assert.Equal({"Debe elegir el concepto del gasto", "Las unidades y el importe deben ser números", "Debe rellenar la localidad, el país y el motivo"}, avisos.Textos)
            ' Both rejected clicks left the expense table untouched.
            Assert.Equal(0, nueva.dgvGastos.Rows.Count)
        End Using
        Assert.Equal(antes, obj.DevolverHojas().Tables(0).Rows.Count)
    End Sub

    <Fact>
    Public Sub Sin_proyectos_abiertos_la_hoja_es_del_departamento()
        ' Employee 1 has no open projects, so the picker returns Ignore and ElegirReferencia falls
        ' back to the department.
        Dialogos.Sesion(1)
        Using nueva As New frmNuevaHoja, avisos As New Dialogos
            nueva.Show()
            nueva.rbProyecto.PerformClick()
            Assert.True(nueva.rbDepartamento.Checked)
            Assert.Equal("", nueva.txtProyecto.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Detalles_muestran_la_hoja_sus_gastos_el_motivo_de_rechazo_y_el_adjunto()
        Dialogos.Sesion(4)
        modulo_inicio.rol = "Normal"
        Dim id As Integer = HojaAbierta(4, 2)
        obj.GuardarGastosHojaNueva(id, "España", "KM", 10, "0.19", "1.9", Origen)
        obj.RechazarHoja(id, "Sin justificante")
        Dim copia As String = Path.GetTempFileName()
        ' The temporary file is deleted so that its later existence proves the save dialog wrote
        ' it.
        File.Delete(copia)
        Using detalles As New frmDetallesHoja(id), avisos As New Dialogos
            detalles.Show()
            ' A rejected sheet reads as "Cancelada", with referencia 2 shown as a department and
            ' its single expense listed.
            Assert.Equal({id.ToString(), "Jorge Díaz", "Cancelada", "Departamento 2", "1"}, {detalles.lblNumero.Text, detalles.lblNombreDatos.Text, detalles.lblEstadoDatos.Text, detalles.lblReferenciaDatos.Text, detalles.dgvGastos.Rows.Count.ToString()})
            Assert.Contains(detalles.Controls.OfType(Of TextBox)(), Function(t) t.Text = "Sin justificante")
            ' With the "Normal" role, the approve button stays hidden.
            Assert.False(detalles.btnAprobar.Visible)
            Dialogos.Clic(detalles.PictureBox1)
            Assert.Equal({"No hay ningun archivo adjunto"}, avisos.Textos)
        End Using
        ' The second window sees the stored attachment and saves it to copia through the save
        ' dialog.
        obj.GuardarAdjunto(id, {1, 2, 3})
        Using detalles As New frmDetallesHoja(id)
            detalles.Show()
            detalles.SaveFileDialog1.InitialDirectory = Path.GetTempPath()
            ' Only the save dialog is answered; any other dialog is closed.
            Using avisos As New Dialogos(Sub(d) If d.Text = detalles.SaveFileDialog1.Title Then Dialogos.Archivo(detalles.SaveFileDialog1, copia) Else d.Close())
                Dialogos.Clic(detalles.PictureBox1)
            End Using
        End Using
        Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(copia))
        obj.BorrarHoja(id)
    End Sub

    <Fact>
    Public Sub Imprimir_los_detalles_saca_la_pagina_por_la_impresora_elegida()
        Dialogos.Sesion(4)
        Dim id As Integer = HojaAbierta(4, 2)
        Dim archivo As String = Path.GetTempFileName()
        ' Con el formulario en parte fuera de la pantalla: se imprime lo que se ve.
        Using detalles As New frmDetallesHoja(id) With {.StartPosition = FormStartPosition.Manual, .Location = New Drawing.Point(Screen.PrimaryScreen.Bounds.Width - 300, Screen.PrimaryScreen.Bounds.Height - 200)}
            detalles.Show()
            Using avisos As New Dialogos(Sub(d) Dialogos.Imprimir(d, detalles.PrintDialog1, archivo))
                Dialogos.Clic(detalles.pbImprimir)
            End Using
        End Using
        Assert.NotEqual(0, New FileInfo(archivo).Length)
        obj.BorrarHoja(id)
    End Sub

    <Fact>
    Public Sub Jefe_de_departamento_aprueba_autoriza_y_rechaza_con_motivo()
        Dialogos.Sesion(5)
        modulo_inicio.rol = "JefeDepartamento"
        Dim id As Integer = HojaAbierta(4, 2)
        ' Two passes over the same sheet: the first click approves it, the second authorizes it.
        ' Employee 5 is stored in Cod_aprobada and then in Cod_autorizada.
        For Each esperado As String In {"Aprobada", "Cerrada"}
            Using detalles As New frmDetallesHoja(id), avisos As New Dialogos(AddressOf Dialogos.Si)
                detalles.Show()
                Assert.True(detalles.btnAprobar.Visible)
                detalles.btnAprobar.PerformClick()
            End Using
            Assert.Equal(esperado, Estado(id)("Estado"))
            Assert.Equal(5, CInt(Estado(id)(If(esperado = "Aprobada", "Cod_aprobada", "Cod_autorizada"))))
        Next
        Dim otra As Integer = HojaAbierta(4, 2)
        Dim motivo As Action(Of Form) = Sub(d As Form)
                                            If TypeOf d Is frmMotivo Then
                                                ' The first OK with an empty reason must produce the
                                                ' "Debe introducir un motivo" warning. The reason is
                                                ' then filled in and accepted.
                                                CType(d, frmMotivo).btnOK.PerformClick()
                                                CType(d, frmMotivo).txtMotivo.Text = "Importe excesivo"
                                                CType(d, frmMotivo).btnOK.PerformClick()
                                            Else
                                                d.Close()
                                            End If
                                        End Sub
        Using detalles As New frmDetallesHoja(otra), avisos As New Dialogos(motivo)
            detalles.Show()
            detalles.btnRechazar.PerformClick()
            Assert.Contains("Debe introducir un motivo", avisos.Textos)
        End Using
        ' The rejection cancels the sheet and stores the reason as given.
        Assert.Equal({"Cancelada", "Importe excesivo"}, {Estado(otra)("Estado"), Estado(otra)("Motivo_rechazo")})
        obj.BorrarHoja(id)
        obj.BorrarHoja(otra)
    End Sub

    <Fact>
    Public Sub Jefe_de_proyecto_aprueba_solo_las_hojas_de_su_proyecto()
        Dialogos.Sesion(2)
        modulo_inicio.rol = "JefeProyecto"
        ' The value JefedeProyecto returns for 2 becomes the session's responsible project.
        modulo_inicio.ProyectoResponsable = obj.JefedeProyecto(2)
        Dim delProyecto As Integer = HojaAbierta(3, 100)
        Dim otroProyecto As Integer = HojaAbierta(4, 200)
        ' Sheet otroProyecto is under project 200, so its approve button stays hidden. delProyecto
        ' is under project 100 and can be approved.
        Using detalles As New frmDetallesHoja(otroProyecto)
            detalles.Show()
            Assert.False(detalles.btnAprobar.Visible)
        End Using
        Using detalles As New frmDetallesHoja(delProyecto), avisos As New Dialogos(AddressOf Dialogos.Si)
            detalles.Show()
            detalles.btnAprobar.PerformClick()
        End Using
        Assert.Equal("Aprobada", Estado(delProyecto)("Estado"))
        obj.BorrarHoja(delProyecto)
        obj.BorrarHoja(otroProyecto)
    End Sub

    ' Busca en frmConsultas y devuelve lo que muestra: las filas de frmResultado o el número de la
    ' hoja que abre frmDetallesHoja.
    Private Function Buscar(ByVal modo As String, ByVal preparar As Action(Of frmConsultas)) As List(Of String)
        ' Collects what the result windows show while Dialogos intercepts them. Each window is
        ' closed after it is read, so the search click returns.
        Dim vistos As New List(Of String)
        modulo_inicio.consulta = modo
        Using consulta As New frmConsultas, avisos As New Dialogos(Sub(d As Form)
                                                                      ' The placeholder new row is skipped, so only real
                                                                      ' sheet ids are collected.
                                                                      If TypeOf d Is frmResultado Then vistos.AddRange(CType(d, frmResultado).dgvResultado.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells(0).Value.ToString()))
                                                                      If TypeOf d Is frmDetallesHoja Then vistos.Add(CType(d, frmDetallesHoja).lblNumero.Text)
                                                                      d.Close()
                                                                  End Sub)
            consulta.Show()
            preparar(consulta)
            consulta.btnBuscar.PerformClick()
        End Using
        Return vistos
    End Function

    <Fact>
    Public Sub Consultas_por_codigo_y_por_campos_en_los_tres_modos()
        Dialogos.Sesion(4)
        ' One rejected sheet under project 200 and one open sheet under department 2 give each
        ' search a single expected hit.
        Dim proyHoja As Integer = HojaAbierta(4, 200)
        obj.RechazarHoja(proyHoja, "No")
        Dim deptHoja As Integer = HojaAbierta(4, 2)
        ' Search by id: the combo's value selects deptHoja.
        Assert.Equal({deptHoja.ToString()}, Buscar("Normal", Sub(c)
                                                                c.cbbIDhoja.SelectedValue = deptHoja
                                                                c.rbIdhoja.Checked = True
                                                            End Sub))
        ' cboxCancelada is ticked so that the rejected sheet is included.
        Assert.Equal({proyHoja.ToString()}, Buscar("Normal", Sub(c)
                                                                c.rbCampos.Checked = True
                                                                c.rbProyecto.Checked = True
                                                                c.txtProyectos.Text = "200"
                                                                c.cboxCancelada.Checked = True
                                                            End Sub))
        ' The lowercase "lugo" still has to find the sheet created with "Lugo".
        Assert.Equal({deptHoja.ToString()}, Buscar("Normal", Sub(c)
                                                                c.rbCampos.Checked = True
                                                                c.rbDepartamento.Checked = True
                                                                c.txtLocalidad.Text = "lugo"
                                                            End Sub))
        Dialogos.Sesion(5)
        Assert.Equal({proyHoja.ToString()}, Buscar("Departamento", Sub(c)
                                                                      c.rbCampos.Checked = True
                                                                      c.rbProyecto.Checked = True
                                                                      ' The value 4 matches the employee passed to
                                                                      ' HojaAbierta for proyHoja.
                                                                      c.panelCriterios.Controls.OfType(Of ComboBox)().Single(Function(x) x.DisplayMember = "Nombre").SelectedValue = 4
                                                                  End Sub))
        Dialogos.Sesion(2)
        modulo_inicio.ProyectoResponsable = 100
        Dim deProyecto As Integer = HojaAbierta(3, 100)
        ' Contains only checks that the new sheet is among the results for project 100.
        Assert.Contains(deProyecto.ToString(), Buscar("Proyecto", Sub(c) c.rbCampos.Checked = True))
        obj.BorrarHoja(deProyecto)
        obj.BorrarHoja(deptHoja)
        obj.BorrarHoja(proyHoja)
    End Sub

    <Fact>
    Public Sub Selectores_de_proyectos_y_tipos_de_gasto()
        Dialogos.Sesion(3)
        Using util As New frmUtil
            util.ProyectosTrabajaEmpleado()
            ' Employee 3 works on two projects, two projects belong to the department, and one of
            ' them is open.
            Assert.Equal(2, util.dgvPrincipal.Rows.Count)
        End Using
        Using util As New frmUtil
            util.ProyectosDepartamento()
            Assert.Equal(2, util.dgvPrincipal.Rows.Count)
        End Using
        Using util As New frmUtil
            util.ProyectosAbiertosEmpleado()
            Assert.Equal(1, util.dgvPrincipal.Rows.Count)
        End Using
        Using util As New frmUtil, avisos As New Dialogos(Sub(d) Dialogos.Elegir(d, "HOT"))
            util.ConceptoGastos()
            Assert.Equal(DialogResult.OK, util.ShowDialog())
            ' The HOT type's price comes back as a comma-formatted string.
            Assert.Equal({"HOT", "65,97"}, {util.gasto_elegido, util.precio_gasto_elegido})
        End Using
        Dialogos.Sesion(1)
        Using util As New frmUtil, avisos As New Dialogos
            util.ProyectosAbiertosEmpleado()
            ' With no open projects, the picker answers Ignore without being shown to the user,
            ' which frmNuevaHoja treats as the department.
            Assert.Equal(DialogResult.Ignore, util.ShowDialog())
        End Using
    End Sub
End Class
