''' <summary>
''' Checks the login keypad on Form2, the main screen's port handling and screen buttons on Form1,
''' and the fan screen Form5, all on the program's shared default forms. Each test reaches Form1
''' through MainScreen, which logs in once and hides every other form, so the tests can run in any
''' order. A port name changed to an absent path is put back in a Finally block, and captions that
''' persist between tests are read first rather than assumed.
''' </summary>
Public Class LoginTests
    <Fact>
    Public Sub KeypadTypesBackspacesAndEnablesConfirmOnlyForARightCode()
        MainScreen()
        Dim login = Find(Of Form2)()
        ' MainScreen hid Form2, so it is shown again and its box cleared before typing.
        OnUi(Sub()
               login.Show()
               login.TextBox1.Text = ""
               ' Button2, Button7, Button3 and Button11 type 2, 7, 3 and 0, and Button10 then
               ' removes the last digit.
               login.Button2.PerformClick()
               login.Button7.PerformClick()
               login.Button3.PerformClick()
               login.Button11.PerformClick()
           End Sub)
        Assert.Equal("2730", OnUi(Function() login.TextBox1.Text))
        OnUi(Sub() login.Button10.PerformClick())
        Assert.Equal("273", OnUi(Function() login.TextBox1.Text))
        ' Button12 turns on only some time after the text changes, as the waits in this test show,
        ' so the pause lets the short code be judged before checking that it stays off.
        Threading.Thread.Sleep(100)
        Assert.False(OnUi(Function() login.Button12.Enabled))
        OnUi(Sub()
               For Each key In {login.Button5, login.Button9, login.Button9, login.Button9}
                   key.PerformClick()
               Next
           End Sub)
        WaitFor(Function() OnUi(Function() login.Button12.Enabled))
        OnUi(Sub() login.Button12.PerformClick())
        Assert.False(OnUi(Function() login.Visible))
        Assert.True(OnUi(Function() Find(Of Form1)().Visible))
    End Sub
End Class

Public Class MainScreenTests
    <Fact>
    Public Sub Timer2OpensThePortOnceAndSaysSo()
        Dim main = MainScreen()
        OnUi(Sub()
                 main.SerialPortCom1.Close()
                 ' Timer2 is restarted on a closed port, so its one-shot tick opens the port and
                 ' reports success.
                 main.Timer2.Enabled = True
             End Sub)
        WaitFor(Function() OnUi(Function() Not main.Timer2.Enabled))
        Assert.True(OnUi(Function() main.SerialPortCom1.IsOpen))
        Assert.Equal("当前设备连接成功!", OnUi(Function() main.StatusBar1.Text))

        Dim name = OnUi(Function() main.SerialPortCom1.PortName)
        OnUi(Sub()
                 main.SerialPortCom1.Close()
                 ' An absent path makes the tick's Open fail, and the Finally block restores the
                 ' name for later tests.
                 main.SerialPortCom1.PortName = "/dev/absent"
                 main.Timer2.Enabled = True
             End Sub)
        Try
            WaitFor(Function() OnUi(Function() Not main.Timer2.Enabled))
            Assert.Equal("当前设备连接失败!", OnUi(Function() main.StatusBar1.Text))
        Finally
            OnUi(Sub() main.SerialPortCom1.PortName = name)
        End Try
    End Sub

    <Fact>
    Public Sub EachScreenButtonClosesThePortShowsItsScreenAndHidesTheMainScreen()
        Dim cases As New List(Of Tuple(Of Func(Of Form1, Button), Type))
        cases.Add(Tuple.Create(Of Func(Of Form1, Button), Type)(Function(m) m.Button4, GetType(Form3)))
        cases.Add(Tuple.Create(Of Func(Of Form1, Button), Type)(Function(m) m.Button5, GetType(Form4)))
        cases.Add(Tuple.Create(Of Func(Of Form1, Button), Type)(Function(m) m.Button6, GetType(Form5)))
        cases.Add(Tuple.Create(Of Func(Of Form1, Button), Type)(Function(m) m.Button7, GetType(Form6)))
        For Each screenCase In cases
            Dim main = MainScreen()
            OnUi(Sub()
                     ' The port is opened first, so the check below shows that the screen button
                     ' closed it.
                     If Not main.SerialPortCom1.IsOpen Then main.SerialPortCom1.Open()
                     screenCase.Item1(main).PerformClick()
                 End Sub)
            Assert.False(OnUi(Function() main.SerialPortCom1.IsOpen))
            Assert.Equal("当前设备已断开!", OnUi(Function() main.StatusBar1.Text))
            Assert.False(OnUi(Function() main.Visible))
            ' Single throws when no form, or more than one form, of the screen's type is open.
            Assert.True(OnUi(Function() Application.OpenForms.OfType(Of Form)().Single(Function(f) f.GetType() Is screenCase.Item2).Visible))
        Next
    End Sub

    <Fact>
    Public Sub MediaAndInstructionScreensComeBackWithTheirReturnButton()
        Dim main = MainScreen()
        OnUi(Sub() main.Button7.PerformClick())
        OnUi(Sub() Find(Of Form6)().Button1.PerformClick())
        Assert.True(OnUi(Function() main.Visible))
        Assert.False(OnUi(Function() Find(Of Form6)().Visible))
        OnUi(Sub() main.Button8.PerformClick())
        Assert.True(OnUi(Function() Find(Of Form7)().Visible))
        Assert.False(OnUi(Function() main.Visible))
        OnUi(Sub() Find(Of Form7)().Button1.PerformClick())
        Assert.True(OnUi(Function() main.Visible))
        Assert.False(OnUi(Function() Find(Of Form7)().Visible))
    End Sub
End Class

Public Class FanScreenTests
    <Fact>
    Public Sub FanAndWaterButtonsSendTheirFramesTwiceAndToggleTheirCaptions()
        Dim main = MainScreen()
        OnUi(Sub() main.Button6.PerformClick())
        Dim fan = Find(Of Form5)()
        Device.Clear()
        Dim first = OnUi(Function() fan.Button5.Text)
        OnUi(Sub() fan.Button5.PerformClick())
        Dim second = OnUi(Function() fan.Button5.Text)
        OnUi(Sub() fan.Button5.PerformClick())
        Dim frames = Device.Receive(12)
        ' The fan's caption carries over from earlier runs, so the expected frame order follows
        ' the caption read before the first click.
        If first = "风机OFF" Then
            Assert.Equal("FB FE FC FB FE FC FB 0B FC FB 0B FC", frames)
        Else
            Assert.Equal("FB 0B FC FB 0B FC FB FE FC FB FE FC", frames)
        End If
        Assert.NotEqual(first, second)
        ' Two clicks bring the caption back to where it started.
        Assert.Equal(first, OnUi(Function() fan.Button5.Text))

        first = OnUi(Function() fan.Button1.Text)
        OnUi(Sub() fan.Button1.PerformClick())
        Assert.Equal(If(first = "给水OFF", "FB F7 FC FB F7 FC", "FB 0C FC FB 0C FC"), Device.Receive(6))
        Assert.Equal(If(first = "给水OFF", "给水ON", "给水OFF"), OnUi(Function() fan.Button1.Text))

        OnUi(Sub() fan.Button4.PerformClick())
        ' Button4 on the fan screen closes its port and shows the main screen again.
        Assert.False(OnUi(Function() fan.SerialPort1.IsOpen))
        Assert.True(OnUi(Function() main.Visible))
    End Sub
End Class
