Namespace TSTag
    Public Class frmMain

        Public PortName As String
        Public Version As String

        Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' There is no baud part because this form has no BaudRate. Set both fields before
            ' Show, since load reads them once.
            lblDevice.Text = "Version: " & Version & "   Port: " & PortName
        End Sub
    End Class
End Namespace
