<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents lblDevice As System.Windows.Forms.Label
	Public WithEvents lblHumid As System.Windows.Forms.Label
    Public WithEvents lblTemp As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Command1 = New System.Windows.Forms.Button
        Me.lblDevice = New System.Windows.Forms.Label
        Me.lblHumid = New System.Windows.Forms.Label
        Me.lblTemp = New System.Windows.Forms.Label
        Me.time = New System.Windows.Forms.Label
        Me.timm = New System.Windows.Forms.Label
        Me.TextBox_sv = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox_sw = New System.Windows.Forms.TextBox
        Me.timn = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = False
        Me.Timer1.Interval = 1000
        '
        'Command1
        '
        Me.Command1.BackColor = System.Drawing.SystemColors.Control
        Me.Command1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Command1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.Location = New System.Drawing.Point(16, 16)
        Me.Command1.Name = "Command1"
        Me.Command1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command1.Size = New System.Drawing.Size(40, 38)
        Me.Command1.TabIndex = 0
        Me.Command1.Text = "稼動"
        Me.Command1.UseVisualStyleBackColor = False
        '
        'lblDevice
        '
        Me.lblDevice.BackColor = System.Drawing.SystemColors.Control
        Me.lblDevice.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDevice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDevice.Location = New System.Drawing.Point(77, 31)
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDevice.Size = New System.Drawing.Size(74, 23)
        Me.lblDevice.TabIndex = 3
        Me.lblDevice.Text = "動作停止中"
        Me.lblDevice.UseMnemonic = False
        '
        'lblHumid
        '
        Me.lblHumid.BackColor = System.Drawing.SystemColors.Control
        Me.lblHumid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHumid.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHumid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHumid.Location = New System.Drawing.Point(157, 54)
        Me.lblHumid.Name = "lblHumid"
        Me.lblHumid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHumid.Size = New System.Drawing.Size(201, 18)
        Me.lblHumid.TabIndex = 2
        Me.lblHumid.Text = "湿度"
        Me.lblHumid.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblTemp
        '
        Me.lblTemp.BackColor = System.Drawing.SystemColors.Control
        Me.lblTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTemp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTemp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTemp.Location = New System.Drawing.Point(157, 34)
        Me.lblTemp.Name = "lblTemp"
        Me.lblTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTemp.Size = New System.Drawing.Size(201, 20)
        Me.lblTemp.TabIndex = 1
        Me.lblTemp.Text = "温度"
        Me.lblTemp.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'time
        '
        Me.time.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.time.AutoSize = True
        Me.time.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.time.Location = New System.Drawing.Point(84, -52)
        Me.time.Name = "time"
        Me.time.Size = New System.Drawing.Size(35, 13)
        Me.time.TabIndex = 4
        Me.time.Text = "時間"
        Me.time.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'timm
        '
        Me.timm.AutoSize = True
        Me.timm.BackColor = System.Drawing.SystemColors.Control
        Me.timm.Location = New System.Drawing.Point(221, 9)
        Me.timm.Name = "timm"
        Me.timm.Size = New System.Drawing.Size(0, 12)
        Me.timm.TabIndex = 5
        '
        'TextBox_sv
        '
        Me.TextBox_sv.Location = New System.Drawing.Point(18, 132)
        Me.TextBox_sv.Name = "TextBox_sv"
        Me.TextBox_sv.Size = New System.Drawing.Size(280, 19)
        Me.TextBox_sv.TabIndex = 7
        Me.TextBox_sv.Text = "C:\kion_now.txt"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 117)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(269, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "温湿度データの保存ファイル名（リアルタイム）"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "温湿度データの保存フォルダ（１０分毎）"
        '
        'TextBox_sw
        '
        Me.TextBox_sw.Location = New System.Drawing.Point(18, 184)
        Me.TextBox_sw.Name = "TextBox_sw"
        Me.TextBox_sw.Size = New System.Drawing.Size(280, 19)
        Me.TextBox_sw.TabIndex = 10
        Me.TextBox_sw.Text = "C:\kion_log.txt"
        '
        'timn
        '
        Me.timn.AutoSize = True
        Me.timn.Location = New System.Drawing.Point(79, 9)
        Me.timn.Name = "timn"
        Me.timn.Size = New System.Drawing.Size(0, 12)
        Me.timn.TabIndex = 11
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(420, 232)
        Me.Controls.Add(Me.timn)
        Me.Controls.Add(Me.TextBox_sw)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_sv)
        Me.Controls.Add(Me.timm)
        Me.Controls.Add(Me.time)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.lblDevice)
        Me.Controls.Add(Me.lblHumid)
        Me.Controls.Add(Me.lblTemp)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "USB温湿度計"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents time As System.Windows.Forms.Label
    Friend WithEvents timm As System.Windows.Forms.Label
    Friend WithEvents TextBox_sv As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_sw As System.Windows.Forms.TextBox
    Friend WithEvents timn As System.Windows.Forms.Label
#End Region
End Class
