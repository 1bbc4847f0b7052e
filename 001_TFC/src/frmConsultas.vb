''' <summary>
''' A search form for hojas (sheets) whose scope comes from modulo_inicio.consulta: "Normal" loads
''' the employee's own sheets, "Departamento" loads the department's sheets, and "Proyecto" loads
''' the project's sheets, each through the shared service client obj. Load fetches the sheets, calls
''' the layout method for the chosen mode, copies the first returned table into TablaHojasConsulta
''' and binds it to the id combo. In the two manager modes the layout method also fills the
''' code-built cbbEmpleado with an extra "0" row meaning all employees. btnBuscar then either opens
''' one sheet by id or turns the criteria into a DataView RowFilter over TablaHojasConsulta and
''' shows the matches in frmResultado.
''' </summary>
Public Class frmConsultas
    Dim ds As New DataSet
    ''' <summary>
    ''' Holds a copy of the service result so it outlives the disposed DataSet. It feeds the id
    ''' combo and every DataView built in btnBuscar, so filters only ever run over the sheets loaded
    ''' at startup.
    ''' </summary>
    Dim TablaHojasConsulta As New DataTable
    ''' <summary>
    ''' Created in code, not by the designer, so it exists in every mode. It is placed on the panel
    ''' and filled only by the two manager layouts. In "Normal" mode it is still enabled and
    ''' disabled by rbIdhoja, but btnBuscar never reads it in that mode.
    ''' </summary>
    Dim cbbEmpleado As New System.Windows.Forms.ComboBox
    ''' <summary>
    ''' One client serves the whole form. Load closes it right after the call in "Normal" and
    ''' "Departamento" modes. In "Proyecto" mode it stays open because ConsultaJefeProyecto makes a
    ''' second call and closes it there.
    ''' </summary>
    Dim obj As New ServiceReference1.Service1Client

    Private Sub btnAtras_Click(sender As System.Object, e As System.EventArgs) Handles btnAtras.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here: the service call sets ds, the mode's layout runs, and only then is the
    ''' table copied and bound. If consulta matches none of the three modes, ds stays an empty
    ''' DataSet, Tables(0) throws, and the outer Catch shows the message.
    ''' </summary>
    Private Sub frmConsultas_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            Dim ds As New DataSet
            Dim dt As New DataTable("Hoja")
            Try
                If modulo_inicio.consulta = "Normal" Then
                    ds = obj.HojasEmpleado(modulo_inicio.cod_emp)
                    obj.Close()
                    ConsultaNormal()
                ElseIf modulo_inicio.consulta = "Departamento" Then
                    ds = obj.HojasDepartamento(modulo_inicio.dept_emp)
                    obj.Close()
                    ConsultaJefeDepartamento()
                ElseIf modulo_inicio.consulta = "Proyecto" Then
                    ds = obj.HojasProyecto(modulo_inicio.ProyectoResponsable)
                    ConsultaJefeProyecto()
                End If
            Catch ex As Exception
                ' End terminates the whole application, so a service failure never reaches the
                ' table copy below.
                MessageBox.Show(ex.Message & "El servicio está caido")
                End
            End Try
            dt = ds.Tables(0)
            ' Copy detaches the data from ds so that disposing ds and dt on the next lines cannot
            ' affect what the combo and the filters use.
            TablaHojasConsulta = dt.Copy
            ds.Dispose()
            dt.Dispose()
            CargarHojas()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' id_hoja is both the shown text and the value, so btnBuscar can convert SelectedValue
    ''' straight to the sheet id.
    ''' </summary>
    Private Sub CargarHojas()
        Try
            cbbIDhoja.DataSource = TablaHojasConsulta
            cbbIDhoja.DisplayMember = "id_hoja"
            cbbIDhoja.ValueMember = "id_hoja"
            cbbIDhoja.DropDownStyle = ComboBoxStyle.DropDownList
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the criteria panel at the designer's base geometry with no employee selector. The
    ''' sizes match the offsets that ConsultaJefeDepartamento adds 34 to.
    ''' </summary>
    Private Sub ConsultaNormal()
        Try
            ' Clearing first and then re-adding keeps the panel's children in this fixed order
            ' whatever state the designer left.
            panelCriterios.Controls.Clear()
            panelCriterios.Location = New Drawing.Size(22, 118)
            panelCriterios.Size = New Drawing.Size(652, 177)
            panelEstado.Location = New Drawing.Size(28, 317)

            panelCriterios.Controls.Add(rbIdhoja)
            panelCriterios.Controls.Add(lblidhoja)
            panelCriterios.Controls.Add(rbCampos)
            panelCriterios.Controls.Add(cbbIDhoja)
            panelCriterios.Controls.Add(lblReferencia)
            panelCriterios.Controls.Add(panelReferencia)
            panelCriterios.Controls.Add(txtProyectos)
            panelCriterios.Controls.Add(btnProyectos)
            panelCriterios.Controls.Add(lblLocalidad)
            panelCriterios.Controls.Add(txtLocalidad)
            panelCriterios.Controls.Add(lblMotivo)
            panelCriterios.Controls.Add(txtMotivo)
            panelCriterios.Controls.Add(lblFechas)
            panelCriterios.Controls.Add(dtpFecha1)
            panelCriterios.Controls.Add(dtpFecha2)
            panelCriterios.Controls.Add(lblletra)

            ' Keeping these two radio buttons in their own container makes them a group separate
            ' from rbIdhoja and rbCampos, so picking a reference does not uncheck the search-type
            ' choice.
            panelReferencia.Controls.Add(rbDepartamento)
            panelReferencia.Controls.Add(rbProyecto)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the employee selector from the locally held Empleado table instead of the service. It
    ''' then shifts the whole form down to fit a new row at y 84.
    ''' </summary>
    Private Sub ConsultaJefeDepartamento()
        Try
            Dim dt2 As New DataTable
            Dim rows() As DataRow
            ' dept_emp is spliced in unquoted, so Cod_dept is compared as a number.
            rows = modulo_inicio.dataset.Tables("Empleado").Select("Cod_dept = " & modulo_inicio.dept_emp.ToString)
            ' Clone copies only the schema; the rows come from ImportRow, so the shared
            ' modulo_inicio.dataset is left untouched.
            dt2 = modulo_inicio.dataset.Tables("Empleado").Clone
            Dim row2 As DataRow
            For Each row As DataRow In rows
                dt2.ImportRow(row)
            Next
            'borramos esas columnas porque no nos sirven para relacionar ninguna tabla
            dt2.Columns.RemoveAt(5)
            dt2.Columns.RemoveAt(4)
            dt2.Columns.RemoveAt(3)
            dt2.Columns.RemoveAt(2)


            ' This "0" row is the all-employees choice. btnBuscar tests SelectedValue for "0" to
            ' leave out the Cod_emp filter.
            row2 = dt2.NewRow
            row2(1) = " - Todos - "
            row2(0) = "0"
            dt2.Rows.Add(row2)

            Dim lblEmpleado As New Windows.Forms.Label
            lblEmpleado.Visible = True
            lblEmpleado.Text = "Empleado:"
            lblEmpleado.Size = New Drawing.Size(60, 13)
            lblEmpleado.Location = New Drawing.Size(24, 84)

            Dim vista As New DataView(dt2)

            cbbEmpleado.Visible = True
            cbbEmpleado.Size = New Drawing.Size(230, 13)
            cbbEmpleado.Location = New Drawing.Size(122, 83)
            ' Sorting by name puts the sentinel among the employees; Cod_emp breaks ties between
            ' equal names.
            vista.Sort = "Nombre, Cod_emp"
            cbbEmpleado.DataSource = vista
            cbbEmpleado.DisplayMember = "Nombre"
            cbbEmpleado.ValueMember = "Cod_emp"
            cbbEmpleado.DropDownStyle = ComboBoxStyle.DropDownList

            ' Every control below the top two rows moves down 34 pixels. For example, panelEstado
            ' goes from 317 to 351, the buttons from 445 to 479, and the form height from 522 to
            ' 556.
            Dim incremento As Integer = 34


            panelCriterios.Controls.Clear()
            panelCriterios.Location = New Drawing.Size(22, 118)
            panelCriterios.Size = New Drawing.Size(652, 177 + incremento)
            panelEstado.Location = New Drawing.Size(28, 317 + incremento)
            LineShape2.Y1 = 304 + incremento
            LineShape2.Y2 = 304 + incremento
            LineShape3.Y1 = 428 + incremento
            LineShape3.Y2 = 428 + incremento
            btnAtras.Location = New Drawing.Size(49, 445 + incremento)
            btnBuscar.Location = New Drawing.Size(569, 445 + incremento)
            Me.Size = New Drawing.Size(731, 522 + incremento)

            ' The search-type rows keep their positions; only the rows from the reference row down
            ' move.
            rbIdhoja.Location = New Drawing.Size(5, 12)
            lblidhoja.Location = New Drawing.Size(143, 14)
            cbbIDhoja.Location = New Drawing.Size(256, 12)
            rbCampos.Location = New Drawing.Size(5, 51)
            ' The reference row drops from 84 to 118, freeing y 84 for lblEmpleado.
            lblReferencia.Location = New Drawing.Size(24, 84 + incremento)
            panelReferencia.Location = New Drawing.Size(122, 76 + incremento)
            txtProyectos.Location = New Drawing.Size(367, 82 + incremento)
            btnProyectos.Location = New Drawing.Size(473, 80 + incremento)
            lblLocalidad.Location = New Drawing.Size(24, 115 + incremento)
            txtLocalidad.Location = New Drawing.Size(106, 112 + incremento)
            lblMotivo.Location = New Drawing.Size(266, 115 + incremento)
            txtMotivo.Location = New Drawing.Size(335, 112 + incremento)
            lblFechas.Location = New Drawing.Size(24, 149 + incremento)
            dtpFecha1.Location = New Drawing.Size(147, 144 + incremento)
            dtpFecha2.Location = New Drawing.Size(335, 144 + incremento)
            lblletra.Location = New Drawing.Size(295, 149 + incremento)
            rbDepartamento.Location = New Drawing.Size(14, 6)
            rbProyecto.Location = New Drawing.Size(119, 6)


            panelCriterios.Controls.Add(rbIdhoja)
            panelCriterios.Controls.Add(lblidhoja)
            panelCriterios.Controls.Add(rbCampos)
            panelCriterios.Controls.Add(cbbIDhoja)
            panelCriterios.Controls.Add(lblReferencia)
            panelCriterios.Controls.Add(panelReferencia)
            panelCriterios.Controls.Add(txtProyectos)
            panelCriterios.Controls.Add(btnProyectos)
            panelCriterios.Controls.Add(lblLocalidad)
            panelCriterios.Controls.Add(txtLocalidad)
            panelCriterios.Controls.Add(lblMotivo)
            panelCriterios.Controls.Add(txtMotivo)
            panelCriterios.Controls.Add(lblFechas)
            panelCriterios.Controls.Add(dtpFecha1)
            panelCriterios.Controls.Add(dtpFecha2)
            panelCriterios.Controls.Add(lblletra)
            panelCriterios.Controls.Add(lblEmpleado)
            panelCriterios.Controls.Add(cbbEmpleado)

            panelReferencia.Controls.Add(rbDepartamento)
            panelReferencia.Controls.Add(rbProyecto)

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Gets the project's employees from the service and, without resizing, puts the employee
    ''' selector in the slot of the reference controls, which are then hidden.
    ''' </summary>
    Private Sub ConsultaJefeProyecto()
        Try
            Dim dt2 As New DataTable
            Dim ds As New DataSet
            Dim dt As New DataTable("Empleado")
            Try
                ' A failure here also ends the application, so ds is always the service result
                ' below.
                ds = obj.EmpleadosdeProyecto(modulo_inicio.ProyectoResponsable)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try
            dt = ds.Tables(0)
            dt2 = dt.Copy
            ' This is where the client left open by Load in "Proyecto" mode gets closed.
            obj.Close()

            ds.Dispose()

            Dim row2 As DataRow
            row2 = dt2.NewRow
            ' Same all-employees row as the department layout; it assumes the service table has
            ' the same first two column positions.
            row2(1) = " - Todos - "
            row2(0) = "0"
            dt2.Rows.Add(row2)

            Dim lblEmpleado As New Windows.Forms.Label
            lblEmpleado.Visible = True
            lblEmpleado.Text = "Empleado:"
            lblEmpleado.Size = New Drawing.Size(60, 13)
            lblEmpleado.Location = New Drawing.Size(24, 84)

            Dim vista As New DataView(dt2)

            cbbEmpleado.Visible = True
            cbbEmpleado.Size = New Drawing.Size(230, 13)
            cbbEmpleado.Location = New Drawing.Size(106, 83)
            vista.Sort = "Nombre, Cod_emp"
            cbbEmpleado.DataSource = vista
            cbbEmpleado.DisplayMember = "Nombre"
            cbbEmpleado.ValueMember = "Cod_emp"
            cbbEmpleado.DropDownStyle = ComboBoxStyle.DropDownList

            ' Added without clearing, on top of the designer layout; lblEmpleado takes
            ' lblReferencia's default spot at (24, 84).
            panelCriterios.Controls.Add(lblEmpleado)
            panelCriterios.Controls.Add(cbbEmpleado)

            ' btnBuscar adds no Referencia condition in "Proyecto" mode, so these controls have no
            ' role there.
            lblReferencia.Visible = False
            panelReferencia.Visible = False
            txtProyectos.Visible = False
            btnProyectos.Visible = False

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Switches between searching by a single sheet id and searching by field criteria, enabling
    ''' only the inputs that the chosen path of btnBuscar reads.
    ''' </summary>
    Private Sub rbIdhoja_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbIdhoja.CheckedChanged
        Try
            If rbIdhoja.Checked = True Then
                cbbIDhoja.Enabled = True
                txtLocalidad.Enabled = False
                txtMotivo.Enabled = False
                txtProyectos.Enabled = False
                dtpFecha1.Enabled = False
                dtpFecha2.Enabled = False
                rbDepartamento.Enabled = False
                rbProyecto.Enabled = False
                cboxActiva.Enabled = False
                cboxCancelada.Enabled = False
                cboxCerrada.Enabled = False
                cbbEmpleado.Enabled = False
            Else
                cbbIDhoja.Enabled = False
                txtLocalidad.Enabled = True
                txtMotivo.Enabled = True
                txtProyectos.Enabled = True
                dtpFecha1.Enabled = True
                dtpFecha2.Enabled = True
                rbDepartamento.Enabled = True
                rbProyecto.Enabled = True
                cboxActiva.Enabled = True
                cboxCancelada.Enabled = True
                cboxCerrada.Enabled = True
                cbbEmpleado.Enabled = True
                ' This final check overrides the unconditional enable a few lines up, so the
                ' project box is usable only when the project reference is selected.
                If rbProyecto.Checked = True Then
                    txtProyectos.Enabled = True
                    btnProyectos.Enabled = True
                Else
                    txtProyectos.Enabled = False
                    btnProyectos.Enabled = False
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' In id mode, a null SelectedValue (an empty sheet list) makes the conversion throw; the Catch
    ''' below reports it.
    ''' </summary>
    Private Sub btnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuscar.Click
        Try
            Dim sQuery As String = ""
            If rbIdhoja.Checked = True Then
                Using fr As New frmDetallesHoja(CInt(cbbIDhoja.SelectedValue.ToString))
                    fr.ShowDialog(Me)
                End Using
            Else

                Dim vista As DataView
                vista = New DataView(TablaHojasConsulta)

                ' Value.Date strips the time from each picker, so both bounds are midnight of the
                ' chosen days and both comparisons are inclusive.
                sQuery = "Fecha_creada >='" & dtpFecha1.Value.Date & "' AND Fecha_creada <='" & dtpFecha2.Value.Date & "'"

                ' Reference rule: department checked gives the user's department; otherwise a
                ' typed project code gives that project; otherwise any reference other than the
                ' department. "Proyecto" mode skips this block.
                If modulo_inicio.consulta = "Normal" Or modulo_inicio.consulta = "Departamento" Then
                    If rbDepartamento.Checked = True Then
                        sQuery += " AND Referencia = " & modulo_inicio.dept_emp.ToString
                    ElseIf Not String.IsNullOrEmpty(txtProyectos.Text) Then
                        ' The project code is appended unquoted and so is parsed as a numeric
                        ' literal in the filter.
                        sQuery += " AND Referencia = " & txtProyectos.Text

                    Else
                        sQuery += " AND Referencia <> " & modulo_inicio.dept_emp.ToString
                    End If
                End If

                If Not String.IsNullOrEmpty(txtLocalidad.Text) Then
                    ' Doubling single quotes keeps the typed text inside one string literal of the
                    ' filter expression.
                    sQuery += " AND Localidad='" & txtLocalidad.Text.ToString.Replace("'", "''") & "'"
                End If

                If Not String.IsNullOrEmpty(txtMotivo.Text) Then
                    sQuery += " AND Motivo ='" & txtMotivo.Text.Replace("'", "''") & "'"
                End If

                ' Activa stands for both Abierta and Aprobada. Either all three boxes checked or
                ' none checked adds no state condition. For example, Activa plus Cancelada gives
                ' Abierta, Aprobada or Cancelada.
                If cboxActiva.Checked = True Then
                    If cboxCerrada.Checked = True Then
                        If cboxCancelada.Checked = False Then
                            sQuery += " AND " & "(Estado = 'Abierta' OR Estado = 'Aprobada' OR Estado = 'Cerrada')"
                        End If
                    ElseIf cboxCancelada.Checked = True Then
                        sQuery += " AND " & "(Estado = 'Abierta' OR Estado = 'Aprobada' OR Estado = 'Cancelada')"
                    Else
                        sQuery += " AND " & "(Estado = 'Abierta' OR Estado = 'Aprobada')"
                    End If
                Else
                    If cboxCerrada.Checked = True Then
                        If cboxCancelada.Checked = True Then
                            sQuery += " AND " & "(Estado = 'Cerrada' OR Estado = 'Cancelada')"
                        Else
                            sQuery += " AND Estado = 'Cerrada'"
                        End If
                    ElseIf cboxCancelada.Checked = True Then
                        sQuery += " AND Estado = 'Cancelada'"
                    End If
                End If

                If modulo_inicio.consulta = "Departamento" Or modulo_inicio.consulta = "Proyecto" Then
                    ' The manager modes always have cbbEmpleado filled. "0" means all employees:
                    ' no Cod_emp condition, and frmResultado gets the extra True argument.
                    If Not cbbEmpleado.SelectedValue.ToString = "0" Then
                        sQuery += " AND " & " Cod_emp=" & cbbEmpleado.SelectedValue.ToString
                        vista.RowFilter = sQuery
                        Using fr As New frmResultado(vista)
                            fr.ShowDialog(Me)
                        End Using
                    Else
                        vista.RowFilter = sQuery
                        Using fr As New frmResultado(vista, True)
                            fr.ShowDialog(Me)
                        End Using
                    End If
                Else
                    vista.RowFilter = sQuery
                    Using fr As New frmResultado(vista)
                        fr.ShowDialog(Me)
                    End Using
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the text on selection stops a code typed under an earlier choice from being reused.
    ''' </summary>
    Private Sub rbProyecto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbProyecto.CheckedChanged
        Try
            If rbProyecto.Checked = True Then
                txtProyectos.Enabled = True
                btnProyectos.Enabled = True
                txtProyectos.Text = ""
            Else
                txtProyectos.Enabled = False
                btnProyectos.Enabled = False

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Fills the picker with the projects for the current mode. In "Proyecto" mode this button is
    ''' hidden, so neither loader runs.
    ''' </summary>
    Private Sub btnProyectos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProyectos.Click

        Using f As New frmUtil
            If modulo_inicio.consulta = "Normal" Then
                f.ProyectosTrabajaEmpleado()
            ElseIf modulo_inicio.consulta = "Departamento" Then
                f.ProyectosDepartamento()
            End If

            Dim res As DialogResult = f.ShowDialog(Me)

            ' OK copies the chosen code. Ignore reverts to the department reference, and since the
            ' radios share a group, that unchecks rbProyecto and disables the project inputs. Any
            ' other result clears the box, so btnBuscar falls back to "Referencia <>" the
            ' department.
            If res = Windows.Forms.DialogResult.OK Then
                txtProyectos.Text = f.Proyecto_elegido
            ElseIf res = Windows.Forms.DialogResult.Ignore Then
                rbDepartamento.Checked = True
            Else
                MessageBox.Show("No ha seleccionado ningún proyecto", "Proyecto no seleccionado", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtProyectos.Text = ""
            End If
        End Using

    End Sub
End Class
