Namespace TSImo
    Public Class frmMain

        Public PortName As String
        Public BaudRate As Integer
        Public Version As String

        Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The label is filled once at load, so set the fields before Show. For example, T-IMO
            ' V3.1 at 1200 baud ends in "Baud: 1200".
            lblDevice.Text = "Version: " & Version & "   Port: " & PortName & "   Baud: " & CStr(BaudRate)
        End Sub
    End Class
End Namespace
