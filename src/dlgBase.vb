''' <summary>
''' The base of the module's dialogs: the calling screen (frmUI, whose DataFill they use), the dialog's result and
''' OpenDialog, which shows the dialog modally and hands back that result (Nothing when it closed without one).
''' </summary>
Public Class dlgBase
    Inherits System.Windows.Forms.Form

    Protected frmUI As uiBase
    Protected myRetObj As Object

    Protected ReadOnly Property DSN() As String
        Get
            Return frmUI.DSN
        End Get
    End Property

    Public Function OpenDialog(ByVal owner As IWin32Window, ByVal frmui As uiBase, ByVal channel_id As String) As Object
        Me.frmUI = frmui
        Me.ShowDialog(owner)
        Return myRetObj
    End Function
End Class
