Imports System.IO
Imports System.ComponentModel
Imports System.Windows.Forms
''' <summary>
''' Shows one expense sheet, selected by its code, and the Approve, Authorise and Reject actions
''' allowed for the current role and sheet state.
''' </summary>
Public Class frmDetallesHoja
    'Cargaremos en este formulario los datos de la hoja de gastos seleccionada.

    Private hoja As Integer ' Valor de la hoja seleccionado
    Dim DatasetGastos As New DataSet
    Private cod_emp_hoja_seleccionada As Integer 'Aqui guardamos el codigo del empleado de la hoja que estamos viendo
    Private referencia As Integer 'Referencia de la hoja de gastos

    Private Sub frmDetallesHoja_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Cuando carge el formulario cargaremos la hoja de gastos seleccionada en el anterior. Para ello el valor del superior se le pasara a este.
        Try

            'Ponemos los text no editables
            txtFOrigen.ReadOnly = True
            txtFOrigen.BackColor = Color.White
            txtFDestino.ReadOnly = True
            txtFDestino.BackColor = Color.White
            txtMotivo.ReadOnly = True
            txtMotivo.BackColor = Color.White
            txtGastos.ReadOnly = True
            txtGastos.BackColor = Color.White
            Dim datos As New DataSet 'DATASET QUE ALMACENARA LOS DATOS 
            'Tenemos la hoja seleecionada en la otra ventana, colocamos los datos en los label correspondientes

            Try
                ' On a service failure, End closes the whole application, not just this form. The
                ' same applies to the other service calls in Load.
                datos = obj.DatosHoja(hoja)
            Catch ex As Exception
                MessageBox.Show(ex.Message & "El servicio está caido")
                End
            End Try
            Dim fila_hoja As DataRow
            ' Find only works if the returned table has a primary key. If no row matches, it
            ' returns Nothing, the next line throws, and the outer Catch shows the message.
            fila_hoja = datos.Tables(0).Rows.Find(hoja) 'Encontramos la hoja que deseamos entre todas las proporcionadas
            ' Columns are read by position: 0 sheet, 1 employee, 2 reference, 3 locality, 4
            ' reason, 5 country, 6 and 7 dates, 8 total, 14 state, 15 rejection reason. Reordering
            ' the service columns breaks all of these lines.
            lblNumero.Text = fila_hoja(0) 'La primera columna nos da el valor de la hoja
            lblCodigoDatos.Text = fila_hoja(1)
            ' Must be set before NombreEmpleado is called below.
            cod_emp_hoja_seleccionada = fila_hoja(1)
            lblEstadoDatos.Text = fila_hoja(14)
            lblLocalidadDatos.Text = fila_hoja(3)
            ' A DBNull reason also gives "" here, so the designer text stays empty.
            If (fila_hoja(4).ToString = "") Then
                'Si no existe algun motivo
            Else
                txtMotivo.Text = fila_hoja(4)
            End If

            lblPaisDatos.Text = fila_hoja(5)
            txtGastos.Text = fila_hoja(8)
            txtFOrigen.Text = fila_hoja(6)
            txtFDestino.Text = fila_hoja(7)
            ' referencia feeds EsDepartamento, the label below and the head checks in
            ' ColocarJefe*.
            referencia = fila_hoja(2)

            datos.Dispose()

            'Obtenemos el nombre del empleado de la hoja
            Try
                lblNombreDatos.Text = obj.NombreEmpleado(cod_emp_hoja_seleccionada)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try

            Dim esdepartamento As Boolean
            Try
                esdepartamento = obj.EsDepartamento(referencia)
            Catch ex As Exception
                MessageBox.Show("El servicio está caido")
                End
            End Try


            'Tendremos en un label el nombre del departamento o el proyecto
            If (esdepartamento = True) Then
                ' For example, reference 12 gives "Departamento 12".
                lblReferenciaDatos.Text = "Departamento " & referencia.ToString
            Else

                lblReferenciaDatos.Text = "Proyecto " & referencia.ToString
            End If
            'Por ultimo en el data grid view aparecera los detalles de los gastos

            Try
                datos = obj.GastosHoja(hoja)
            Catch ex As Exception
                MessageBox.Show(ex.Message & "El servicio está caido")
                End
            End Try

            dgvGastos.DataSource = datos.Tables(0)
            ' The columns are indexed up to 7, so GastosHoja must return at least eight columns.
            dgvGastos.Columns(0).Visible = False 'La hoja no la ponemos en la tabla
            dgvGastos.Columns(1).Visible = False
            dgvGastos.ReadOnly = True
            dgvGastos.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            dgvGastos.AllowUserToAddRows = False

            dgvGastos.Columns(2).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            dgvGastos.Columns(3).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            dgvGastos.Columns(4).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            dgvGastos.Columns(5).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
            dgvGastos.Columns(6).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter


            dgvGastos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopCenter
            dgvGastos.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
            dgvGastos.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
            dgvGastos.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.TopRight
            dgvGastos.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            datos.Dispose()

            'En funcion de lo que sea, Jefe de depto / proyecto / otro > Colocar componentes... 
            If (rol = "JefeDepartamento") Then
                ' Any other role keeps both buttons hidden, as set in the designer.
                ColocarJefeDepartamento()
            ElseIf (rol = "JefeProyecto") Then
                ColocarJefeProyecto()
            End If

            'Si cancelada:
            If (lblEstadoDatos.Text = "Cancelada") Then
                ' Must run after lblEstadoDatos is filled. The state is compared as an exact
                ' string.
                ColocarMotivo(fila_hoja.Item(15))
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' hoja must be set here, before Load runs, because every service call on the form reads it.
    ''' </summary>
    Public Sub New(ByVal cod_hoja As Integer)
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().
        hoja = cod_hoja
    End Sub

    Private Sub pbImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbImprimir.Click
        Try
            'Capturaremos el click de la impresora. Esto llamara a la funcion de imprimir
            If (PrintDialog1.ShowDialog() <> Windows.Forms.DialogResult.Cancel) Then
                'El formualrio que contiene el Windows.Forms se le asigna a printform1.Form y lo manda a impresión con Print
                PrintForm1.PrinterSettings = PrintDialog1.PrinterSettings
                ' Prints the form as it is shown on screen, so closing it has to wait until after
                ' Print.
                PrintForm1.Print()
                Me.Close()
                'Ahora que ha enviado a imprimir este formulario lo cerramos para volver al anterior
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ColocarMotivo(ByVal motivo As String)
        'Cuando esté cancelada habra que colocar el motivo
        'Esto servira para cada caso:
        Try
            ' Shrinks the grid so it ends at 152 + 130 = 282, leaving room for the reason box
            ' added at y 298.
            dgvGastos.Size = New Size(646, 130)
            ' This local hides the designer field txtMotivo, which keeps the text from column 4.
            Dim txtMotivo As New TextBox
            txtMotivo.Multiline = True
            txtMotivo.Text = motivo
            txtMotivo.Size = New Size(364, 74)
            ' The Size value is converted to a Point here: 164 is x and 298 is y.
            txtMotivo.Location = New Size(164, 298)

            Dim label As New Label

            label.Text = "Rechazado por: "
            label.Size = New Size(83, 13)
            label.Location = New Size(54, 332)
            label.ForeColor = Color.Blue

            Me.Controls.Add(txtMotivo)
            Me.Controls.Add(label)
        Catch ex As Exception
            Throw
        End Try
       
    End Sub
    Private Sub ColocarJefeDepartamento()
        If (lblEstadoDatos.Text = "Abierta") Then
            If (referencia = dept_emp) Then 'Si yo soy el jefe del departamento que coloco
                ' Aprobar decides whether btnAprobar_Click approves or authorises the sheet.
                Aprobar = True 'Indico que yo tengo que aprobar la hoja
                ' The buttons sit at y 499, below the designer client height of 495. A height of
                ' 592 shows them, and 522 keeps them out of view.
                Size = New Size(692, 592)
                btnAprobar.Visible = True
                btnRechazar.Visible = True
            Else 'En el caso de que seleccione una que no es de mi departamento o no es de mi cargo
                Size = New Size(692, 522)
                btnAprobar.Visible = False
                btnRechazar.Visible = False
            End If
            'Si está aprobada
        ElseIf (lblEstadoDatos.Text = "Aprobada") Then
            ' This branch does not check referencia, so it applies to any sheet in the "Aprobada"
            ' state.
            Aprobar = False 'Indico que yo tengo que autorizar la hoja
            Size = New Size(692, 592)
            btnAprobar.Visible = True
            btnRechazar.Visible = True

        End If
    End Sub

    Private Sub ColocarJefeProyecto()
        ' A project head only acts on open sheets. Other states keep the hidden buttons and the
        ' designer size.
        If (lblEstadoDatos.Text = "Abierta") Then
            If (referencia = ProyectoResponsable) Then 'Si soy el jefe de proyecto desplegaré estos botones
                Aprobar = True  'Indico que yo tengo que aprobar la hoja.
                Size = New Size(692, 592)
                btnAprobar.Visible = True
                btnRechazar.Visible = True
            Else 'En el caso de que seleccione una que no es de mi departamento o no es de mi cargo
                Size = New Size(692, 522)
                btnAprobar.Visible = False
                btnRechazar.Visible = False
            End If
        End If
    End Sub

    Private Sub btnAprobar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAprobar.Click
        'El boton sirve para aprobar la hoja
        Try
            If (Aprobar = True) Then 'Si el que esta visualizando la hoja es el jefe de departamento o de proyecto aprobamos la hoja
                'La hoja ha de aprobarla el jefe, por tanto habrá que aprobarla desde este programa
                Dim result As Windows.Forms.DialogResult = MessageBox.Show("¿Está seguro que desea aprobar la hoja de gastos?", "Aprobar", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If (result = Windows.Forms.DialogResult.Yes) Then
                    'Como visualiza el jefe pero no puede autorizar aprobamos la hoja pero no pasamos a autorizada
                    Dim resultado As Boolean = obj.AprobarHoja(hoja, cod_emp)
                    ' The form closes whether the service returns True or False.
                    If resultado Then
                        Close()
                    Else
                        MessageBox.Show("Se ha producido un error")
                        Close()
                    End If
                End If
            Else  'Significa que soy responsable de finanzas y hay que aprobarla
                Dim result2 As Windows.Forms.DialogResult = MessageBox.Show("¿Está seguro que desea autorizar la hoja de gastos?", "Autorizar", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If (result2 = Windows.Forms.DialogResult.Yes) Then
                    Dim resultado As Boolean = obj.AutorizarHoja(hoja, cod_emp)
                    If resultado Then
                        Close()
                    Else
                        MessageBox.Show("Se ha producido un error")
                        Close()
                    End If

                End If
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnRechazar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRechazar.Click
        'El boton sirve para rechazar la hoja de gastos
        'Va a aparecernos un formulario que contendra un txt con el motivo de rechazo. Cuando le demos a aceptar cogemos el motivo y llamamos al servicio para rechazar

        Try
            Dim form As New frmMotivo
            Using form
                Dim respuesta As Windows.Forms.DialogResult = form.ShowDialog(Me)
                ' Any result other than OK, including closing the dialog, leaves the sheet
                ' unchanged. Using disposes the dialog.
                If (respuesta = Windows.Forms.DialogResult.OK) Then 'Si ha aceptado
                    Dim motivorechazo As String = form.Motivo_rechazo
                    ' Unlike approving and authorising, rejecting sends no employee code.
                    Dim resultado As Boolean = obj.RechazarHoja(hoja, motivorechazo)
                    If resultado Then
                        Close()
                    Else
                        MessageBox.Show("Se ha producido un error")
                        Close()
                    End If
                Else
                    MessageBox.Show("Debe introducir un motivo. No se ha podido llevar a cabo la accion indicada", "Falta motivo", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Writes datos to ruta. It throws ArgumentException when datos is Nothing or ruta is empty.
    ''' </summary>
    Private Sub LeerArchivo(ByVal datos() As Byte, ByVal ruta As String)
        If datos Is Nothing Then _
           Throw New ArgumentException("No se ha especificado" & _
              " ningun array de bytes")
        If String.IsNullOrEmpty(ruta) Then _
           Throw New ArgumentException("No se ha especificado" & _
              " la ruta")
        Try
            Dim resultado As Windows.Forms.DialogResult
            ' If the user answers No, the file remains, and the move below throws an IOException,
            ' which the caller shows as a message; the temporary file is deleted all the same.
            If (File.Exists(ruta)) Then
                resultado = MessageBox.Show("Ya existe un archivo con el mismo nombre. ¿Desea sobreescribirlo?", "Archivo existente", MessageBoxButtons.YesNo)
                If (resultado = Windows.Forms.DialogResult.Yes) Then
                    File.Delete(ruta)
                End If
            End If

            Dim totalBytes As Integer = datos.Length

            'Un archivo temporal al que le vamos a pasar los datos
            'para que no este accesible mientras cargamos el archivo.
            Dim archivoTemporal As String = _
               Path.GetTempFileName()

            ' GetTempFileName has already created an empty file, so OpenOrCreate opens it and
            ' writes from the start. Only once this Using block closes the stream is the file
            ' moved to ruta.
            Using stream As New FileStream(archivoTemporal, _
               FileMode.OpenOrCreate)
                Dim escritor As New BinaryWriter(stream)
                'Escribimos el array de bytes en el archivo
                'temporal
                escritor.Write(datos, 0, totalBytes)
                'Vacíamos el buffer
                escritor.Flush()
                escritor = Nothing
            End Using

            'Al cerrar el archivo lo trasladamos a su
            'destino.
            Try
                File.Move(archivoTemporal, ruta)
            Finally
                File.Delete(archivoTemporal)
            End Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        'Al pulsar en el clip, debemos de traernos el archivo adjunto si lo hubiese
        Try
            ' Nothing means there is no attachment. An empty array is not Nothing, so it would
            ' still be saved as an empty file.
            Dim archivo As Byte() = obj.RecuperarAdjunto(hoja)

            If (archivo Is Nothing) Then
                MessageBox.Show("No hay ningun archivo adjunto")
            Else

                ' Only the dialog is limited to PDF. The bytes are written unchanged, whatever
                ' they contain.
                Me.SaveFileDialog1.Filter = "Archivos PDF|*.pdf"
                Me.SaveFileDialog1.Title = "Selecciona la ubicacion donde guardar el archivo"


                ' Process.Start opens the saved file with the program associated with its
                ' extension.
                If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    'Si deseamos guardarlo en una ruta, lo guardamos y despues lo abrimos
                    'BinaryWriter será un objeto binario que escribira en el archivo
                    LeerArchivo(archivo, Me.SaveFileDialog1.FileName)
                    'Abrimos el archivo para que pueda ser visto
                    Process.Start(SaveFileDialog1.FileName)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
