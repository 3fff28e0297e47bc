Namespace SerialPort
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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
        Me.mainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar()
        Me.StatusBar2 = New System.Windows.Forms.StatusBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.SuspendLayout()
        '
        'mainMenu1
        '
        Me.mainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem5)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem11)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem12)
        Me.mainMenu1.MenuItems.Add(Me.MenuItem15)
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "连接设备"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "主控菜单"
        '
        'MenuItem11
        '
        Me.MenuItem11.Text = "系统登录"
        '
        'MenuItem12
        '
        Me.MenuItem12.MenuItems.Add(Me.MenuItem13)
        Me.MenuItem12.MenuItems.Add(Me.MenuItem14)
        Me.MenuItem12.Text = "软件帮助"
        '
        'MenuItem13
        '
        Me.MenuItem13.Text = "使用说明"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "关于软件"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "关于版权"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Green
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button1.Location = New System.Drawing.Point(338, 175)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 77)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "给水OFF"
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.Button4.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button4.Location = New System.Drawing.Point(523, 175)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 77)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "返回"
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.Green
        Me.Button5.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Button5.Location = New System.Drawing.Point(150, 175)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(136, 77)
        Me.Button5.TabIndex = 14
        Me.Button5.Text = "风机OFF"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 0)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Text = "StatusBar1"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(0, 0)
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(100, 13)
        Me.HScrollBar1.TabIndex = 0
        '
        'StatusBar2
        '
        Me.StatusBar2.Location = New System.Drawing.Point(0, 435)
        Me.StatusBar2.Name = "StatusBar2"
        Me.StatusBar2.Size = New System.Drawing.Size(897, 24)
        Me.StatusBar2.Text = "已进入风机给水控制平台，系统正等待你的操作......"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(536, 377)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(273, 33)
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.ClientSize = New System.Drawing.Size(897, 459)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.StatusBar2)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Menu = Me.mainMenu1
        Me.Name = "Form5"
        Me.Text = "风机控制 "
        Me.ResumeLayout(False)

    End Sub
    Private mainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents StatusBar2 As System.Windows.Forms.StatusBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
End Class
End Namespace
