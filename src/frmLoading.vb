''' <summary>
''' A small form that tells what is being loaded.
''' </summary>
Public Class frmLoading

    Public Sub SetMessage(ByVal message As String)
        lblMessage.Text = message
    End Sub
End Class
