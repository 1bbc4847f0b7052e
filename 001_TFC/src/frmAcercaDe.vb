''' <summary>
''' Cuadro "Acerca de": título, versión y descripción del programa (My.Application.Info).
''' </summary>
Public Class frmAcercaDe

    Private Sub frmAcercaDe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Acerca de " & My.Application.Info.Title
        lblTitulo.Text = My.Application.Info.Title
        lblVersion.Text = "Versión " & My.Application.Info.Version.ToString
        lblDescripcion.Text = My.Application.Info.Description
    End Sub

End Class
