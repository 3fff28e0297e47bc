Namespace SerialPort
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form3
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu2 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button30 = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.Button25 = New System.Windows.Forms.Button
        Me.Timer2 = New System.Windows.Forms.Timer
        Me.Button31 = New System.Windows.Forms.Button
        Me.Button32 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Timer3 = New System.Windows.Forms.Timer
        Me.SuspendLayout()
        '
        'MainMenu2
        '
        Me.MainMenu2.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu2.MenuItems.Add(Me.MenuItem7)
        Me.MainMenu2.MenuItems.Add(Me.MenuItem14)
        Me.MainMenu2.MenuItems.Add(Me.MenuItem15)
        Me.MainMenu2.MenuItems.Add(Me.MenuItem16)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "连接设置"
        '
        'MenuItem7
        '
        Me.MenuItem7.Text = "主控菜单"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "系统登录"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "软件帮助"
        '
        'MenuItem16
        '
        Me.MenuItem16.Text = "关于版权"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.Location = New System.Drawing.Point(430, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 25)
        Me.Label4.Text = "V"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(228, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 29)
        Me.Label3.Text = "V"
        '
        'TextBox2
        '
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox2.Location = New System.Drawing.Point(383, 42)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(46, 29)
        Me.TextBox2.TabIndex = 73
        Me.TextBox2.Text = "0"
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.Location = New System.Drawing.Point(173, 42)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(49, 29)
        Me.TextBox1.TabIndex = 72
        Me.TextBox1.Text = "15"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(271, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 29)
        Me.Label2.Text = "交流AC电压"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(62, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 25)
        Me.Label1.Text = "直流DC电压"
        '
        'TextBox4
        '
        Me.TextBox4.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox4.Location = New System.Drawing.Point(556, 42)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(46, 29)
        Me.TextBox4.TabIndex = 83
        Me.TextBox4.Text = "8"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.Location = New System.Drawing.Point(608, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 29)
        Me.Label8.Text = "S"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.Location = New System.Drawing.Point(471, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 28)
        Me.Label6.Text = "直流延时"
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.DarkCyan
        Me.Button3.Location = New System.Drawing.Point(64, 262)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(56, 38)
        Me.Button3.TabIndex = 93
        Me.Button3.Text = "控制关"
        Me.Button3.Visible = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.DarkCyan
        Me.Button2.Location = New System.Drawing.Point(64, 218)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 38)
        Me.Button2.TabIndex = 92
        Me.Button2.Text = "控制开"
        Me.Button2.Visible = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DarkCyan
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(486, 350)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(92, 60)
        Me.Button1.TabIndex = 102
        Me.Button1.Text = "返回"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.Cornsilk
        Me.Button4.Enabled = False
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(64, 82)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(130, 60)
        Me.Button4.TabIndex = 111
        Me.Button4.Text = "直流高压240V/OFF"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Cornsilk
        Me.Button5.Enabled = False
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(200, 82)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(130, 60)
        Me.Button5.TabIndex = 112
        Me.Button5.Text = "直流高压300V/OFF"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Cornsilk
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(336, 82)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(130, 60)
        Me.Button6.TabIndex = 113
        Me.Button6.Text = "直流高压锁定"
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.Cornsilk
        Me.Button7.ForeColor = System.Drawing.Color.Black
        Me.Button7.Location = New System.Drawing.Point(472, 82)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(130, 60)
        Me.Button7.TabIndex = 114
        Me.Button7.Text = "延时开始"
        '
        'Button12
        '
        Me.Button12.BackColor = System.Drawing.Color.DarkCyan
        Me.Button12.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button12.Location = New System.Drawing.Point(693, 218)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(91, 60)
        Me.Button12.TabIndex = 126
        Me.Button12.Text = "确定"
        Me.Button12.Visible = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.DarkCyan
        Me.Button11.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button11.Location = New System.Drawing.Point(421, 284)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(60, 60)
        Me.Button11.TabIndex = 125
        Me.Button11.Text = "0"
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.DarkCyan
        Me.Button10.Font = New System.Drawing.Font("Tahoma", 26.0!, System.Drawing.FontStyle.Bold)
        Me.Button10.Location = New System.Drawing.Point(421, 218)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(60, 60)
        Me.Button10.TabIndex = 124
        Me.Button10.Text = "."
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.DarkCyan
        Me.Button9.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button9.Location = New System.Drawing.Point(355, 350)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(60, 60)
        Me.Button9.TabIndex = 123
        Me.Button9.Text = "9"
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.DarkCyan
        Me.Button8.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button8.Location = New System.Drawing.Point(289, 350)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(60, 60)
        Me.Button8.TabIndex = 122
        Me.Button8.Text = "8"
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.DarkCyan
        Me.Button13.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button13.Location = New System.Drawing.Point(223, 350)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(60, 60)
        Me.Button13.TabIndex = 121
        Me.Button13.Text = "7"
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.DarkCyan
        Me.Button14.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button14.Location = New System.Drawing.Point(355, 284)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(60, 60)
        Me.Button14.TabIndex = 120
        Me.Button14.Text = "6"
        '
        'Button15
        '
        Me.Button15.BackColor = System.Drawing.Color.DarkCyan
        Me.Button15.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button15.Location = New System.Drawing.Point(289, 284)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(60, 60)
        Me.Button15.TabIndex = 119
        Me.Button15.Text = "5"
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.DarkCyan
        Me.Button16.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button16.Location = New System.Drawing.Point(223, 284)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(60, 60)
        Me.Button16.TabIndex = 118
        Me.Button16.Text = "4"
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.DarkCyan
        Me.Button17.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button17.Location = New System.Drawing.Point(355, 218)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(60, 60)
        Me.Button17.TabIndex = 117
        Me.Button17.Text = "3"
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.DarkCyan
        Me.Button18.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button18.Location = New System.Drawing.Point(289, 218)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(60, 60)
        Me.Button18.TabIndex = 116
        Me.Button18.Text = "2"
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.DarkCyan
        Me.Button19.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button19.Location = New System.Drawing.Point(223, 218)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(60, 60)
        Me.Button19.TabIndex = 115
        Me.Button19.Text = "1"
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.DarkCyan
        Me.Button20.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button20.Location = New System.Drawing.Point(421, 350)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(60, 60)
        Me.Button20.TabIndex = 129
        Me.Button20.Text = "<---"
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.Color.DarkCyan
        Me.Button21.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button21.ForeColor = System.Drawing.Color.Black
        Me.Button21.Location = New System.Drawing.Point(487, 284)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(91, 60)
        Me.Button21.TabIndex = 128
        Me.Button21.Text = "交流AC输入"
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.Color.DarkCyan
        Me.Button22.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button22.ForeColor = System.Drawing.Color.Black
        Me.Button22.Location = New System.Drawing.Point(487, 218)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(91, 60)
        Me.Button22.TabIndex = 127
        Me.Button22.Text = "直流DC输入"
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.Color.Cornsilk
        Me.Button26.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Button26.ForeColor = System.Drawing.Color.Black
        Me.Button26.Location = New System.Drawing.Point(608, 148)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(130, 60)
        Me.Button26.TabIndex = 148
        Me.Button26.Text = "锁定OFF"
        '
        'Button27
        '
        Me.Button27.BackColor = System.Drawing.Color.Cornsilk
        Me.Button27.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Button27.ForeColor = System.Drawing.Color.Black
        Me.Button27.Location = New System.Drawing.Point(472, 148)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(130, 60)
        Me.Button27.TabIndex = 147
        Me.Button27.Text = "D组OFF"
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.Color.Cornsilk
        Me.Button28.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Button28.ForeColor = System.Drawing.Color.Black
        Me.Button28.Location = New System.Drawing.Point(336, 148)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(130, 60)
        Me.Button28.TabIndex = 146
        Me.Button28.Text = "C组OFF"
        '
        'Button29
        '
        Me.Button29.BackColor = System.Drawing.Color.Cornsilk
        Me.Button29.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Button29.ForeColor = System.Drawing.Color.Black
        Me.Button29.Location = New System.Drawing.Point(200, 148)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(130, 60)
        Me.Button29.TabIndex = 145
        Me.Button29.Text = "B组OFF"
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.Color.Cornsilk
        Me.Button30.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Button30.ForeColor = System.Drawing.Color.Black
        Me.Button30.Location = New System.Drawing.Point(64, 148)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(130, 60)
        Me.Button30.TabIndex = 144
        Me.Button30.Text = "A组OFF"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 435)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(884, 24)
        Me.StatusBar1.Text = "已进入教师电源操作平台，系统正等待你的操作......"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(44, 331)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(123, 13)
        Me.CheckBox1.TabIndex = 155
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(44, 355)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(125, 26)
        Me.CheckBox2.TabIndex = 163
        Me.CheckBox2.Text = "CheckBox2"
        Me.CheckBox2.Visible = False
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.Color.DarkCyan
        Me.Button23.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button23.ForeColor = System.Drawing.Color.Red
        Me.Button23.Location = New System.Drawing.Point(584, 218)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(91, 60)
        Me.Button23.TabIndex = 164
        Me.Button23.Text = "DC确认"
        Me.Button23.Visible = False
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.Color.DarkCyan
        Me.Button24.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Button24.ForeColor = System.Drawing.Color.Red
        Me.Button24.Location = New System.Drawing.Point(584, 284)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(91, 60)
        Me.Button24.TabIndex = 165
        Me.Button24.Text = "AC确认"
        Me.Button24.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Button25
        '
        Me.Button25.BackColor = System.Drawing.Color.Cornsilk
        Me.Button25.ForeColor = System.Drawing.Color.Black
        Me.Button25.Location = New System.Drawing.Point(608, 82)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(130, 60)
        Me.Button25.TabIndex = 166
        Me.Button25.Text = "延时关闭"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'Button31
        '
        Me.Button31.BackColor = System.Drawing.Color.Cornsilk
        Me.Button31.Location = New System.Drawing.Point(628, 39)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(36, 32)
        Me.Button31.TabIndex = 174
        Me.Button31.Text = "+"
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.Color.Cornsilk
        Me.Button32.Location = New System.Drawing.Point(670, 39)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(35, 32)
        Me.Button32.TabIndex = 175
        Me.Button32.Text = "-"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 16.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(595, 412)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(251, 23)
        '
        'Timer3
        '
        Me.Timer3.Enabled = True
        Me.Timer3.Interval = 10
        '
        'Form3
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.CornflowerBlue
        Me.ClientSize = New System.Drawing.Size(884, 459)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button32)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button24)
        Me.Controls.Add(Me.Button23)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.Button20)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.Button22)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.Button10)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button13)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.Button15)
        Me.Controls.Add(Me.Button16)
        Me.Controls.Add(Me.Button17)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.Button19)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Form3"
        Me.Text = "教师电源"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainMenu2 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Private components As System.ComponentModel.IContainer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents Timer3 As System.Windows.Forms.Timer
End Class
End Namespace
