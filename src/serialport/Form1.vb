Namespace SerialPort
    Public Class Form1


        Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
         
        End Sub

        ''' <summary>
        ''' Hides every LED, motor, relay and buzzer button and the related labels at startup, so
        ''' none of these commands can be clicked until other code makes the controls visible again;
        ''' it also attaches MainMenu1 as the form's menu bar.
        ''' </summary>
        Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            BT_Led0.Hide()
            BT_Led1.Hide()
            BT_Led2.Hide()
            BT_Led3.Hide()
            BT_Led4.Hide()
            BT_Led5.Hide()
            BT_Led6.Hide()
            BT_Led7.Hide()
            LB_Led.Hide()
            LB_Relay.Hide()
            LB_Motor.Hide()
            LB_Buzzer.Hide()
            BT_Motor_Z.Hide()
            BT_Motor_F.Hide()
            BT_Motor_5r.Hide()
            BT_Motor_20r.Hide()
            BT_Relay_XH.Hide()
            BT_Relay_DK.Hide()
            BT_Buzzer_CM.Hide()
            BT_Buzzer_GB.Hide()
            LB_WDJC.Hide()
            LB_DQSW.Hide()
            LB_WD.Hide()
            LB_SSD.Hide()
            BT_Motor_Stop.Hide()
            ' The menu is assigned here at load time rather than left to the form's defaults, so
            ' the menu bar shows as soon as the form opens.
            Me.Menu = Me.MainMenu1

           
        End Sub

        Private Sub BT_Led5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led5.Click
            ' Unlike the other LED buttons, this one writes a multi-character string rather than a
            ' single character made by Chr.
            Me.SerialPortCom1.Write("FA 0b FD")
        End Sub


        Private Sub BT_Led0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led0.Click
            ' Each LED button writes one control character whose code is fixed per button: LED0
            ' through LED4 send codes 1 to 5, and LED6 and LED7 send 7 and 8. Chr(1) is the
            ' character with code 1, not the digit "1".
            Me.SerialPortCom1.Write(Chr(1))
        End Sub

        Private Sub BT_Led1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led1.Click
            Me.SerialPortCom1.Write(Chr(2))


        End Sub
        Private Sub BT_Led2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led2.Click
            Me.SerialPortCom1.Write(Chr(3))

        End Sub
        Private Sub BT_Led3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led3.Click
            Me.SerialPortCom1.Write(Chr(4))


        End Sub

        Private Sub BT_Led4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led4.Click
            Me.SerialPortCom1.Write(Chr(5))

        End Sub

        Private Sub BT_Led6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led6.Click
            Me.SerialPortCom1.Write(Chr(7))

        End Sub


        Private Sub BT_Led7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Led7.Click
            Me.SerialPortCom1.Write(Chr(8))

        End Sub

        '第一排继电控制


        Private Sub BT_Relay_DK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Relay_DK.Click
            ' Relay commands use codes 13 (BT_Relay_XH) and 14 (this button).
            Me.SerialPortCom1.Write(Chr(14))
        End Sub


        '第二排电机控制
        Private Sub BT_Motor_Z_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Motor_Z.Click
            ' Motor commands use codes 9 (this button), 10 (BT_Motor_F), 11 (BT_Motor_5r), 12
            ' (BT_Motor_20r) and 17 (BT_Motor_Stop).
            Me.SerialPortCom1.Write(Chr(9))
        End Sub


        Private Sub BT_Motor_F_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Motor_F.Click
            Me.SerialPortCom1.Write(Chr(10))
        End Sub


        Private Sub BT_Motor_20r_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Motor_20r.Click
            ' Code 12 belongs to the 20r button and 11 to the 5r button, so the code order does
            ' not follow the order of the handlers in this file.
            Me.SerialPortCom1.Write(Chr(12))
        End Sub
        Private Sub BT_Motor_5r_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Motor_5r.Click
            Me.SerialPortCom1.Write(Chr(11))
        End Sub
        '第三排蜂鸣器控制


        Private Sub BT_Buzzer_CM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Buzzer_CM.Click
            ' Buzzer commands use codes 15 (this button) and 16 (BT_Buzzer_GB).
            Me.SerialPortCom1.Write(Chr(15))
        End Sub
        Private Sub BT_Buzzer_GB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Buzzer_GB.Click
            Me.SerialPortCom1.Write(Chr(16))
        End Sub
        Private Sub BT_Relay_XH_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Relay_XH.Click
            '第四排继电器

            Me.SerialPortCom1.Write(Chr(13))
        End Sub


    

        Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' This handler is subscribed to LB_WDJC.ParentChanged but has an empty body, so that event
        ''' has no effect.
        ''' </summary>
        Private Sub LB_WDJC_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_WDJC.ParentChanged

        End Sub

        Private Sub StatusBar1_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StatusBar1.ParentChanged

        End Sub

        Private Sub 连接设备_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub 系统控制_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub 室温监测_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub
        ''' <summary>
        ''' Connect logic: an already open port is only reported, through the status bar and a modal
        ''' box. A closed port gets one Open attempt, and any exception is swallowed. The status bar
        ''' is then set from IsOpen instead of from whether an exception occurred.
        ''' </summary>
        Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
          

            '当前窗口建立连接
            If SerialPortCom1.IsOpen Then

                '保持连接情况
                Me.StatusBar1.Text = "当前设备连接成功!系统处于复位状态！"
                ' MsgBox blocks until the user clicks OK, so the handler does not return until
                ' then.
                MsgBox("当前设备已连接", MsgBoxStyle.OkOnly, "提示")
            Else
                '当前窗口建立连接
                Try
                    SerialPortCom1.Open()
                Catch ex As Exception
                    ' An absent or busy port stays closed, and the check below reports it.
                End Try
                ' Testing IsOpen after the Try covers both outcomes: the port opened, or Open
                ' threw and left the port closed.
                If (SerialPortCom1.IsOpen) Then

                    '保持连接情况
                    Me.StatusBar1.Text = "当前设备连接成功!"

                    '连接失败
                Else
                    Me.StatusBar1.Text = "当前设备连接失败!"
                End If
            End If
        End Sub

        Private Sub BT_Conn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
         
        End Sub

     
        Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Form2 is shown before this form is hidden, so the application always keeps one
            ' visible form during the switch.
            Form2.Show()
            Me.Hide()

        End Sub

        Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        End Sub

        Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Application.Exit closes all open forms and ends the message loop, not just this
            ' form.
            System.Windows.Forms.Application.Exit()
        End Sub

        ''' <summary>
        ''' Disconnect logic: the port is closed only if it is open. A port that is already closed
        ''' only changes the status text to the "already disconnected" message.
        ''' </summary>
        Private Sub MenuItemDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

            '当前窗口断开连接
            If SerialPortCom1.IsOpen Then
                ' Close runs before the status text changes, so if Close throws, the
                ' "disconnected" text is never written.
                SerialPortCom1.Close()
                Me.StatusBar1.Text = "当前设备已断开!"

                '保持连接情况
            ElseIf SerialPortCom1.IsOpen Then
                Me.StatusBar1.Text = "当前设备断开失败!"

                '连接失败
            Else
                Me.StatusBar1.Text = "当前设备已经断开!"
            End If
        End Sub


        Private Sub LB_Relay_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles LB_Relay.ParentChanged

        End Sub


        Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Form3.Show()
            Me.Hide()
        End Sub

        Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' This handler hides the current form before showing Form4, which is the reverse of
            ' the order used in MenuItem9_Click and MenuItem10_Click.
            Me.Hide()
            Form4.Show()

        End Sub

        Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub MenuItem6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        Private Sub BT_Motor_Stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Motor_Stop.Click
            ' Code 17 is the motor stop command.
            Me.SerialPortCom1.Write(Chr(17))

        End Sub

        ''' <summary>
        ''' This repeats the open-and-report steps of MenuItem6_Click. The only difference is the
        ''' status text when the port is already open, which has no reset-state wording here.
        ''' </summary>
        Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
            '当前窗口建立连接
            If SerialPortCom1.IsOpen Then
                '保持连接情况
                Me.StatusBar1.Text = "当前设备连接成功!"
                MsgBox("当前设备已连接", MsgBoxStyle.OkOnly, "提示")
            Else
                '当前窗口建立连接
                Try
                    SerialPortCom1.Open()
                Catch ex As Exception
                    ' An absent or busy port stays closed, and the check below reports it.
                End Try
                If (SerialPortCom1.IsOpen) Then
                    '保持连接情况
                    Me.StatusBar1.Text = "当前设备连接成功!"

                    '连接失败
                Else
                    Me.StatusBar1.Text = "当前设备连接失败!"
                End If
            End If

        End Sub

        Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Passes its own sender and arguments to MenuItemDisc_Click. That handler does not
            ' read either one, so the disconnect behaves the same whichever control raised it.
            MenuItemDisc_Click(sender, e)
        End Sub

        Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Disables and hides all six navigation and clock buttons, Button4 through Button9,
            ' together. Disabled and hidden, they can no longer be clicked.
            Button4.Enabled = False
            Button4.Visible = False
            Button5.Enabled = False
            Button5.Visible = False
            Button6.Enabled = False
            Button6.Visible = False
            Button7.Enabled = False
            Button7.Visible = False
            Button8.Enabled = False
            Button8.Visible = False
            Button9.Enabled = False
            Button9.Visible = False
        End Sub

        Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
            '当前窗口断开连接
            If SerialPortCom1.IsOpen Then
                ' Each navigation button, Button4 to Button7, first runs the same disconnect steps
                ' as MenuItemDisc_Click. The port is therefore closed before the target form is
                ' shown and this form is hidden.
                SerialPortCom1.Close()
                Me.StatusBar1.Text = "当前设备已断开!"

                '保持连接情况
            ElseIf SerialPortCom1.IsOpen Then
                Me.StatusBar1.Text = "当前设备断开失败!"

                '连接失败
            Else
                Me.StatusBar1.Text = "当前设备已经断开!"
            End If

            ' Form5 is shown only after the disconnect step. An exception from Close would skip
            ' the navigation.
            Form5.Show()
            Me.Hide()
        End Sub

        Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
            '当前窗口断开连接
            If SerialPortCom1.IsOpen Then
                SerialPortCom1.Close()
                Me.StatusBar1.Text = "当前设备已断开!"

                '保持连接情况
            ElseIf SerialPortCom1.IsOpen Then
                Me.StatusBar1.Text = "当前设备断开失败!"

                '连接失败
            Else
                Me.StatusBar1.Text = "当前设备已经断开!"
            End If
            ' Same pattern as Button6_Click, but the target is Form6.
            Form6.Show()
            Me.Hide()
        End Sub

        Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
            '当前窗口断开连接
            If SerialPortCom1.IsOpen Then
                SerialPortCom1.Close()
                Me.StatusBar1.Text = "当前设备已断开!"

                '保持连接情况
            ElseIf SerialPortCom1.IsOpen Then
                Me.StatusBar1.Text = "当前设备断开失败!"

                '连接失败
            Else
                Me.StatusBar1.Text = "当前设备已经断开!"
            End If

            ' Button4 leads to Form3, the same target as MenuItem10_Click, except that this path
            ' closes the port first.
            Form3.Show()
            Me.Hide()
        End Sub

        Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
            '当前窗口断开连接
            If SerialPortCom1.IsOpen Then
                SerialPortCom1.Close()
                Me.StatusBar1.Text = "当前设备已断开!"

                '保持连接情况
            ElseIf SerialPortCom1.IsOpen Then
                Me.StatusBar1.Text = "当前设备断开失败!"

                '连接失败
            Else
                Me.StatusBar1.Text = "当前设备已经断开!"
            End If

            ' Button5 leads to Form4, the same target as MenuItem11_Click, with the port closed
            ' first.
            Form4.Show()
            Me.Hide()
        End Sub

        Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
            ' Button8 switches to Form7 without touching the port, so a connection that is open
            ' stays open while this form is hidden.
            Form7.Show()
            Me.Hide()
        End Sub

        Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
            ' The second assignment overwrites the first, so the box shows Now converted to a
            ' string in the current culture's short date and long time format. The box refreshes
            ' on every Timer1 tick.
            TextBox1.Text = Format(Now, "")
            TextBox1.Text = Now
        End Sub

        Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
            ' Makes the clock text box visible and starts Timer1, whose Tick handler then
            ' refreshes the time on each interval.
            TextBox1.Visible = True
            Timer1.Enabled = True
        End Sub

        ''' <summary>
        ''' Runs the same open-and-report steps as Button2_Click_1. It then disables Timer2, so each
        ''' time the timer is enabled it makes one connection attempt.
        ''' </summary>
        Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
            '当前窗口建立连接
            If SerialPortCom1.IsOpen Then
                '保持连接情况
                Me.StatusBar1.Text = "当前设备连接成功!"
                MsgBox("当前设备已连接", MsgBoxStyle.OkOnly, "提示")
            Else
                '当前窗口建立连接
                Try
                    SerialPortCom1.Open()
                Catch ex As Exception
                    ' An absent or busy port stays closed, and the check below reports it.
                End Try
                If (SerialPortCom1.IsOpen) Then
                    '保持连接情况
                    Me.StatusBar1.Text = "当前设备连接成功!"

                    '连接失败
                Else
                    Me.StatusBar1.Text = "当前设备连接失败!"
                End If
            End If
            ' Disabling the timer at the end means a tick blocked in MsgBox still completes before
            ' the timer stops.
            Timer2.Enabled = False

        End Sub
        Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

            

            ' Shows a fixed product description in a message box. The four string pieces are
            ' joined with & across line continuations into one text.
            MsgBox("本产品采用世界先进的cirrus logic公司新技术芯片设计，硬件芯片采用全球领先的MMU和MaverickCrunch协处" & _
                   "理器以及其支持先进的工控级操作系统，触摸屏选用工业7寸32位真彩触摸屏。教师机与学生机通讯采用的高频总" & _
                   "线配以先进传输，为产品升级打下基础。升教师机可以对学生实验电压，电流监控，无需在外置电脑。为使用企" & _
                   "业节省大量成本。")


        End Sub

        Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            ' Sets the text box to the current date and time, the same result Timer1_Tick
            ' produces.
            TextBox1.Text = Now
           
        End Sub

        Private Sub Timer3_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        End Sub

        ''' <summary>
        ''' Builds a three-part report from a ClockTime instance: its initial time, the time after
        ''' SetTime(13, 56, 45), and the time after SetTime(99, 99, 99). What the last part shows
        ''' depends on how ClockTime handles the out-of-range values.
        ''' </summary>
        Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
            Dim time1 As String
            Dim hm As ClockTime
            hm = New ClockTime

            '调用类的实例化
            time1 = "初始时间： 24小时制  " + hm.To24String() + "12小时制  " + hm.To12String()
            'HOUR、MIN、SCEND只能同时被赋值   
            hm.SetTime(13, 56, 45)

            ' vbLf & vbCr & vbLf & vbCr puts two line-feed and carriage-return pairs between
            ' sections, which leaves a blank line before each new section in the label.
            time1 = time1 + vbLf & vbCr & vbLf & vbCr & "正确设置时间后： 24小时制  " + hm.To24String() + "12小时制  " + hm.To12String()

            ' Each field gets 99, which is above the 0–23 hour and 0–59 minute and second ranges.
            ' The text appended next shows ClockTime's stored time after the call.
            hm.SetTime(99, 99, 99)
            time1 = time1 + vbLf & vbCr & vbLf & vbCr & "正确设置时间后： 24小时制  " + hm.To24String() + "12小时制  " + hm.To12String()
            ' The label receives the whole report at once, after all three time snapshots have
            ' been added.
            Label1.Text = time1
        End Sub
    End Class
End Namespace
