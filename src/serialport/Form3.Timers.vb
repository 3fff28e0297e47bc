' Drives a delayed run of a serial device from this form. Button7 opens the port if needed, writes
' one three-byte frame and starts Timer2. Timer2 then counts the delay held in TextBox4 down and,
' at the end, writes a second frame. TextBox4 is the shared state: Button31 and Button32 raise and
' lower it, and both are locked while the countdown runs. Button25 cancels the countdown, restores
' the idle display and writes that second frame. Button1 returns to Form1 and is hidden from the
' start of a countdown until it ends.
Namespace SerialPort
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.Show()
        Me.Hide()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Timer1 disables itself first, so it acts once per enable, and it can't tick again while
        ' the message box below is open.
        Timer1.Enabled = False
        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
            MsgBox("当前设备已连接", vbOKOnly, "提示")
        Else
            Try
                SerialPort1.Open()
            Catch ex As Exception
                ' An absent or busy port stays closed, and the check below reports it.
            End Try
            If SerialPort1.IsOpen Then
                StatusBar1.Text = "当前设备连接成功!"
            Else
                StatusBar1.Text = "当前设备连接失败!"
            End If
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Each tick lowers the delay by one while it is at least 1, and CDbl needs TextBox4 to
        ' hold a number. Starting from 3, the ticks show 2, 1 and 0, and the fourth tick takes the
        ' Else branch.
        If CDbl(TextBox4.Text) >= 1 Then
            TextBox4.Text = CDbl(TextBox4.Text) - 1
            TextBox4.ForeColor = System.Drawing.Color.Red
            ' The plus and minus buttons stay disabled while the countdown runs, so the value
            ' being counted can't be changed mid-run.
            Button31.Enabled = False
            Button32.Enabled = False
            Button7.ForeColor = System.Drawing.Color.Red
            Button7.Text = "延时运行"
        Else
            ' At the end, the delay resets to 8, Timer2 turns itself off and the controls return
            ' to their idle look, and only then is the frame written.
            TextBox4.Text = 8
            TextBox4.ForeColor = System.Drawing.Color.Black
            Button7.ForeColor = System.Drawing.Color.Black
            Timer2.Enabled = False
            Button31.Enabled = True
            Button32.Enabled = True
            Button7.ForeColor = System.Drawing.Color.Black
            Button7.Text = "延时开始"

            Dim bytesToSend As Byte()
            Dim sTemp As String
            sTemp = "FB0DFC"
            ReDim bytesToSend(Len(sTemp) \ 2 - 1)
            Dim I As Integer
            For I = 1 To Len(sTemp) Step 2
                bytesToSend((I - 1) / 2) = Val("&H" & Mid$(sTemp, I, 2))
            Next I
            SerialPort1.Write(bytesToSend, 0, bytesToSend.Length)
            SerialPort1.Write(bytesToSend, 0, bytesToSend.Length)

            ' Button1 reappears only here, after being hidden when the countdown started.
            Button1.Visible = True
        End If
    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
        Else
            Try
                SerialPort1.Open()
            Catch ex As Exception
                ' If the port can't be opened, the handler exits before Timer2 is enabled, so no
                ' countdown starts and nothing is written.
                StatusBar1.Text = "当前设备连接失败!"
                Exit Sub
            End Try
        End If

        Timer2.Enabled = True

        ' Stays hidden until Timer2 reaches its final tick or Button25 cancels.
        Button1.Visible = False
        Dim bytesToSend As Byte()
        Dim sTemp As String
        sTemp = "FBFDFC"
        ReDim bytesToSend(Len(sTemp) \ 2 - 1)
        Dim I As Integer
        For I = 1 To Len(sTemp) Step 2
            bytesToSend((I - 1) / 2) = Val("&H" & Mid$(sTemp, I, 2))
        Next I
        SerialPort1.Write(bytesToSend, 0, bytesToSend.Length)
        SerialPort1.Write(bytesToSend, 0, bytesToSend.Length)
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
        Else
            Try
                SerialPort1.Open()
            Catch ex As Exception
                StatusBar1.Text = "当前设备连接失败!"
                Exit Sub
            End Try
        End If

        ' Cancelling repeats the reset from Timer2's final tick and writes the same three bytes,
        ' so an early stop leaves the form in the same state as a finished delay.
        Button31.Enabled = True
        Button32.Enabled = True
        Timer2.Enabled = False
        TextBox4.Text = 8
        TextBox4.ForeColor = System.Drawing.Color.Black
        Button7.ForeColor = System.Drawing.Color.Black
        Button7.Text = "延时开始"
        Dim bytesToSend As Byte()
        Dim sTemp As String
        sTemp = "FB0DFC"
        ReDim bytesToSend(Len(sTemp) \ 2 - 1)
        Dim I As Integer
        For I = 1 To Len(sTemp) Step 2
            bytesToSend((I - 1) / 2) = Val("&H" & Mid$(sTemp, I, 2))
        Next I
        SerialPort1.Write(bytesToSend, 0, bytesToSend.Length)
        SerialPort1.Write(bytesToSend, 0, bytesToSend.Length)
        Button1.Visible = True
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        ' No upper limit is applied here, unlike the floor in Button32.
        TextBox4.Text = CDbl(TextBox4.Text) + 1
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        TextBox4.Text = CDbl(TextBox4.Text) - 1
        ' Clamps the delay at zero: from 0 the box drops to -1 and is then set back to 0.
        If CDbl(TextBox4.Text) <= 0 Then
            TextBox4.Text = 0
        End If

    End Sub

    Private Sub Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer3.Tick
        ' Shows the current date and time on each tick, and the value from the second assignment
        ' is the one that stays.
        Label5.Text = Format(Now(), "")
        Label5.Text = Now()
    End Sub
End Class
End Namespace
