' Lets the user choose a serial port, asks the device on it for its version, and opens the device
' form that matches the reply. The OK click opens the port, sends "AT+VER?" and starts timRece.
' Each tick adds any received text to sBuf, resends the query now and then, and counts iDelay
' down. A reply containing a known marker closes the port and shows the matching frmMain modally,
' passing the port name and reply. If the countdown reaches zero first, the TS100_50 form opens at
' 9600 baud with a fixed version text.
Imports System.IO.Ports
Public Class frmSelectCom

    ''' <summary>
    ''' Ticks left before the fallback; reset to 40 on each OK click and lowered by one per tick.
    ''' </summary>
    Dim iDelay As Integer = 40

    ''' <summary>
    ''' The reply read so far; it may arrive over several ticks.
    ''' </summary>
    Dim sBuf As String = ""

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Index 0 is the placeholder added on load, so it means no port was chosen.
            If cboPort.SelectedIndex = 0 Then
                MessageBox.Show("Please select com port !", "Info")
                Exit Sub
            End If

            ' Closing first lets a repeated click switch ports, since SerialPort refuses a new
            ' PortName while open.
            If COM.IsOpen Then COM.Close()

            COM.PortName = cboPort.Text
            COM.Open()

            lblMessage.Visible = True
            COM.Write("AT+VER?" & vbCrLf)

            timRece.Enabled = True
            timRece.Start()
            ' Resetting here keeps text left over from an earlier attempt from matching.
            iDelay = 40
            sBuf = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Info")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSelectCom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim ports() As String

        ports = SerialPort.GetPortNames()

        cboPort.Items.Add("--Select Port--")

        For i = 0 To ports.Length - 1
            cboPort.Items.Add(ports(i))
        Next i

        cboPort.SelectedIndex = 0
    End Sub

   
    Private Sub timRece_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timRece.Tick
        Try
            ' Stopping the timer keeps ticks from overlapping while reading or while a form is
            ' shown modally. It restarts only when nothing has opened, so an exception ends
            ' polling until OK is clicked again.
            timRece.Stop()

            If COM.BytesToRead > 0 Then
                sBuf &= COM.ReadExisting()
                ' NUL bytes and CR LF pairs are stripped from the reply before matching.
                sBuf = sBuf.Replace(vbNullChar, "").Replace(vbCrLf, "")

                ' Markers are checked in this order, so a reply holding more than one picks the
                ' first.
                If sBuf.IndexOf("TS100") >= 0 Then
                    Me.Visible = False
                    COM.Close()
                    Dim f As New TS100_50.frmMain()
                    f.PortName = COM.PortName
                    f.BaudRate = 1200
                    f.sVersion = sBuf
                    f.ShowDialog()
                    f.Dispose()
                    f = Nothing
                    Me.Close()
                    Exit Sub
                ElseIf sBuf.IndexOf("TSTAG") >= 0 Then
                    Me.Visible = False
                    COM.Close()
                    Dim f As New TSTag.frmMain()
                    f.PortName = COM.PortName
                    f.Version = sBuf
                    f.ShowDialog()
                    f.Dispose()
                    f = Nothing
                    Me.Close()
                    Exit Sub
                ElseIf sBuf.IndexOf("T-IMO") >= 0 Then
                    Me.Visible = False
                    COM.Close()
                    Dim f As New TSImo.frmMain()
                    f.BaudRate = 1200
                    f.Version = sBuf
                    f.PortName = COM.PortName
                    f.ShowDialog()
                    f.Dispose()
                    f = Nothing
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' Starting from 40, the first tick leaves 39 and shows "19 seconds". The query is
            ' resent at 32, 24, 16 and 8.
            iDelay -= 1
            lblMessage.Text = "Please wait..." & CStr(iDelay \ 2) & " seconds remaining"

            If (iDelay Mod 8 = 0) And (iDelay > 0) Then   'every 4 secs
                lblMessage.Visible = True
                COM.Write("AT+VER?" & vbCrLf)
            End If

            lblMessage.Refresh()

            ' No recognised reply arrived, so the older device is assumed.
            If iDelay = 0 Then   'TS100 50 old version
                Me.Visible = False
                COM.Close()
                Dim f As New TS100_50.frmMain()
                f.PortName = COM.PortName
                f.BaudRate = 9600
                f.sVersion = "TS 100 old"
                f.ShowDialog()
                f.Dispose()
                f = Nothing
                Me.Close()
                Exit Sub
            End If
            timRece.Start()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Get Version")
            lblMessage.Visible = False
        End Try

    End Sub
End Class
