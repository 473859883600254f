Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' Each test opens frmMain, stopped as the program starts (Dispose stops it again), with its two files and sensor reading in a folder of its own.
Public Class FrmMainTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test gets its own freshly created
    ''' temporary folder for the reading, realtime and log files.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private form As frmMain
    Private offset As Integer

    Private Function Opened() As frmMain
        ' The variable is set before New frmMain, so the reading file's path is already in place
        ' when the form is created and shown.
        Environment.SetEnvironmentVariable("USBMETER_FILE", Path.Combine(folder, "reading.txt"))
        form = New frmMain()
        form.TextBox_sv.Text = Path.Combine(folder, "now.txt")
        form.TextBox_sw.Text = Path.Combine(folder, "log.txt")
        form.Show()
        Return form
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        ' Device is cleared so that the next test starts from the empty value that the stop tests
        ' expect.
        Device = ""
    End Sub

    Private Sub Reading(line As String)
        File.WriteAllText(Path.Combine(folder, "reading.txt"), line)
    End Sub

    ' Lets Timer1 tick for the given seconds, or until done says so.
    Private Sub Run(seconds As Double, Optional done As Func(Of Boolean) = Nothing)
        Dim clock = Stopwatch.StartNew()
        ' The time limit is checked first, and done is asked only while time remains; with no
        ' done, the loop waits the full time.
        Do While clock.Elapsed.TotalSeconds < seconds AndAlso (done Is Nothing OrElse Not done())
            ' Pumping messages on the test thread lets the form's Timer1 ticks run here, and the
            ' 10 ms sleep keeps the wait from spinning.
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
        Run(1.5)
        Assert.False(File.Exists(Path.Combine(folder, "now.txt")))
    End Sub

    <Fact>
    Public Sub EachTickShowsTheReadingAndWritesOnlyTheLatest()
        Reading("23.456 45.67")
        Opened().Command1.PerformClick()
        Run(1.5)
        ' The temperature is shown to two decimals and the humidity to one: 23.456 becomes 23.46
        ' and 45.67 becomes 45.7.
        Assert.Equal("23.46℃", form.lblTemp.Text)
        Assert.Equal("45.7％RH", form.lblHumid.Text)
        Reading("21 50")
        Run(1.2)
        ' Assert.Single checks that now.txt was rewritten rather than appended, holding only the
        ' reading of the last tick.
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

    ' Moves the clock to 2.5 s before the next tenth minute, for frmMain to start at once; returns that minute.
    Private Function TenthMinuteSoon() As DateTime
        ' Resetting the offset first makes DateTime.Now the real time, so the computation below
        ' starts from it.
        Clock(0)
        ' Waiting until the millisecond passes 500 leaves half a second of margin on each side of
        ' every whole-second boundary.
        Do Until DateTime.Now.Millisecond >= 500
            Threading.Thread.Sleep(1)
        Loop
        Dim now = DateTime.Now
        now = now.AddMilliseconds(-now.Millisecond)
        ' At 12:34:27, minute mod 10 is 4, so six minutes are added and 27 seconds taken off,
        ' giving 12:40:00. At 12:40:05 the result is 12:50:00, never the current minute.
        Dim tenth = now.AddMinutes(10 - now.Minute Mod 10).AddSeconds(-now.Second)
        ' Continuing the example, 333 s remain, so the offset is 330 and the faked time is about
        ' 12:39:57.5.
        offset = CInt((tenth - now).TotalSeconds) - 3
        Clock(offset)
        Return tenth
    End Function

    Private Sub Clock(seconds As Integer)
        ' The "+0;-0" format always writes a sign, so the file holds text such as "+330s", "-5s"
        ' or "+0s".
        File.WriteAllText(Environment.GetEnvironmentVariable("FAKETIME_TIMESTAMP_FILE"), seconds.ToString("+0;-0") & "s")
    End Sub

    <Fact>
    Public Sub TheLogGetsALineOnlyAtSecondZeroOfATenthMinute()
        Reading("21 50")
        Opened()
        Dim tenth = TenthMinuteSoon()
        form.Command1.PerformClick()
        ' 4.2 s covers the 2.5 s up to second zero plus a margin for ticks.
        Run(4.2)
        Assert.Equal(tenth.ToString("yyyyMMddHHmmss") & ",21.00℃,50.0％RH", Assert.Single(Lines("log.txt")))
    End Sub

    ' After the tick at second 59 the clock jumps 2 s, as a late tick would; the stopwatch in Run jumps too.
    <Fact>
    Public Sub ALateTickPastSecondZeroStillLogsOnce()
        Reading("21 50")
        Opened()
        Dim tenth = TenthMinuteSoon()
        form.Command1.PerformClick()
        Run(3, Function() form.timn.Text.EndsWith("59"))
        Assert.EndsWith("59", form.timn.Text)
        ' The two-second jump makes the next tick see second 01 or 02 instead of 00.
        Clock(offset + 2)
        Run(4.5)
        Assert.Matches("^" & tenth.ToString("yyyyMMddHHmm") & "0[12],21.00℃,50.0％RH$", Assert.Single(Lines("log.txt")))
    End Sub

    ' A path that cannot be written, such as a folder, turns its box pink; the tick goes on with the other file.
    <Fact>
    Public Sub AnUnwritableRealtimeFileLeavesTheLogLine()
        Reading("21 50")
        ' A folder path makes the write to the realtime file fail.
        Opened().TextBox_sv.Text = folder
        Dim tenth = TenthMinuteSoon()
        form.Command1.PerformClick()
        Run(4.2)
        Assert.Equal(Drawing.Color.Pink, form.TextBox_sv.BackColor)
        Assert.Equal(tenth.ToString("yyyyMMddHHmmss") & ",21.00℃,50.0％RH", Assert.Single(Lines("log.txt")))
    End Sub

    <Fact>
    Public Sub AnUnwritableLogFileLeavesTheRealtimeFile()
        Reading("21 50")
        Opened().TextBox_sw.Text = folder
        TenthMinuteSoon()
        form.Command1.PerformClick()
        Run(4.2)
        Assert.Equal(Drawing.Color.Pink, form.TextBox_sw.BackColor)
        Assert.Matches("^\d{14},21.00℃,50.0％RH$", Assert.Single(Lines("now.txt")))
    End Sub
End Class
