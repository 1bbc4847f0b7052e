' Parte del sustituto de Visual Basic PowerPacks: imprime la imagen de un formulario.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace Printing

    Public Class PrintForm
        Inherits Component
        Public Property Form As Form
        Public Property DocumentName As String = "document"
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrinterSettings As PrinterSettings
        Public Property PrintFileName As String

        Public Sub New(ByVal contenedor As IContainer)
            contenedor.Add(Me)
        End Sub

        ' Copia el formulario tal como se ve en pantalla a una página y la manda a la impresora, a la
        ' vista previa o al archivo PrintFileName, según PrintAction. Antes deja que se redibuje donde
        ' estaba el diálogo que se acaba de cerrar; la parte que cae fuera de la pantalla queda en blanco.
        Public Sub Print()
            Form.Refresh()
            Application.DoEvents()
            Dim visible As Rectangle = Rectangle.Intersect(Form.Bounds, SystemInformation.VirtualScreen)
            Using imagen As New Bitmap(Form.Width, Form.Height)
                Using g As Graphics = Graphics.FromImage(imagen)
                    If Not visible.IsEmpty Then g.CopyFromScreen(visible.Location, visible.Location - New Size(Form.Location), visible.Size)
                End Using
                Using documento As New PrintDocument
                    If PrinterSettings IsNot Nothing Then documento.PrinterSettings = PrinterSettings
                    documento.DocumentName = DocumentName
                    AddHandler documento.PrintPage, Sub(s As Object, e As PrintPageEventArgs) e.Graphics.DrawImage(imagen, e.MarginBounds.Location)
                    Select Case PrintAction
                        Case PrintAction.PrintToPreview
                            Using vista As New PrintPreviewDialog
                                vista.Document = documento
                                vista.ShowDialog(Form)
                            End Using
                        Case PrintAction.PrintToFile
                            documento.PrinterSettings.PrintToFile = True
                            documento.PrinterSettings.PrintFileName = PrintFileName
                            documento.Print()
                        Case Else
                            documento.Print()
                    End Select
                End Using
            End Using
        End Sub
    End Class
End Namespace
