Namespace SerialPort
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SerialPortCom1 = New System.IO.Ports.SerialPort(Me.components)
        Me.LB_Led = New System.Windows.Forms.Label()
        Me.BT_Led0 = New System.Windows.Forms.Button()
        Me.BT_Led1 = New System.Windows.Forms.Button()
        Me.BT_Led2 = New System.Windows.Forms.Button()
        Me.BT_Led3 = New System.Windows.Forms.Button()
        Me.BT_Led4 = New System.Windows.Forms.Button()
        Me.BT_Led5 = New System.Windows.Forms.Button()
        Me.BT_Led6 = New System.Windows.Forms.Button()
        Me.BT_Led7 = New System.Windows.Forms.Button()
        Me.LB_Motor = New System.Windows.Forms.Label()
        Me.BT_Motor_Z = New System.Windows.Forms.Button()
        Me.BT_Motor_F = New System.Windows.Forms.Button()
        Me.LB_Buzzer = New System.Windows.Forms.Label()
        Me.BT_Buzzer_CM = New System.Windows.Forms.Button()
        Me.BT_Buzzer_GB = New System.Windows.Forms.Button()
        Me.LB_Relay = New System.Windows.Forms.Label()
        Me.BT_Relay_XH = New System.Windows.Forms.Button()
        Me.BT_Relay_DK = New System.Windows.Forms.Button()
        Me.LB_WD = New System.Windows.Forms.Label()
        Me.BT_Motor_20r = New System.Windows.Forms.Button()
        Me.BT_Motor_5r = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.BT_Motor_Stop = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.LB_SSD = New System.Windows.Forms.Label()
        Me.LB_WDJC = New System.Windows.Forms.Label()
        Me.LB_DQSW = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.Timer2 = New System.Windows.Forms.Timer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LB_Led
        '
        Me.LB_Led.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_Led.ForeColor = System.Drawing.Color.Black
        Me.LB_Led.Location = New System.Drawing.Point(23, 386)
        Me.LB_Led.Name = "LB_Led"
        Me.LB_Led.Size = New System.Drawing.Size(111, 26)
        Me.LB_Led.Text = "灯光控制"
        Me.LB_Led.Visible = False
        '
        'BT_Led0
        '
        Me.BT_Led0.ForeColor = System.Drawing.Color.Black
        Me.BT_Led0.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led0.Name = "BT_Led0"
        Me.BT_Led0.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led0.TabIndex = 1
        Me.BT_Led0.Text = "LED0"
        Me.BT_Led0.Visible = False
        '
        'BT_Led1
        '
        Me.BT_Led1.ForeColor = System.Drawing.Color.Black
        Me.BT_Led1.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led1.Name = "BT_Led1"
        Me.BT_Led1.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led1.TabIndex = 2
        Me.BT_Led1.Text = "LED1"
        Me.BT_Led1.Visible = False
        '
        'BT_Led2
        '
        Me.BT_Led2.ForeColor = System.Drawing.Color.Black
        Me.BT_Led2.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led2.Name = "BT_Led2"
        Me.BT_Led2.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led2.TabIndex = 3
        Me.BT_Led2.Text = "LED2"
        Me.BT_Led2.Visible = False
        '
        'BT_Led3
        '
        Me.BT_Led3.ForeColor = System.Drawing.Color.Black
        Me.BT_Led3.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led3.Name = "BT_Led3"
        Me.BT_Led3.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led3.TabIndex = 4
        Me.BT_Led3.Text = "LED3"
        Me.BT_Led3.Visible = False
        '
        'BT_Led4
        '
        Me.BT_Led4.ForeColor = System.Drawing.Color.Black
        Me.BT_Led4.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led4.Name = "BT_Led4"
        Me.BT_Led4.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led4.TabIndex = 5
        Me.BT_Led4.Text = "LED4"
        Me.BT_Led4.Visible = False
        '
        'BT_Led5
        '
        Me.BT_Led5.ForeColor = System.Drawing.Color.Black
        Me.BT_Led5.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led5.Name = "BT_Led5"
        Me.BT_Led5.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led5.TabIndex = 6
        Me.BT_Led5.Text = "LED5"
        Me.BT_Led5.Visible = False
        '
        'BT_Led6
        '
        Me.BT_Led6.ForeColor = System.Drawing.Color.Black
        Me.BT_Led6.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led6.Name = "BT_Led6"
        Me.BT_Led6.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led6.TabIndex = 7
        Me.BT_Led6.Text = "LED6"
        Me.BT_Led6.Visible = False
        '
        'BT_Led7
        '
        Me.BT_Led7.ForeColor = System.Drawing.Color.Black
        Me.BT_Led7.Location = New System.Drawing.Point(40, 352)
        Me.BT_Led7.Name = "BT_Led7"
        Me.BT_Led7.Size = New System.Drawing.Size(58, 55)
        Me.BT_Led7.TabIndex = 8
        Me.BT_Led7.Text = "LED7"
        Me.BT_Led7.Visible = False
        '
        'LB_Motor
        '
        Me.LB_Motor.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_Motor.ForeColor = System.Drawing.Color.Black
        Me.LB_Motor.Location = New System.Drawing.Point(33, 387)
        Me.LB_Motor.Name = "LB_Motor"
        Me.LB_Motor.Size = New System.Drawing.Size(155, 31)
        Me.LB_Motor.Text = "电机控制"
        Me.LB_Motor.Visible = False
        '
        'BT_Motor_Z
        '
        Me.BT_Motor_Z.ForeColor = System.Drawing.Color.Black
        Me.BT_Motor_Z.Location = New System.Drawing.Point(40, 352)
        Me.BT_Motor_Z.Name = "BT_Motor_Z"
        Me.BT_Motor_Z.Size = New System.Drawing.Size(58, 55)
        Me.BT_Motor_Z.TabIndex = 10
        Me.BT_Motor_Z.Text = "正转"
        Me.BT_Motor_Z.Visible = False
        '
        'BT_Motor_F
        '
        Me.BT_Motor_F.ForeColor = System.Drawing.Color.Black
        Me.BT_Motor_F.Location = New System.Drawing.Point(40, 352)
        Me.BT_Motor_F.Name = "BT_Motor_F"
        Me.BT_Motor_F.Size = New System.Drawing.Size(58, 55)
        Me.BT_Motor_F.TabIndex = 11
        Me.BT_Motor_F.Text = "反转"
        Me.BT_Motor_F.Visible = False
        '
        'LB_Buzzer
        '
        Me.LB_Buzzer.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_Buzzer.ForeColor = System.Drawing.Color.Black
        Me.LB_Buzzer.Location = New System.Drawing.Point(23, 386)
        Me.LB_Buzzer.Name = "LB_Buzzer"
        Me.LB_Buzzer.Size = New System.Drawing.Size(117, 31)
        Me.LB_Buzzer.Text = "蜂鸣器控制"
        Me.LB_Buzzer.Visible = False
        '
        'BT_Buzzer_CM
        '
        Me.BT_Buzzer_CM.ForeColor = System.Drawing.Color.Black
        Me.BT_Buzzer_CM.Location = New System.Drawing.Point(40, 352)
        Me.BT_Buzzer_CM.Name = "BT_Buzzer_CM"
        Me.BT_Buzzer_CM.Size = New System.Drawing.Size(58, 55)
        Me.BT_Buzzer_CM.TabIndex = 17
        Me.BT_Buzzer_CM.Text = "长鸣"
        Me.BT_Buzzer_CM.Visible = False
        '
        'BT_Buzzer_GB
        '
        Me.BT_Buzzer_GB.ForeColor = System.Drawing.Color.Black
        Me.BT_Buzzer_GB.Location = New System.Drawing.Point(40, 352)
        Me.BT_Buzzer_GB.Name = "BT_Buzzer_GB"
        Me.BT_Buzzer_GB.Size = New System.Drawing.Size(58, 55)
        Me.BT_Buzzer_GB.TabIndex = 18
        Me.BT_Buzzer_GB.Text = "关闭"
        Me.BT_Buzzer_GB.Visible = False
        '
        'LB_Relay
        '
        Me.LB_Relay.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_Relay.ForeColor = System.Drawing.Color.Black
        Me.LB_Relay.Location = New System.Drawing.Point(33, 387)
        Me.LB_Relay.Name = "LB_Relay"
        Me.LB_Relay.Size = New System.Drawing.Size(155, 31)
        Me.LB_Relay.Text = "继电设备"
        Me.LB_Relay.Visible = False
        '
        'BT_Relay_XH
        '
        Me.BT_Relay_XH.ForeColor = System.Drawing.Color.Black
        Me.BT_Relay_XH.Location = New System.Drawing.Point(40, 352)
        Me.BT_Relay_XH.Name = "BT_Relay_XH"
        Me.BT_Relay_XH.Size = New System.Drawing.Size(58, 55)
        Me.BT_Relay_XH.TabIndex = 21
        Me.BT_Relay_XH.Text = "吸合"
        Me.BT_Relay_XH.Visible = False
        '
        'BT_Relay_DK
        '
        Me.BT_Relay_DK.ForeColor = System.Drawing.Color.Black
        Me.BT_Relay_DK.Location = New System.Drawing.Point(40, 352)
        Me.BT_Relay_DK.Name = "BT_Relay_DK"
        Me.BT_Relay_DK.Size = New System.Drawing.Size(58, 55)
        Me.BT_Relay_DK.TabIndex = 22
        Me.BT_Relay_DK.Text = "断开"
        Me.BT_Relay_DK.Visible = False
        '
        'LB_WD
        '
        Me.LB_WD.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_WD.ForeColor = System.Drawing.Color.Blue
        Me.LB_WD.Location = New System.Drawing.Point(678, 354)
        Me.LB_WD.Name = "LB_WD"
        Me.LB_WD.Size = New System.Drawing.Size(50, 31)
        '
        'BT_Motor_20r
        '
        Me.BT_Motor_20r.ForeColor = System.Drawing.Color.Black
        Me.BT_Motor_20r.Location = New System.Drawing.Point(40, 352)
        Me.BT_Motor_20r.Name = "BT_Motor_20r"
        Me.BT_Motor_20r.Size = New System.Drawing.Size(58, 55)
        Me.BT_Motor_20r.TabIndex = 12
        Me.BT_Motor_20r.Text = "20r/s"
        Me.BT_Motor_20r.Visible = False
        '
        'BT_Motor_5r
        '
        Me.BT_Motor_5r.ForeColor = System.Drawing.Color.Black
        Me.BT_Motor_5r.Location = New System.Drawing.Point(40, 352)
        Me.BT_Motor_5r.Name = "BT_Motor_5r"
        Me.BT_Motor_5r.Size = New System.Drawing.Size(58, 55)
        Me.BT_Motor_5r.TabIndex = 13
        Me.BT_Motor_5r.Text = "5r/s"
        Me.BT_Motor_5r.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 431)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(844, 24)
        Me.StatusBar1.Text = "软件已经启动，请链接设备!"
        '
        'BT_Motor_Stop
        '
        Me.BT_Motor_Stop.ForeColor = System.Drawing.Color.Black
        Me.BT_Motor_Stop.Location = New System.Drawing.Point(40, 291)
        Me.BT_Motor_Stop.Name = "BT_Motor_Stop"
        Me.BT_Motor_Stop.Size = New System.Drawing.Size(58, 55)
        Me.BT_Motor_Stop.TabIndex = 27
        Me.BT_Motor_Stop.Text = "停止"
        Me.BT_Motor_Stop.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(0, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 20)
        Me.Button1.TabIndex = 37
        Me.Button1.Text = "Button1"
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "连接设备"
        '
        'MenuItem2
        '
        Me.MenuItem2.Text = "主控菜单"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "系统登录"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "使用需知"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "关于软件"
        '
        'MenuItem4
        '
        Me.MenuItem4.MenuItems.Add(Me.MenuItem14)
        Me.MenuItem4.MenuItems.Add(Me.MenuItem15)
        Me.MenuItem4.Text = "软件帮助"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "关于软件"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem3)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem4)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem16)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem5)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem7)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem8)
        '
        'MenuItem16
        '
        Me.MenuItem16.Text = ""
        '
        'MenuItem7
        '
        Me.MenuItem7.Text = "　　　　"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "　　　　"
        '
        'LB_SSD
        '
        Me.LB_SSD.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_SSD.ForeColor = System.Drawing.Color.Black
        Me.LB_SSD.Location = New System.Drawing.Point(65, 386)
        Me.LB_SSD.Name = "LB_SSD"
        Me.LB_SSD.Size = New System.Drawing.Size(33, 31)
        Me.LB_SSD.Text = "℃"
        Me.LB_SSD.Visible = False
        '
        'LB_WDJC
        '
        Me.LB_WDJC.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_WDJC.ForeColor = System.Drawing.Color.Black
        Me.LB_WDJC.Location = New System.Drawing.Point(33, 387)
        Me.LB_WDJC.Name = "LB_WDJC"
        Me.LB_WDJC.Size = New System.Drawing.Size(155, 31)
        Me.LB_WDJC.Text = "温度监测"
        Me.LB_WDJC.Visible = False
        '
        'LB_DQSW
        '
        Me.LB_DQSW.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LB_DQSW.ForeColor = System.Drawing.Color.Black
        Me.LB_DQSW.Location = New System.Drawing.Point(26, 386)
        Me.LB_DQSW.Name = "LB_DQSW"
        Me.LB_DQSW.Size = New System.Drawing.Size(114, 21)
        Me.LB_DQSW.Text = "当前室温："
        Me.LB_DQSW.Visible = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.Teal
        Me.Button9.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button9.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button9.Location = New System.Drawing.Point(480, 249)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(100, 70)
        Me.Button9.TabIndex = 69
        Me.Button9.Text = "时间显示"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.Teal
        Me.Button8.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button8.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button8.Location = New System.Drawing.Point(343, 249)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(100, 70)
        Me.Button8.TabIndex = 68
        Me.Button8.Text = "操作说明"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Teal
        Me.Button7.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button7.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button7.Location = New System.Drawing.Point(205, 249)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(100, 70)
        Me.Button7.TabIndex = 67
        Me.Button7.Text = "媒体控制"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Teal
        Me.Button6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button6.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button6.Location = New System.Drawing.Point(480, 137)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(100, 70)
        Me.Button6.TabIndex = 66
        Me.Button6.Text = "风机控制"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Teal
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button5.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button5.Location = New System.Drawing.Point(343, 137)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(100, 70)
        Me.Button5.TabIndex = 65
        Me.Button5.Text = "学生电源"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Teal
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Button4.ForeColor = System.Drawing.Color.DarkBlue
        Me.Button4.Location = New System.Drawing.Point(205, 137)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 70)
        Me.Button4.TabIndex = 64
        Me.Button4.Text = "教师电源"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = """hh:mm:ss"""
        Me.DateTimePicker1.Location = New System.Drawing.Point(23, 67)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(125, 24)
        Me.DateTimePicker1.TabIndex = 79
        Me.DateTimePicker1.Value = New Date(2012, 1, 7, 20, 28, 0, 0)
        Me.DateTimePicker1.Visible = False
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.CornflowerBlue
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.ForeColor = System.Drawing.Color.Crimson
        Me.TextBox1.Location = New System.Drawing.Point(255, 368)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(250, 39)
        Me.TextBox1.TabIndex = 89
        Me.TextBox1.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 10
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(424, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 46)
        Me.Label1.Text = "Label1"
        Me.Label1.Visible = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(659, 137)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(94, 70)
        Me.Button2.TabIndex = 100
        Me.Button2.Text = "Button2"
        Me.Button2.Visible = False
        '
        'Form1
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(844, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.BT_Motor_Stop)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.LB_SSD)
        Me.Controls.Add(Me.LB_WD)
        Me.Controls.Add(Me.LB_DQSW)
        Me.Controls.Add(Me.LB_WDJC)
        Me.Controls.Add(Me.BT_Relay_DK)
        Me.Controls.Add(Me.BT_Relay_XH)
        Me.Controls.Add(Me.LB_Relay)
        Me.Controls.Add(Me.BT_Buzzer_GB)
        Me.Controls.Add(Me.BT_Buzzer_CM)
        Me.Controls.Add(Me.LB_Buzzer)
        Me.Controls.Add(Me.BT_Motor_5r)
        Me.Controls.Add(Me.BT_Motor_20r)
        Me.Controls.Add(Me.BT_Motor_F)
        Me.Controls.Add(Me.BT_Motor_Z)
        Me.Controls.Add(Me.LB_Motor)
        Me.Controls.Add(Me.BT_Led7)
        Me.Controls.Add(Me.BT_Led6)
        Me.Controls.Add(Me.BT_Led5)
        Me.Controls.Add(Me.BT_Led4)
        Me.Controls.Add(Me.BT_Led3)
        Me.Controls.Add(Me.BT_Led2)
        Me.Controls.Add(Me.BT_Led1)
        Me.Controls.Add(Me.BT_Led0)
        Me.Controls.Add(Me.LB_Led)
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "主控操作平台"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SerialPortCom1 As System.IO.Ports.SerialPort
    Friend WithEvents LB_Led As System.Windows.Forms.Label
    Friend WithEvents BT_Led0 As System.Windows.Forms.Button
    Friend WithEvents BT_Led1 As System.Windows.Forms.Button
    Friend WithEvents BT_Led2 As System.Windows.Forms.Button
    Friend WithEvents BT_Led3 As System.Windows.Forms.Button
    Friend WithEvents BT_Led4 As System.Windows.Forms.Button
    Friend WithEvents BT_Led5 As System.Windows.Forms.Button
    Friend WithEvents BT_Led6 As System.Windows.Forms.Button
    Friend WithEvents BT_Led7 As System.Windows.Forms.Button
    Friend WithEvents LB_Motor As System.Windows.Forms.Label
    Friend WithEvents BT_Motor_Z As System.Windows.Forms.Button
    Friend WithEvents BT_Motor_F As System.Windows.Forms.Button
    Friend WithEvents LB_Buzzer As System.Windows.Forms.Label
    Friend WithEvents BT_Buzzer_CM As System.Windows.Forms.Button
    Friend WithEvents BT_Buzzer_GB As System.Windows.Forms.Button
    Friend WithEvents LB_Relay As System.Windows.Forms.Label
    Friend WithEvents BT_Relay_XH As System.Windows.Forms.Button
    Friend WithEvents BT_Relay_DK As System.Windows.Forms.Button
    Friend WithEvents LB_WD As System.Windows.Forms.Label
    Friend WithEvents BT_Motor_20r As System.Windows.Forms.Button
    Friend WithEvents BT_Motor_5r As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents BT_Motor_Stop As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents LB_SSD As System.Windows.Forms.Label
    Friend WithEvents LB_WDJC As System.Windows.Forms.Label
    Friend WithEvents LB_DQSW As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button

End Class
End Namespace
