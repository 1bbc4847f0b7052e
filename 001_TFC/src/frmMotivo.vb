''' <summary>
''' Modal dialog that collects a rejection reason and accepts OK only when some text was typed.
''' </summary>
Public Class frmMotivo
    Private motivo As String = ""
    Private Sub frmMotivo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    ''' <summary>
    ''' Returns the empty string until btnOK accepts text, so an empty value means no reason was
    ''' confirmed.
    ''' </summary>
    Public ReadOnly Property Motivo_rechazo() As String
        Get
            Return motivo
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If String.IsNullOrEmpty(txtMotivo.Text) Then
            MessageBox.Show("Debe introducir un motivo", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            motivo = txtMotivo.Text
            Me.DialogResult = Windows.Forms.DialogResult.OK

        End If
    End Sub

End Class
