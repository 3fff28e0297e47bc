' Controls a serial-connected device from a form: buttons open the port, toggle two labelled
' outputs and close the port, while a timer shows the clock. Each toggle button keeps its on/off
' state only in its own Text. A click switches the text and colours, turns a fixed hex string into
' bytes and writes them to SerialPort1, opening the port first if it is closed. Closing through
' Button4 also hides this form and shows Form1.
Option Explicit On


Namespace SerialPort
Public Class Form5

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Hides this form and shows Form1 without touching the port, so an open connection stays open.
    ''' </summary>
    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Form1.Show()
        Me.Hide()
    End Sub

    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Attaches mainMenu1 as this form's menu when the form loads.
        Menu = mainMenu1
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Closes the port only when it is open; otherwise it reports the device as already
        ' disconnected, and in both cases returns to Form1.
        If (SerialPort1.IsOpen = True) Then

            SerialPort1.Close()
            StatusBar2.Text = "当前设备已断开!"
        ElseIf (SerialPort1.IsOpen = True) Then
            StatusBar2.Text = "当前设备断开失败!"
        Else
            StatusBar2.Text = "当前设备已经断开!"
        End If
        Form1.Show()
        Me.Hide()

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button3_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the port only when it is closed, then reads IsOpen again to choose the success or
        ' failure message.
        If (SerialPort1.IsOpen = True) Then
            StatusBar2.Text = "当前设备连接成功!系统处于正常状态！"
        Else
            SerialPort1.Open()
            If (SerialPort1.IsOpen = True) Then
                StatusBar2.Text = "当前设备连接成功!"
            Else
                StatusBar2.Text = "当前设备连接失败!"
            End If
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Uses the same close logic as Button4 but stays on this form instead of switching to
        ' Form1.
        If (SerialPort1.IsOpen = True) Then

            SerialPort1.Close()
            StatusBar2.Text = "当前设备已断开!"
        ElseIf (SerialPort1.IsOpen = True) Then
            StatusBar2.Text = "当前设备断开失败!"
        Else
            StatusBar2.Text = "当前设备已经断开!"
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Makes sure the port is open before any Write below; if it was already open, the status
        ' bar shows the normal-state message instead.
        If (SerialPort1.IsOpen = True) Then
            StatusBar2.Text = "当前设备连接成功!系统处于正常状态！"
        Else
            SerialPort1.Open()
        End If

        ' The button's current text is its state: the OFF label means this click switches it on
        ' and sends the first command.
        If (Button5.Text = "风机OFF") Then
            Button5.ForeColor = Color.Red
            Button5.BackColor = Color.WhiteSmoke
            Button5.Text = "风机ON"
            Dim SendStr As String = "FBFEFC"
            Dim Command() As Byte
            ' Each byte takes two hex digits, so a 6-character string gives a 3-element array with
            ' upper bound 2.
            ReDim Command((Len(SendStr) \ 2) - 1)
            Dim index As Integer
            For index = 1 To Len(SendStr) Step 2
                ' Index values 1, 3 and 5 map to slots 0, 1 and 2; Val parses each two-character
                ' slice as a hex literal.
                Command((index - 1) \ 2) = Val("&H" & Mid$(SendStr, index, 2))
            Next
            ' The same command bytes are written twice in a row.
            SerialPort1.Write(Command, 0, Command.Length)
            SerialPort1.Write(Command, 0, Command.Length)
        Else
            Button5.Text = "风机OFF"
            Button5.ForeColor = Color.Black
            Button5.BackColor = Color.Green
            Dim SendStr As String = "FB0BFC"
            Dim Command() As Byte
            ReDim Command((Len(SendStr) \ 2) - 1)
            Dim index As Integer
            For index = 1 To Len(SendStr) Step 2
                Command((index - 1) \ 2) = Val("&H" & Mid$(SendStr, index, 2))
            Next

            SerialPort1.Write(Command, 0, Command.Length)
            SerialPort1.Write(Command, 0, Command.Length)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Uses the same open-if-closed step as Button5, so the writes below have an open port.
        If (SerialPort1.IsOpen = True) Then
            StatusBar2.Text = "当前设备连接成功!系统处于正常状态！"
        Else
            SerialPort1.Open()
        End If

        ' Uses the same text-as-state toggle as Button5, with its own pair of command strings.
        If (Button1.Text = "给水OFF") Then
            Button1.ForeColor = Color.Red
            Button1.Text = "给水ON"
            Button1.BackColor = Color.WhiteSmoke
            Dim SendStr As String = "FBF7FC"
            Dim Command() As Byte
            ReDim Command((Len(SendStr) \ 2) - 1)
            Dim index As Integer
            For index = 1 To Len(SendStr) Step 2
                Command((index - 1) \ 2) = Val("&H" & Mid$(SendStr, index, 2))
            Next
            SerialPort1.Write(Command, 0, Command.Length)
            SerialPort1.Write(Command, 0, Command.Length)

        Else
            Button1.Text = "给水OFF"
            Button1.ForeColor = Color.Black
            Button1.BackColor = Color.Green
            Dim SendStr As String = "FB0CFC"
            Dim Command() As Byte
            ReDim Command((Len(SendStr) \ 2) - 1)
            Dim index As Integer
            For index = 1 To Len(SendStr) Step 2
                Command((index - 1) \ 2) = Val("&H" & Mid$(SendStr, index, 2))
            Next
            SerialPort1.Write(Command, 0, Command.Length)


            SerialPort1.Write(Command, 0, Command.Length)
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Label1.Text = Format(Now, "")
        ' Overwrites the value set on the previous line with the current date and time on each
        ' tick.
        Label1.Text = Now() ' 获取系统完整时间
    End Sub
End Class
End Namespace
