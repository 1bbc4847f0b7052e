Imports System.Reflection
Imports TFC

''' <summary>
''' Mientras dura, atiende los diálogos modales que abren los formularios: guarda el texto de cada
''' uno (el mensaje, en un MessageBox) y le da la respuesta indicada; por omisión lo cierra.
''' </summary>
Public Class Dialogos
    Implements IDisposable
    Private WithEvents Reloj As New Timer With {.Interval = 50}
    Private ReadOnly Respuesta As Action(Of Form)
    Private ReadOnly Atendidos As New HashSet(Of Form)
    Public ReadOnly Textos As New List(Of String)

    Public Sub New(Optional ByVal respuesta As Action(Of Form) = Nothing)
        Me.Respuesta = If(respuesta, Sub(d As Form) d.Close())
        Reloj.Start()
    End Sub

    Private Sub Reloj_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Reloj.Tick
        For Each d As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If d.Modal AndAlso d.Visible AndAlso Atendidos.Add(d) Then
                Dim texto As FieldInfo = d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Textos.Add(If(texto Is Nothing, d.Text, CStr(texto.GetValue(d))))
                ' Fuera del Tick, para que los diálogos que abra la respuesta también se atiendan.
                d.BeginInvoke(New MethodInvoker(Sub() Respuesta(d)))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Reloj.Dispose()
    End Sub

    ' Respuestas de uso común.
    Public Shared Sub Si(ByVal d As Form)
        d.DialogResult = DialogResult.Yes
    End Sub

    ' En frmUtil, doble clic sobre la fila cuya primera columna vale "valor".
    Public Shared Sub Elegir(ByVal d As Form, ByVal valor As String)
        Dim rejilla As DataGridView = CType(d, frmUtil).dgvPrincipal
        Dim fila As DataGridViewRow = rejilla.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(0).Value.ToString() = valor)
        rejilla.CurrentCell = fila.Cells(0)
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(rejilla, {EventArgs.Empty})
    End Sub

    ' Un clic sobre un control que no es un botón, como los iconos de frmDetallesHoja.
    Public Shared Sub Clic(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ' En el diálogo de archivo abierto, escribe la ruta y pulsa Abrir o Guardar.
    Public Shared Sub Archivo(ByVal dialogo As FileDialog, ByVal ruta As String)
        Dim campo As Func(Of String, Object) = Function(n) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo)
        CType(campo("fileNameComboBox"), ComboBox).Text = ruta
        CType(campo("openSaveButton"), Button).PerformClick()
    End Sub

    ' En el diálogo de impresión, marca "Imprimir a archivo" con esa ruta y pulsa Aceptar.
    Public Shared Sub Imprimir(ByVal d As Form, ByVal dialogo As PrintDialog, ByVal ruta As String)
        CType(GetType(PrintDialog).GetField("chkbox_print", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialogo), CheckBox).Checked = True
        dialogo.PrinterSettings.PrintFileName = ruta
        d.AcceptButton.PerformClick()
    End Sub

    ' Escribe el código y la contraseña de un empleado de los datos de ejemplo y pulsa Aceptar.
    Private Shared Sub Acceder(ByVal login As frmLogin, ByVal empleado As Integer)
        Dim claves As String() = {"", "ana1", "luis2", "marta3", "jorge4", "elena5"}
        login.txtUser.Text = empleado.ToString()
        login.txtPasswd.Text = claves(empleado)
        login.OK.PerformClick()
    End Sub

    ' Respuesta que entra en frmLogin como ese empleado y da a cualquier otro diálogo la respuesta "otro".
    Public Shared Function Entrar(ByVal empleado As Integer, ByVal otro As Action(Of Form)) As Action(Of Form)
        Return Sub(d As Form)
                   If TypeOf d Is frmLogin Then Acceder(CType(d, frmLogin), empleado) Else otro(d)
               End Sub
    End Function

    ' Entra como lo hace frmLogin y carga los tipos de gasto como al arrancar.
    Public Shared Sub Sesion(ByVal empleado As Integer)
        modulo_inicio.dataset = New DataSet
        modulo_inicio.dataset.Tables.Add(modulo_inicio.obj.TablaTiposGastos().Tables(0).Copy)
        Using login As New frmLogin
            login.Show()
            Acceder(login, empleado)
        End Using
    End Sub
End Class
