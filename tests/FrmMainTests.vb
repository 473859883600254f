Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Each test opens frmMain, stopped as the program starts (Dispose stops it again), with its two files and sensor reading in a folder of its own.
Public Class FrmMainTests
    Implements IDisposable

    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private form As frmMain

    Private Function Opened() As frmMain
        Environment.SetEnvironmentVariable("USBMETER_FILE", Path.Combine(folder, "reading.txt"))
        form = New frmMain()
        form.TextBox_sv.Text = Path.Combine(folder, "now.txt")
        form.TextBox_sw.Text = Path.Combine(folder, "log.txt")
        form.Show()
        Return form
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Device = ""
    End Sub

    Private Sub Reading(line As String)
        File.WriteAllText(Path.Combine(folder, "reading.txt"), line)
    End Sub

    ' Lets Timer1 tick for the given seconds.
    Private Sub Run(seconds As Double)
        Dim clock = Stopwatch.StartNew()
        Do While clock.Elapsed.TotalSeconds < seconds
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Function Lines(name As String) As String()
        Return File.ReadAllLines(Path.Combine(folder, name))
    End Function

    <Fact>
    Public Sub StartFindsTheSensorAndStopStopsIt()
        Reading("23.456 45.67")
        Opened().Command1.PerformClick()
        Assert.Equal("動作中", form.lblDevice.Text)
        Assert.Equal("停止", form.Command1.Text)
        form.Command1.PerformClick()
        Assert.Equal("動作停止中", form.lblDevice.Text)
        Assert.Equal("稼動", form.Command1.Text)
        Assert.False(form.Timer1.Enabled)
        Assert.Equal("", Device)
    End Sub

    <Fact>
    Public Sub StartWithoutSensorStaysStopped()
        Opened().Command1.PerformClick()
        Assert.Equal("動作停止中", form.lblDevice.Text)
        Assert.Equal("稼動", form.Command1.Text)
        Assert.Equal("", Device)
    End Sub

    <Fact>
    Public Sub EachTickShowsTheReadingAndWritesOnlyTheLatest()
        Reading("23.456 45.67")
        Opened().Command1.PerformClick()
        Run(1.5)
        Assert.Equal("23.46℃", form.lblTemp.Text)
        Assert.Equal("45.7％RH", form.lblHumid.Text)
        Reading("21 50")
        Run(1.2)
        Assert.Matches("^\d{14},21.00℃,50.0％RH$", Assert.Single(Lines("now.txt")))
    End Sub

    <Fact>
    Public Sub AFailedReadingShowsAndWritesNA()
        Reading("no reading")
        Opened().Command1.PerformClick()
        Run(1.5)
        Assert.Equal("N/A", form.lblTemp.Text)
        Assert.Equal("N/A", form.lblHumid.Text)
        Assert.Matches("^\d{14},N/A,N/A$", Assert.Single(Lines("now.txt")))
    End Sub

    ' Moves the clock to 2.5 s before the next tenth minute and lets Timer1 tick through it.
    <Fact>
    Public Sub TheLogGetsALineOnlyAtSecondZeroOfATenthMinute()
        Reading("21 50")
        Do Until DateTime.Now.Millisecond >= 500
            Threading.Thread.Sleep(1)
        Loop
        Dim now = DateTime.Now
        now = now.AddMilliseconds(-now.Millisecond)
        Dim tenth = now.AddMinutes(10 - now.Minute Mod 10).AddSeconds(-now.Second)
        Dim offset = CInt((tenth - now).TotalSeconds) - 3
        File.WriteAllText(Environment.GetEnvironmentVariable("FAKETIME_TIMESTAMP_FILE"), offset.ToString("+0;-0") & "s")
        Opened().Command1.PerformClick()
        Run(4.2)
        Assert.Equal(tenth.ToString("yyyyMMddHHmmss") & ",21.00℃,50.0％RH", Assert.Single(Lines("log.txt")))
    End Sub
End Class
