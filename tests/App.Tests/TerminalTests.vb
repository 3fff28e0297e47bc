''' <summary>
''' The RS232 terminal frmMain, shown on the login program's UI thread beside its forms, through the
''' serial stand-in. Each test gets a terminal of its own, and closing it closes its port.
''' </summary>
Public Class TerminalTests
    Implements IDisposable

    Private ReadOnly terminal As frmMain = OnUi(Function()
                                                    Dim shown As New frmMain()
                                                    shown.Show()
                                                    Return shown
                                                End Function)

    Public Sub Dispose() Implements IDisposable.Dispose
        OnUi(Sub() terminal.Close())
    End Sub

    ''' <summary>Types the path into a file dialog's file name box and accepts it.</summary>
    Private Shared Sub ChooseFile(dialog As Form, path As String)
        dialog.Controls.OfType(Of ComboBox)().Single(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        dialog.AcceptButton.PerformClick()
    End Sub

    Private Sub Send(mode As RadioButton, text As String)
        mode.Checked = True
        terminal.txtSend.Text = text
        terminal.btnSend.PerformClick()
    End Sub

    ''' <summary>Sets the baud rate, parity, data bits, stop bits and the Tx and Rx delays.</summary>
    Private Sub Choose(ParamArray values As String())
        OnUi(Sub()
                 Dim boxes As Control() = {terminal.cboBaudrate, terminal.cboParity, terminal.cboFormat, terminal.cboStopbit, terminal.txtDelayTX, terminal.txtDelayRX}
                 For i = 0 To values.Length - 1
                     boxes(i).Text = values(i)
                 Next
             End Sub)
    End Sub

    Private Function Settings() As String
        Return OnUi(Function() String.Join(" ", terminal.cboPort.Text, terminal.cboBaudrate.Text, terminal.cboParity.Text,
                                             terminal.cboFormat.Text, terminal.cboStopbit.Text, terminal.txtDelayTX.Text, terminal.txtDelayRX.Text))
    End Function

    ''' <summary>
    ''' {True} while the settings, Load, Save and Connect can be used and Disconnect and the send box
    ''' can't, {False} for the other way round.
    ''' </summary>
    Private Function Unlocked() As Boolean()
        Return OnUi(Function() terminal.GroupBox3.Controls.OfType(Of ComboBox)().Select(Function(c) c.Enabled).Concat({
            terminal.txtDelayTX.Enabled, terminal.txtDelayRX.Enabled, terminal.LoadSettingsToolStripMenuItem.Enabled,
            terminal.SaveSettingsToolStripMenuItem.Enabled, terminal.ConnectToolStripMenuItem.Enabled,
            Not terminal.DisconnectToolStripMenuItem.Enabled, Not terminal.txtSend.Enabled}).Distinct().ToArray())
    End Function

    <Fact>
    Public Sub ConnectWithTheListsValuesOpensThePortAndLocksTheSettings()
        OnUi(Sub() terminal.ConnectToolStripMenuItem.PerformClick())
        Dim port = terminal.SerialPort1
        Assert.Equal("True /dev/ttyS0 19200 None 8 One 20", OnUi(Function() String.Join(" ", port.IsOpen, port.PortName, port.BaudRate,
            port.Parity, port.DataBits, port.StopBits, port.ReadTimeout)))
        Assert.Equal("   Status: CONNECTED", OnUi(Function() terminal.lblStatus.Text))
        Assert.Equal("RS232 Setting: /dev/ttyS0,19200,None,8,1", OnUi(Function() terminal.lblSetting.Text))
        Assert.Equal({False}, Unlocked())
    End Sub

    <Fact>
    Public Sub EachSendModeSendsItsBytesAndByteModeRefusesALetterAndANumberOver255()
        OnUi(Sub() terminal.ConnectToolStripMenuItem.PerformClick())
        Device.Clear()
        OnUi(Sub() Send(terminal.RadioButton1, "Hi"))
        For Each refused In {"A", "300", "-5"}
            Assert.Equal("Info", Answer(Sub() Send(terminal.RadioButton2, refused), Sub(box) box.Close()))
            Assert.Equal("", OnUi(Function() terminal.txtSend.Text))
        Next
        OnUi(Sub()
                 Send(terminal.RadioButton2, "65")
                 Send(terminal.RadioButton3, "B")
                 Send(terminal.RadioButton4, "67")
             End Sub)
        Assert.Equal("48 69 0D 0A 41 42 43", Device.Receive(7))
    End Sub

    ''' <summary>
    ''' Once the device's count bytes wait, calls the DataReceived handler as the port's event
    ''' thread would, since Mono never raises it, while the UI thread waits for that thread as
    ''' Close does; then waits until the display has read them.
    ''' </summary>
    Private Sub Receive(count As Integer)
        WaitFor(Function() OnUi(Function() terminal.SerialPort1.BytesToRead) = count)
        Dim handler = GetType(frmMain).GetMethod("DataReceived", BindingFlags.NonPublic Or BindingFlags.Instance)
        OnUi(Sub()
                 Dim events As New Thread(Sub() handler.Invoke(terminal, {terminal.SerialPort1, Nothing}))
                 events.Start()
                 Assert.True(events.Join(2000))
             End Sub)
        WaitFor(Function() OnUi(Function() terminal.SerialPort1.BytesToRead) = 0)
    End Sub

    <Fact>
    Public Sub BytesFromTheDeviceAppearInTheDisplay()
        OnUi(Sub() terminal.ConnectToolStripMenuItem.PerformClick())
        Device.Send(New Byte() {&H4F, &H4B, 13, 10})
        Receive(4)
        Assert.Contains("OK", OnUi(Function() terminal.rtbDisplay.Text))
        Assert.True(OnUi(Function() terminal.ClearBufferToolStripMenuItem.Enabled))
        ' Byte mode shows each byte of a burst as its number.
        OnUi(Sub() terminal.RadioButton2.Checked = True)
        Device.Send(New Byte() {65, 66, 67})
        Receive(3)
        Assert.Matches("65\s+66\s+67\s*$", OnUi(Function() terminal.rtbDisplay.Text))
    End Sub

    <Fact>
    Public Sub SaveSettingsThenLoadSettingsGivesTheSameSevenValuesBack()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        Try
            Choose("9600", "Even", "7", "2", "50", "20")
            Answer(Sub() terminal.SaveSettingsToolStripMenuItem.PerformClick(), Sub(dialog) ChooseFile(dialog, file))
            Choose("115200", "Odd", "5", "1", "1", "2")
            Answer(Sub() terminal.LoadSettingsToolStripMenuItem.PerformClick(), Sub(dialog) ChooseFile(dialog, file))
            Assert.Equal("/dev/ttyS0 9600 Even 7 2 50 20", Settings())
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub DisconnectClosesThePortAndUnlocksTheSettings()
        OnUi(Sub()
                 terminal.ConnectToolStripMenuItem.PerformClick()
                 terminal.DisconnectToolStripMenuItem.PerformClick()
             End Sub)
        Assert.False(OnUi(Function() terminal.SerialPort1.IsOpen))
        Assert.Equal("   Status: Disconnected", OnUi(Function() terminal.lblStatus.Text))
        Assert.Equal({True}, Unlocked())
    End Sub

    <Fact>
    Public Sub ClearBufferEmptiesTheDisplayAndDisablesItself()
        OnUi(Sub()
                 terminal.rtbDisplay.AppendText("received" & vbCrLf)
                 terminal.ClearBufferToolStripMenuItem.PerformClick()
             End Sub)
        Assert.Equal("", OnUi(Function() terminal.rtbDisplay.Text))
        Assert.False(OnUi(Function() terminal.ClearBufferToolStripMenuItem.Enabled))
    End Sub
End Class
