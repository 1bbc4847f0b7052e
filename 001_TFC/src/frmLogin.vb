''' <summary>
''' Signs an employee in through a remote service. On load, the employee list is fetched once and
''' copied into the shared dataset. OK finds the typed code there, stores its code, name and
''' department in shared fields, and has the service verify the password. Only a verified password
''' sets DialogResult to OK, which closes the dialog. Cancel, or a failed first fetch, ends the
''' whole application.
''' </summary>
Public Class frmLogin
    Private passwd As String
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Try
            If Integer.TryParse(txtUser.Text, cod_emp) Then
                cod_emp = Integer.Parse(txtUser.Text)
            Else
                MessageBox.Show("El usuario no existe", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUser.Focus()
                Exit Sub
            End If
            Dim datarow As DataRow
            ' Find searches by the table's primary key, so it returns Nothing for any code not in
            ' the list loaded at startup.
            datarow = dataset.Tables("Empleado").Rows.Find(txtUser.Text)
            If Not datarow Is Nothing Then

                ' Columns are read by position, so the service's table must keep code, name and
                ' department at indexes 0, 1 and 4.
                cod_emp = datarow.Item(0)
                nombre_emp = datarow.Item(1)
                dept_emp = datarow.Item(4)
                passwd = txtPasswd.Text

                'La contraseña se comprueba en el servicio, que no la envía al cliente
                If obj.ComprobarPassword(cod_emp, passwd) Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    MessageBox.Show("La contraseña es inválida", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtPasswd.Text = ""
                    txtPasswd.Focus()
                End If

            Else
                MessageBox.Show("El usuario no existe", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtUser.Focus()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Private Sub CargarTablaEmpleado()
        Try

            Dim dss As New DataSet
            Dim mitabla As New DataTable("Empleados")
            Dim mitablaBD As New DataTable("Empleados")

            Try
                dss = obj.ComprobarEmpleado
            Catch ex As Exception
                ' End stops the whole process at once, because login cannot continue without the
                ' employee list.
                MessageBox.Show("El servicio está caido")
                End
            End Try


            mitabla = dss.Tables(0)
            ' Copy detaches the table from dss, because a table that already belongs to one
            ' DataSet cannot be added to another.
            mitablaBD = mitabla.Copy
            dataset.Tables.Add(mitablaBD)
            dss.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message + " CargarTablaEmpleado")
        End Try
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
        End
    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CargarTablaEmpleado()

    End Sub

End Class
