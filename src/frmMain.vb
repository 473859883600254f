' Starts and stops polling a device for temperature and humidity, and writes each reading to two
' files. Command1 toggles the run: when Device is empty it calls FindUSB, stores the result in
' Device, enables Timer1 and calls SetHeater with 0; otherwise it clears Device and disables the
' timer. Each Timer1 tick reads values with GetTempHumidTrue and overwrites the file named in
' TextBox_sv with one timestamped line. Every ten minutes it also appends that same line to the
' file named in TextBox_sw. Device and lastSec carry state between the button and the ticks.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmMain
    Inherits System.Windows.Forms.Form
    Dim led1, led2, heater As Integer
    Dim lastSec As Integer
        Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim found As Object
        Dim i As Object
        ' An empty Device means the form is stopped, so the button toggles. To start, it searches
        ' from index 0, and only a non-empty FindUSB result is kept in Device and starts the
        ' timer.
        If Device = "" Then
            i = 0
            found = FindUSB(i)
            If found = "" Then
                lblDevice.Text = "動作停止中"
            Else
                Device = found
                lblDevice.Text = "動作中"
				Timer1.Enabled = True
                SetHeater(Device, 0)
				Command1.Text = "停止"
            End If
        Else
            Timer1.Enabled = False
            Device = ""
            Command1.Text = "稼動"
            lblDevice.Text = "動作停止中"

        End If
    End Sub
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Dim result As Integer
        Dim humidity As Double
        Dim temperature As Double
        Dim mins As Integer
        Dim logPath As String
        Dim realtimePath As String
        Dim sec As Integer

        realtimePath = TextBox_sv.Text
        logPath = TextBox_sw.Text
        result = GetTempHumidTrue(Device, temperature, humidity)
        timn.Text = DateTime.Now.ToString("yyyyMMddHHmmss")
        ' Any nonzero result shows N/A, and N/A is then written to the file too.
        ' A path that cannot be written turns its box pink and the tick goes on; the next write tries again.
        Try
            If result = 0 Then
                lblTemp.Text = VB6.Format(temperature, "##0.00℃")
                lblHumid.Text = VB6.Format(humidity, "##0.0％RH")
                ' Passing False overwrites the file, so it only ever holds the latest reading
                ' line, written in the system default encoding.
                Dim objWriter = New System.IO.StreamWriter(realtimePath, false, System.Text.Encoding.Default)
                objWriter.WriteLine(timn.Text & "," & lblTemp.Text & "," & lblHumid.Text)
                objWriter.Close()  ' ファイルを閉じる

            Else
                lblTemp.Text = "N/A"
                lblHumid.Text = "N/A"
                Dim objWriter = New System.IO.StreamWriter(realtimePath, false, System.Text.Encoding.Default)
                objWriter.WriteLine(timn.Text & "," & lblTemp.Text & "," & lblHumid.Text)
                objWriter.Close()  ' ファイルを閉じる

            End If
            TextBox_sv.BackColor = System.Drawing.SystemColors.Window
        Catch
            TextBox_sv.BackColor = System.Drawing.Color.Pink
        End Try
        timm.Text = CStr(DateTime.Now.Minute)
        mins = DateTime.Now.Minute Mod (10)
        sec = DateTime.Now.Second
        ' Logs on the first tick of minutes 0, 10, 20 through 50: at second 0, or after it when a late tick passed over it.
        If mins = 0 Then
            ' Example: a tick at second 59 of minute 19 and then one at second 1 of minute 20
            ' gives 1 < 59, so one line is logged. The tick at second 2 sees lastSec 1 and skips.
            If sec = 0 Or sec < lastSec Then
                Dim logWriter As StreamWriter

                Try
                    ' Passing True appends, so the log keeps every ten-minute line, including N/A
                    ' ones.
                    logWriter = New StreamWriter(logPath, True, System.Text.Encoding.Default)
                    logWriter.WriteLine(timn.Text & "," & lblTemp.Text & "," & lblHumid.Text)
                    logWriter.Close()
                    TextBox_sw.BackColor = System.Drawing.SystemColors.Window
                Catch
                    TextBox_sw.BackColor = System.Drawing.Color.Pink
                End Try

            End If
        End If
        ' Set on every tick so the next comparison uses the previous tick's second.
        lastSec = sec
    End Sub
	
	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub
End Class
