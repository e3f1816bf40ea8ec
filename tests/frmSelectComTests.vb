Imports System.IO
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Drives the selector through its own controls against stubs/device on a pseudo-terminal. The
''' process needs stubs/ptymodem.so preloaded and a display, as the README's test command gives.
''' </summary>
Public Class frmSelectComTests

    Const Port As String = "/dev/ttyUSB9"

    Dim device As Process

    ' What the controls of each form that Click closed showed, as the form is disposed after.
    Dim shown As New List(Of String)

    ' Starts stubs/device at Port, answering AT+VER? with reply, or silent when reply is Nothing.
    Private Sub StartDevice(ByVal reply As String)
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Do Until Directory.Exists(Path.Combine(dir, "stubs"))
            dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
        Loop
        Dim info As New ProcessStartInfo("bash", "stubs/device " & Port & If(reply Is Nothing, "", " '" & reply & "'"))
        info.WorkingDirectory = dir
        info.UseShellExecute = False
        info.RedirectStandardError = True
        device = Process.Start(info)
        Do Until File.Exists(Port)
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ' Stops the stand-in (socat removes its link on SIGTERM) and returns the lines it received.
    Private Function StopDevice() As String()
        Process.Start("kill", CStr(device.Id)).WaitForExit()
        Return device.StandardError.ReadToEnd().Split(New Char() {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Function ShowSelector() As frmSelectCom
        Dim sel As New frmSelectCom()
        sel.Show()
        Return sel
    End Function

    ' Clicks the button and runs the messages until the selector closes or the seconds pass. Every
    ' other form that opens meanwhile (message box or device window) is closed and returned.
    Private Function Click(ByVal sel As frmSelectCom, ByVal button As String, ByVal seconds As Integer) As List(Of Form)
        Dim opened As New List(Of Form)
        Dim watch As New Timer()
        watch.Interval = 200
        AddHandler watch.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f IsNot sel AndAlso Not opened.Contains(f) Then
                                           opened.Add(f)
                                           shown.Add(String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
        watch.Start()
        CType(sel.Controls(button), Button).PerformClick()
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until sel.IsDisposed OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        watch.Stop()
        Return opened
    End Function

    ' Picks the stand-in's port, clicks OK and returns the one form that opened.
    Private Function Connect(ByVal reply As String, ByVal seconds As Integer) As Form
        StartDevice(reply)
        Dim sel As frmSelectCom = ShowSelector()
        CType(sel.Controls("cboPort"), ComboBox).SelectedItem = Port
        Dim opened As List(Of Form) = Click(sel, "btnOK", seconds)
        Assert.True(sel.IsDisposed, "the selector closes after the device window")
        Return Assert.Single(opened)
    End Function

    <Fact>
    Public Sub Start_ListsPlaceholderFirstThenPorts()
        StartDevice("TS100")
        Dim sel As frmSelectCom = ShowSelector()
        Dim ports As ComboBox = CType(sel.Controls("cboPort"), ComboBox)
        Assert.Equal("--Select Port--", ports.Items(0))
        Assert.Equal(0, ports.SelectedIndex)
        Assert.Contains(Port, ports.Items.Cast(Of String))
        sel.Close()
        StopDevice()
    End Sub

    <Fact>
    Public Sub OK_WithPlaceholder_AsksForPortAndSendsNothing()
        StartDevice("TS100")
        Dim sel As frmSelectCom = ShowSelector()
        Dim opened As List(Of Form) = Click(sel, "btnOK", 2)
        Assert.Equal("Info", Assert.Single(opened).Text)
        Assert.False(sel.Controls("lblMessage").Visible)
        sel.Close()
        Assert.Empty(StopDevice())
    End Sub

    ' The second reply arrives in two parts a second apart, so over several timer ticks.
    <Theory>
    <InlineData("TS100\0 V2.5")>
    <InlineData("TS1|00\0 V2.5")>
    Public Sub Reply_TS100_OpensTS100WindowAt1200WithCleanVersion(ByVal reply As String)
        Dim f As TS100_50.frmMain = Assert.IsType(Of TS100_50.frmMain)(Connect(reply, 5))
        StopDevice()
        Assert.Equal(Port, f.PortName)
        Assert.Equal(1200, f.BaudRate)
        Assert.Equal("TS100 V2.5", f.sVersion)
        Assert.Equal("Version: TS100 V2.5   Port: " & Port & "   Baud: 1200", Assert.Single(shown))
    End Sub

    <Fact>
    Public Sub Reply_TSTAG_OpensTagWindow()
        Dim f As TSTag.frmMain = Assert.IsType(Of TSTag.frmMain)(Connect("TSTAG V1.0", 5))
        StopDevice()
        Assert.Equal(Port, f.PortName)
        Assert.Equal("TSTAG V1.0", f.Version)
    End Sub

    <Fact>
    Public Sub Reply_TIMO_OpensImoWindowAt1200()
        Dim f As TSImo.frmMain = Assert.IsType(Of TSImo.frmMain)(Connect("T-IMO V3.1", 5))
        StopDevice()
        Assert.Equal(Port, f.PortName)
        Assert.Equal(1200, f.BaudRate)
        Assert.Equal("T-IMO V3.1", f.Version)
    End Sub

    <Fact>
    Public Sub NoReply_After20Seconds_OpensOldTS100At9600AfterFiveAsks()
        Dim f As TS100_50.frmMain = Assert.IsType(Of TS100_50.frmMain)(Connect(Nothing, 30))
        Assert.Equal(5, StopDevice().Count(Function(line) line = "AT+VER?"))
        Assert.Equal(Port, f.PortName)
        Assert.Equal(9600, f.BaudRate)
        Assert.Equal("TS 100 old", f.sVersion)
    End Sub

    <Fact>
    Public Sub OK_PortGone_ShowsErrorAndStays()
        StartDevice("TS100")
        Dim sel As frmSelectCom = ShowSelector()
        CType(sel.Controls("cboPort"), ComboBox).SelectedItem = Port
        StopDevice()
        Dim opened As List(Of Form) = Click(sel, "btnOK", 2)
        Assert.Equal("Info", Assert.Single(opened).Text)
        Assert.False(sel.IsDisposed)
        sel.Close()
    End Sub

    <Fact>
    Public Sub Cancel_ClosesSelector()
        Dim sel As frmSelectCom = ShowSelector()
        Assert.Empty(Click(sel, "btnCancel", 2))
        Assert.True(sel.IsDisposed)
    End Sub
End Class
