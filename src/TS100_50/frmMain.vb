Namespace TS100_50
    Public Class frmMain

        Public PortName As String
        Public BaudRate As Integer
        Public sVersion As String

        Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            ' The label is built once at load, so set these fields before Show. An unset string
            ' shows blank and an unset BaudRate shows 0.
            lblDevice.Text = "Version: " & sVersion & "   Port: " & PortName & "   Baud: " & CStr(BaudRate)
        End Sub
    End Class
End Namespace
