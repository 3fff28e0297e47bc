' Drives a serial-connected device from a Windows Forms panel: each command handler turns a short
' hex string into bytes and writes them to SerialPort1, and the buttons themselves hold the switch
' state. The DC output buttons (Button4, Button5, gated by Button6) and the AC/DC entry buttons
' read a control's ForeColor, Black for off and Red for on, while the group buttons A to D compare
' their exact Text, and each handler flips that property after choosing the on or off code. Most
' command handlers open the port on demand and stop with a status message if it can't be opened,
' and Button3 closes it. Button21 and Button22 put the form into AC or DC entry mode, which the
' digit key Button19 checks before appending to TextBox2 or TextBox1.
Namespace SerialPort
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' TextBox2 collects the AC value typed on the keypad and TextBox1 the DC value; each is
    ''' cleared when its entry mode starts.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Button4, Button5 and Button6 keep their state in ForeColor, so changing their colors
    ''' anywhere else changes what the next click sends.
    ''' </summary>
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    ''' <summary>
    ''' Button27, Button28, Button29 and Button30 (groups D, C, B, A) keep their on/off state in
    ''' Text, compared as exact strings, so their labels must stay exactly as the handlers write
    ''' them.
    ''' </summary>
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' Shared by the command handlers below; most of them open it lazily on first use, and
    ''' Button3_Click_2 closes it.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    ''' <summary>
    ''' CheckBox1 switches TextBox1 to decimal entry and CheckBox2 does the same for TextBox2, as
    ''' the digit key handler shows.
    ''' </summary>
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Button23 is shown in DC entry mode and Button24 in AC entry mode; entering either mode hides
    ''' the other's button.
    ''' </summary>
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button

#End Region


    ''' <summary>
    ''' Toggles AC entry mode, with Button21's ForeColor as the flag: Black is idle, Red means
    ''' keypad input goes into TextBox2. Entering the mode clears TextBox2, cancels DC mode by
    ''' resetting Button22, disables Button10 and swaps Button24 in for Button23. No bytes are
    ''' written; the port is only opened to confirm the device is reachable.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click

        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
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
        ' When the port is open, this message replaces whichever one was set above, so only the
        ' failure text from the previous branch stays on screen.
        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接已经处于正常状态!"
            If Button21.ForeColor = Color.Black Then
                Button21.ForeColor = Color.Red
                TextBox2.Text = ""
                Button21.Text = "交流待设"
                Button10.Enabled = False

                Button22.ForeColor = Color.Black
                Button22.Text = "直流DC输入"
                Button24.Visible = True 'DC输入
                Button23.Visible = False
            Else
                Button21.ForeColor = Color.Black
                Button21.Text = "交流AC输入"
                Button24.Visible = False
            End If
        Else
            ' Reached only when opening failed; the entry mode is left as it was.
            MsgBox("请先正常控制按钮，连接控制")
        End If

    End Sub

    ''' <summary>
    ''' The DC twin of Button21_Click: Button22 turning Red with the label 直流待设 is what the
    ''' keypad checks before it types into TextBox1, and Button23 confirms.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click

        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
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
        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接已经处于正常状态!"
            ' Same toggle as Button21_Click, but for DC mode and TextBox1.
            If Button22.ForeColor = Color.Black Then
                Button22.ForeColor = Color.Red
                TextBox1.Text = ""
                Button22.Text = "直流待设"
                ' Entering DC mode enables Button10 and entering AC mode disables it; leaving
                ' either mode leaves Button10 as it is.
                Button10.Enabled = True

                Button21.ForeColor = Color.Black
                Button21.Text = "交流AC输入"
                Button23.Visible = True 'DC输入
                Button24.Visible = False
            Else
                Button22.ForeColor = Color.Black
                Button22.Text = "直流DC输入"
                Button23.Visible = False
            End If
        Else
            MsgBox("请先正常控制按钮，连接控制")
        End If

    End Sub

    ''' <summary>
    ''' Toggles the 240V DC output with Button4's ForeColor as the on flag. Switching on writes two
    ''' commands: first FB01FC, the same bytes Button5's off branch sends, then Button4's own on
    ''' code; switching off writes one.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String

        ' The port is opened on demand before any write. The status text is set only when it was
        ' already open, or when it can't be opened, which ends the handler.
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

        ' Interlock: 240V may change only while Button5 is Black, in either direction, so turning
        ' 240V off is refused too while 300V shows on.
        If Button5.ForeColor = Color.Black Then
            If (Button4.ForeColor = Color.Black) Then
                szCmd1 = "FB01FC"
                ' Two hex digits make one byte. "FB01FC" has length 6, so the array gets indices 0
                ' to 2, and a = 1, 3, 5 fills them with Val("&HFB") = 251, then 1, then 252; Val's
                ' Double is narrowed to Byte implicitly. The string must have an even length: with
                ' five characters, a = 5 would index 2 in a two-element array.
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
                Button4.ForeColor = Color.Red
                Button4.Text = "直流高压240V/ON"
                ' The second write of the on sequence; the button already shows on by this point.
                szCmd1 = "FB0EFC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)


            Else
                Button4.ForeColor = Color.Black
                Button4.Text = "直流高压240V/OFF"
                szCmd1 = "FB00FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        Else
            MsgBox("请关闭300V直流高压后再按240V直流按钮")
        End If


    End Sub

    ''' <summary>
    ''' Mirror of Button4_Click_1 for the 300V output. It acts only while Button4 is Black, and
    ''' switching on first writes FB00FC, Button4's off bytes, then its own FB0FFC; switching off
    ''' writes FB01FC.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String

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

        ' Same interlock as Button4_Click_1, the other way round.
        If Button4.ForeColor = Color.Black Then
            If (Button5.ForeColor = Color.Black) Then
                szCmd1 = "FB00FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

                Button5.ForeColor = Color.Red
                Button5.Text = "直流高压300V/ON"
                szCmd1 = "FB0FFC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

            Else
                Button5.ForeColor = Color.Black
                Button5.Text = "直流高压300V/OFF"
                szCmd1 = "FB01FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If


        Else
            MsgBox("请关闭240V直流高压后再按300V直流按钮")
        End If
    End Sub

    ''' <summary>
    ''' Arms or locks the two DC output buttons, with Red meaning armed. Locking disables Button4
    ''' and Button5, resets both to their off look and writes both off codes; arming only re-enables
    ''' them and sends nothing. It writes without opening the port first, so SerialPort1 must
    ''' already be open when locking.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String

        If Button6.ForeColor = Color.Red Then
            Button4.Enabled = False
            Button5.Enabled = False
            Button6.ForeColor = Color.Black
            Button6.Text = "直流高压锁定"

            Button4.ForeColor = Color.Black
            Button4.Text = "直流高压240V/OFF"
            szCmd1 = "FB00FC"
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            ' Both off codes are sent whatever state the two buttons were in.
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

            Button5.ForeColor = Color.Black
            Button5.Text = "直流高压300V/OFF"
            szCmd1 = "FB01FC"
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)



        Else
            Button6.ForeColor = Color.Red
            Button6.Text = "直流高压容许"
            Button4.Enabled = True
            Button5.Enabled = True

        End If

    End Sub
  
    ''' <summary>
    ''' Toggles group A, with Button30.Text as the state. The four If blocks cover each combination
    ''' of the B and C labels, and none of them edits Button29 or Button28, so exactly one block
    ''' runs when those labels hold one of their two values, and none otherwise. Switching A on
    ''' writes FB15FC, followed by FBF8FC when B is on and FBF9FC when C is on; switching off always
    ''' writes FB07FC alone.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String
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

        If (Button29.Text = "B组OFF") And (Button28.Text = "C组OFF") Then
            If Button30.Text = "A组OFF" Then
                Button30.Text = "A组ON"
                Button30.ForeColor = Color.Red
                szCmd1 = "FB15FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            Else
                Button30.Text = "A组OFF"
                Button30.ForeColor = Color.Black
                szCmd1 = "FB07FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        End If

        ' B on, C off: the on path adds FBF8FC after FB15FC.
        If (Button29.Text = "B组ON") And (Button28.Text = "C组OFF") Then
            If Button30.Text = "A组OFF" Then
                Button30.Text = "A组ON"
                Button30.ForeColor = Color.Red
                szCmd1 = "FB15FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

                szCmd1 = "FBF8FC" 'B AUTO关
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

            Else
                Button30.Text = "A组OFF"
                Button30.ForeColor = Color.Black
                szCmd1 = "FB07FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        End If

        ' B and C both on: the on path writes three commands in a row, A first, then B, then C.
        If (Button29.Text = "B组ON") And (Button28.Text = "C组ON") Then
            If Button30.Text = "A组OFF" Then
                Button30.Text = "A组ON"
                Button30.ForeColor = Color.Red
                szCmd1 = "FB15FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

                szCmd1 = "FBF8FC" 'B AUTO关
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
                szCmd1 = "FBF9FC" 'C AUTO关
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            Else
                Button30.Text = "A组OFF"
                Button30.ForeColor = Color.Black
                szCmd1 = "FB07FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        End If
        ' Example: B off, C on, A showing "A组OFF": the label turns to "A组ON" in Red, and FB15FC
        ' then FBF9FC are written.
        If (Button29.Text = "B组OFF") And (Button28.Text = "C组ON") Then
            If Button30.Text = "A组OFF" Then
                Button30.Text = "A组ON"
                Button30.ForeColor = Color.Red
                szCmd1 = "FB15FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
                szCmd1 = "FBF9FC" 'C AUTO关
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            Else
                Button30.Text = "A组OFF"
                Button30.ForeColor = Color.Black
                szCmd1 = "FB07FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles group B by its Text. The two blocks split on whether C is on; Button29's label
    ''' changes in the first block, but the second tests only Button28, which nothing here changes,
    ''' so at most one block runs. Switching B on writes FBF8FC, plus FBF9FC when C is on; switching
    ''' off writes FB08FC.
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String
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

        ' Example: C off and B off: B turns on in Red and only FBF8FC is written.
        If Button28.Text = "C组OFF" Then
            If Button29.Text = "B组OFF" Then
                Button29.Text = "B组ON"
                Button29.ForeColor = Color.Red
                szCmd1 = "FBF8FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            Else
                Button29.Text = "B组OFF"
                Button29.ForeColor = Color.Black
                szCmd1 = "FB08FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        End If

        If Button28.Text = "C组ON" Then
            If Button29.Text = "B组OFF" Then
                Button29.Text = "B组ON"
                Button29.ForeColor = Color.Red
                szCmd1 = "FBF8FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

                szCmd1 = "FBF9FC" 'C AUTO关
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            Else
                Button29.Text = "B组OFF"
                Button29.ForeColor = Color.Black
                szCmd1 = "FB08FC"
                ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
                For a = 1 To Len(szCmd1) Step 2
                    szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
                Next
                SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles group C by its Text with no dependency on the other groups: on writes FBF9FC, off
    ''' writes FB09FC. Any label other than "C组OFF" takes the off branch.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String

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

        If Button28.Text = "C组OFF" Then
            Button28.Text = "C组ON"
            Button28.ForeColor = Color.Red
            szCmd1 = "FBF9FC"
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
        Else
            Button28.Text = "C组OFF"
            Button28.ForeColor = Color.Black
            szCmd1 = "FB09FC"
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
        End If

    End Sub

    ''' <summary>
    ''' Toggles group D by its Text, independent of the other groups. Switching on writes FBFAFC;
    ''' switching off writes the FB0AFC bytes twice and then the bytes built from "6666".
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        Dim a As Integer
        Dim szDataToSend() As Byte
        Dim szCmd1 As String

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
        If Button27.Text = "D组OFF" Then
            Button27.Text = "D组ON"
            Button27.ForeColor = Color.Red
            szCmd1 = "FBFAFC" 'DON
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

        Else
            Button27.Text = "D组OFF"
            Button27.ForeColor = Color.Black
            szCmd1 = "FB0AFC" 'DOFF
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)

            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
            ' Four hex digits give a two-element array, &H66 and &H66, so this write sends two
            ' bytes rather than the three of the other commands.
            szCmd1 = "6666"
            ReDim szDataToSend((Len(szCmd1) \ 2) - 1)
            For a = 1 To Len(szCmd1) Step 2
                szDataToSend((a - 1) \ 2) = Val("&H" + Mid(szCmd1, a, 2))
            Next
            SerialPort1.Write(szDataToSend, 0, szDataToSend.Length)
        End If

    End Sub

    ''' <summary>
    ''' Only flips its own label and color between "锁定OFF" and "锁定ON"; nothing is written to the
    ''' port.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

        If Button26.Text = "锁定OFF" Then
            Button26.Text = "锁定ON"
            Button26.ForeColor = Color.Red
        Else
            Button26.Text = "锁定OFF"
            Button26.ForeColor = Color.Black
        End If


    End Sub

    ''' <summary>
    ''' Digit key for 1. The two blocks are tested separately, but entering AC or DC mode resets the
    ''' other mode's button to Black, so one click normally feeds just one text box; outside both
    ''' modes the click does nothing.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click  '1 
        If (Button22.ForeColor = Color.Red) And (Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                ' Str(1) gives " 1" with a leading sign space, hence the Trim. With the box
                ' checked, the first digit is divided by 10: "12" becomes "121", then 12.1. Once
                ' the text has a point, digits are only appended: 12.11. An empty box gives 0.1.
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(1))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(1))
            End If
        End If
        ' Same digit rule as the DC block, driven by CheckBox2 and applied to TextBox2.
        If (Button21.ForeColor = Color.Red) And (Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(1))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(1))
            End If
        End If

    End Sub
    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Disconnects by closing SerialPort1 if open; the command handlers that open on demand
    ''' reconnect on their next click, but Button6_Click_1 does not.
    ''' </summary>
    Private Sub Button3_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        If SerialPort1.IsOpen Then  '如果程序处于开启状态
            SerialPort1.Close()    '关闭串口，这里是关键
            StatusBar1.Text = "当前设备连接已断开!"
        ElseIf SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备断开失败!"
        Else
            ' Already closed, so there is nothing to release; only the status text changes.
            StatusBar1.Text = "当前设备连接已经断开!"
        End If

    End Sub
End Class
End Namespace
