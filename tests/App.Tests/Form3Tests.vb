''' <summary>
''' Drives Form3 through Form1's Button4 and checks the byte frames each control writes, as read at
''' the device end of the serial line, along with the captions, colors and visibility the control
''' leaves. Every test starts with TeacherScreen, which waits for Form3's one-shot Timer1, makes
''' sure the port is open and empties the device's input, so AssertSent reads only later frames.
''' Click runs several clicks in one UI call, and Answer handles clicks that open a modal box. Form3
''' keeps its state between tests, so each test first sets the captions and colors it relies on.
''' </summary>
Public Class TeacherPowerTests
    ''' <summary>Shows Form3 through Form1's Button4, once its start-up Timer1 has opened the port.</summary>
    Private Shared Function TeacherScreen() As Form3
        Dim main = MainScreen()
        OnUi(Sub() main.Button4.PerformClick())
        Dim screen = Find(Of Form3)()
        ' Timer1_Tick disables Timer1 before it tries the port, so once Timer1 reads disabled, the
        ' start-up Open attempt is over and can't race the Open below.
        WaitFor(Function() OnUi(Function() Not screen.Timer1.Enabled))
        OnUi(Sub()
                 ' Open throws on a port that is already open, so it runs only when Timer1's
                 ' attempt failed or an earlier test left the port closed.
                 If Not screen.SerialPort1.IsOpen Then screen.SerialPort1.Open()
             End Sub)
        ' Bytes written while the screen came up, or by earlier tests, are thrown away here, so
        ' AssertSent reads only this test's frames.
        Device.Clear()
        Return screen
    End Function

    ''' <summary>
    ''' All clicks run in one UI call, so no timer tick can fall between them, as when Button31 and
    ''' Button7 must both act before Timer2 counts.
    ''' </summary>
    Private Shared Sub Click(ParamArray buttons As Button())
        OnUi(Sub()
                 For Each button In buttons
                     button.PerformClick()
                 Next
             End Sub)
    End Sub

    ''' <summary>Reads the frames FB code FC the program sent, one for each code, in order.</summary>
    Private Shared Sub AssertSent(ParamArray codes As String())
        ' Each frame is three bytes, FB, the code and FC, so two codes read six bytes; Receive
        ' throws if they don't arrive within the device's three-second read timeout.
        Assert.Equal(String.Join(" ", codes.Select(Function(code) "FB " & code & " FC")), Device.Receive(codes.Length * 3))
    End Sub

    <Fact>
    Public Sub AcEntryTypesIntoTextBox2AndAcConfirmSendsTheBitFramesOfTheVoltsThenTheGroupsOn()
        Dim screen = TeacherScreen()
        OnUi(Sub()
                 screen.Button21.ForeColor = Color.Black
                 screen.CheckBox2.Checked = False
                 screen.Button30.Text = "A组OFF" : screen.Button29.Text = "B组ON"
                 screen.Button28.Text = "C组OFF" : screen.Button27.Text = "D组OFF"
             End Sub)
        Click(screen.Button21)
        Assert.Equal("交流待设", OnUi(Function() screen.Button21.Text))
        ' AC entry shows only its confirm button Button24 and disables Button10, which types the
        ' decimal point in the DC test.
        Assert.True(OnUi(Function() screen.Button24.Visible And Not screen.Button23.Visible And Not screen.Button10.Enabled))
        Click(screen.Button18, screen.Button17)
        Assert.Equal("23", OnUi(Function() screen.TextBox2.Text))
        OnUi(Sub() screen.CheckBox2.Checked = True)
        Click(screen.Button15)
        Assert.Equal("23.5", OnUi(Function() screen.TextBox2.Text))
        OnUi(Sub() screen.CheckBox2.Checked = False)
        Click(screen.Button20, screen.Button20, screen.Button24)
        ' The volts go out as frames sent twice each, then one frame for each group captioned ON;
        ' only B is ON here, and F8 is what B's button sends when turned on.
        AssertSent("FF", "FF", "10", "10", "11", "11", "12", "12", "14", "14", "F8")
        Assert.Equal("交流AC输入", OnUi(Function() screen.Button21.Text))
        Assert.False(OnUi(Function() screen.Button24.Visible))
    End Sub

    <Fact>
    Public Sub DcEntryTypesTenthsIntoTextBox1AndDcConfirmSendsTheTableFrameTwice()
        Dim screen = TeacherScreen()
        OnUi(Sub()
                 screen.Button22.ForeColor = Color.Black
                 screen.CheckBox1.Checked = False
             End Sub)
        Click(screen.Button22)
        Assert.Equal("直流待设", OnUi(Function() screen.Button22.Text))
        Assert.True(OnUi(Function() screen.Button23.Visible And Not screen.Button24.Visible And screen.Button10.Enabled))
        Click(screen.Button19, screen.Button18, screen.Button10, screen.Button15, screen.Button17)
        Assert.Equal("12.53", OnUi(Function() screen.TextBox1.Text))
        Click(screen.Button23)
        AssertSent("9C", "9C")
        Assert.Equal("直流DC输入", OnUi(Function() screen.Button22.Text))
        Assert.False(OnUi(Function() screen.Button23.Visible Or screen.CheckBox1.Checked))

        ' Below 2.1 V and from 28 V up the table is not used.
        Click(screen.Button22, screen.Button19, screen.Button23)
        AssertSent("F6", "F6")
        Click(screen.Button22, screen.Button17, screen.Button11, screen.Button23)
        AssertSent("16", "16")

        ' Over 36 V is refused and sends nothing; a unit after the volts is read as Val reads it.
        OnUi(Sub()
                 screen.Button22.PerformClick()
                 screen.TextBox1.Text = "40"
             End Sub)
        ' The refusal is a modal box, so the click goes through Answer, which closes it.
        Answer(Sub() screen.Button23.PerformClick(), Sub(box) box.Close())
        OnUi(Sub()
                 screen.Button22.PerformClick()
                 ' Val reads 12.5V as 12.5, in the same table step as 12.53, so the same 9C frame
                 ' is expected.
                 screen.TextBox1.Text = "12.5V"
                 screen.Button23.PerformClick()
             End Sub)
        AssertSent("9C", "9C")
    End Sub

    <Fact>
    Public Sub EachEntryButtonCancelsItselfAndTheOther()
        Dim screen = TeacherScreen()
        OnUi(Sub()
                 screen.Button21.ForeColor = Color.Black
                 screen.Button22.ForeColor = Color.Black
             End Sub)
        ' Button22 during AC entry cancels it, restoring Button21's caption and black color, and
        ' starts DC entry, which the next Button22 click cancels.
        Click(screen.Button21, screen.Button22)
        Assert.Equal("交流AC输入", OnUi(Function() screen.Button21.Text))
        Assert.Equal(Color.Black, OnUi(Function() screen.Button21.ForeColor))
        Click(screen.Button22)
        Assert.Equal("直流DC输入", OnUi(Function() screen.Button22.Text))
        Assert.False(OnUi(Function() screen.Button23.Visible))
        Click(screen.Button21, screen.Button21)
        Assert.Equal("交流AC输入", OnUi(Function() screen.Button21.Text))
        Assert.Equal(Color.Black, OnUi(Function() screen.Button21.ForeColor))
        Assert.Equal("直流DC输入", OnUi(Function() screen.Button22.Text))
        Assert.False(OnUi(Function() screen.Button24.Visible))
    End Sub

    <Fact>
    Public Sub Timer1AndEachButtonThatOpensThePortSayWhenItCannot()
        Dim screen = TeacherScreen()
        Dim name = OnUi(Function() screen.SerialPort1.PortName)
        OnUi(Sub()
                 screen.SerialPort1.Close()
                 screen.SerialPort1.PortName = "/dev/absent"
                 screen.Button4.Enabled = True : screen.Button5.Enabled = True
                 screen.Button23.Visible = True : screen.Button24.Visible = True
                 ' PerformClick does nothing on a disabled or hidden button, so every button under
                 ' test is enabled and shown; restarting Timer1 repeats its Open against the
                 ' absent path.
                 screen.Timer1.Enabled = True
             End Sub)
        Try
            WaitFor(Function() OnUi(Function() Not screen.Timer1.Enabled))
            Assert.Equal("当前设备连接失败!", OnUi(Function() screen.StatusBar1.Text))
            For Each button In {screen.Button21, screen.Button22, screen.Button4, screen.Button5, screen.Button30, screen.Button29,
                                screen.Button28, screen.Button27, screen.Button7, screen.Button25, screen.Button23, screen.Button24}
                OnUi(Sub() screen.StatusBar1.Text = "")
                ' Button21 and Button22 also ask for a connection in a message box.
                If button Is screen.Button21 Or button Is screen.Button22 Then
                    ' These two also show a modal box, whose message loop would keep a plain
                    ' Click's UI call from returning.
                    Answer(Sub() button.PerformClick(), Sub(box) box.Close())
                Else
                    Click(button)
                End If
                Assert.Equal(button.Name & " 当前设备连接失败!", OnUi(Function() button.Name & " " & screen.StatusBar1.Text))
            Next
        Finally
            OnUi(Sub() screen.SerialPort1.PortName = name)
        End Try
    End Sub

    <Fact>
    Public Sub HighVoltageButtonsSendTheirFramesAndRefuseWhileTheOtherIsOn()
        Dim screen = TeacherScreen()
        OnUi(Sub()
                 For Each output In {screen.Button4, screen.Button5}
                     output.Enabled = True
                     output.ForeColor = Color.Black
                 Next
             End Sub)
        Click(screen.Button4)
        AssertSent("01", "0E")
        Assert.Equal("直流高压240V/ON", OnUi(Function() screen.Button4.Text))
        Answer(Sub() screen.Button5.PerformClick(), Sub(box) box.Close())
        Assert.Equal(Color.Black, OnUi(Function() screen.Button5.ForeColor))
        Click(screen.Button4, screen.Button5)
        ' Button4 turning off sends 00, then Button5 turning on sends 00 and 0F, as Button4
        ' turning on sent 01 and 0E.
        AssertSent("00", "00", "0F")
        Assert.Equal("直流高压300V/ON", OnUi(Function() screen.Button5.Text))
        Answer(Sub() screen.Button4.PerformClick(), Sub(box) box.Close())
        Assert.Equal("直流高压240V/OFF", OnUi(Function() screen.Button4.Text))
        Click(screen.Button5)
        AssertSent("01")
        Assert.Equal("直流高压300V/OFF", OnUi(Function() screen.Button5.Text))
    End Sub

    <Fact>
    Public Sub LockButtonAllowsHighVoltageSilentlyAndLocksItWithBothOffFrames()
        Dim screen = TeacherScreen()
        OnUi(Sub()
                 screen.Button6.ForeColor = Color.Black
                 screen.Button4.ForeColor = Color.Black
                 screen.Button5.ForeColor = Color.Black
             End Sub)
        ' Once Button6 has been clicked, Button4 turns on with no message box, since a box would
        ' hang Click, and sends its usual 01 and 0E.
        Click(screen.Button6, screen.Button4)
        AssertSent("01", "0E")
        Assert.Equal("直流高压容许", OnUi(Function() screen.Button6.Text))
        Click(screen.Button6)
        AssertSent("00", "01")
        Assert.Equal("直流高压锁定", OnUi(Function() screen.Button6.Text))
        Assert.Equal("直流高压240V/OFF", OnUi(Function() screen.Button4.Text))
        Assert.False(OnUi(Function() screen.Button4.Enabled Or screen.Button5.Enabled))
    End Sub

    <Fact>
    Public Sub GroupButtonsSendTheirFramesAndTurningOnResendsTheLaterGroupsOn()
        Dim screen = TeacherScreen()
        OnUi(Sub()
                 screen.Button30.Text = "A组OFF" : screen.Button29.Text = "B组OFF"
                 screen.Button28.Text = "C组OFF" : screen.Button27.Text = "D组OFF"
             End Sub)
        Dim a = screen.Button30, b = screen.Button29, c = screen.Button28
        Dim steps As New List(Of Tuple(Of Button, String()))
        ' Turning a group ON sends its frame and then the ON frames of later groups that are ON,
        ' in B, C, D order, so A with B on sends 15 then F8; turning a group OFF sends only its
        ' own frame.
        steps.Add(Tuple.Create(a, {"15"}))
        steps.Add(Tuple.Create(a, {"07"}))
        steps.Add(Tuple.Create(b, {"F8"}))
        steps.Add(Tuple.Create(a, {"15", "F8"}))
        steps.Add(Tuple.Create(c, {"F9"}))
        steps.Add(Tuple.Create(a, {"07"}))
        steps.Add(Tuple.Create(a, {"15", "F8", "F9"}))
        steps.Add(Tuple.Create(b, {"08"}))
        steps.Add(Tuple.Create(b, {"F8", "F9"}))
        steps.Add(Tuple.Create(b, {"08"}))
        steps.Add(Tuple.Create(a, {"07"}))
        steps.Add(Tuple.Create(a, {"15", "F9"}))
        steps.Add(Tuple.Create(c, {"09"}))
        steps.Add(Tuple.Create(screen.Button27, {"FA"}))
        For Each groupStep In steps
            Click(groupStep.Item1)
            AssertSent(groupStep.Item2)
        Next
        Assert.Equal("A组ON B组OFF C组OFF D组ON", OnUi(Function() String.Join(" ", a.Text, b.Text, c.Text, screen.Button27.Text)))
        Click(screen.Button27)
        ' Turning D off sends its 0A frame twice and then two raw 66 bytes outside any frame, so
        ' these eight bytes are read directly rather than through AssertSent.
        Assert.Equal("FB 0A FC FB 0A FC 66 66", Device.Receive(8))
        Assert.Equal("D组OFF", OnUi(Function() screen.Button27.Text))
    End Sub

    <Fact>
    Public Sub DelayCountsDownFromItsAdjustedSecondsThenSendsItsFrameOrStopsAtButton25()
        Dim screen = TeacherScreen()
        OnUi(Sub() screen.TextBox4.Text = "0")
        Click(screen.Button32)
        Assert.Equal("0", OnUi(Function() screen.TextBox4.Text))
        ' Button31 raises the count to 1, then Button7 starts Timer2, sends FD twice and hides
        ' Button1.
        Click(screen.Button31, screen.Button7)
        AssertSent("FD", "FD")
        Assert.False(OnUi(Function() screen.Button1.Visible))
        WaitFor(Function() OnUi(Function() screen.TextBox4.Text = "0"))
        Assert.Equal("延时运行", OnUi(Function() screen.Button7.Text))
        Assert.False(OnUi(Function() screen.Button31.Enabled Or screen.Button32.Enabled))
        ' The next tick finds 0, below 1, so it resets to 8, stops Timer2, re-enables the buttons,
        ' shows Button1 and sends 0D twice; Receive's read timeout gives that tick time to come.
        AssertSent("0D", "0D")
        Assert.Equal("8", OnUi(Function() screen.TextBox4.Text))
        Assert.True(OnUi(Function() screen.Button1.Visible And screen.Button31.Enabled And Not screen.Timer2.Enabled))

        Click(screen.Button7)
        AssertSent("FD", "FD")
        ' Button25 ends a countdown early with the same 0D frames and the same end state the timer
        ' leaves.
        Click(screen.Button25)
        AssertSent("0D", "0D")
        Assert.Equal("8", OnUi(Function() screen.TextBox4.Text))
        Assert.True(OnUi(Function() screen.Button1.Visible And Not screen.Timer2.Enabled))
    End Sub

    <Fact>
    Public Sub ReturnButtonShowsTheMainScreenAndHidesThisOne()
        Dim screen = TeacherScreen()
        Click(screen.Button1)
        ' Button1_Click shows Form1's default instance and hides this screen.
        Assert.True(OnUi(Function() Find(Of Form1)().Visible))
        Assert.False(OnUi(Function() screen.Visible))
    End Sub
End Class
