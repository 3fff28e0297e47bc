''' <summary>
''' Starts the program once, through its own Main, on a thread of its own, and runs test code on
''' that thread. The forms are the program's own default instances, found among the open forms.
''' </summary>
Public Module Program
    Private started As Boolean

    Private Sub StartProgram()
        If started Then Return
        started = True
        Dim program As New Thread(Sub() GetType(SerialPort.Form2).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
        WaitFor(Function() Application.OpenForms.Count > 0)
    End Sub

    ''' <summary>Runs the code on the program's thread and returns its result.</summary>
    Public Function OnUi(Of T)(code As Func(Of T)) As T
        StartProgram()
        Return CType(Application.OpenForms(0).Invoke(code), T)
    End Function

    Public Sub OnUi(code As Action)
        OnUi(Function()
               code()
               Return True
           End Function)
    End Sub

    ''' <summary>The program's open form of that type, or Nothing when it was never shown.</summary>
    Public Function Find(Of T As Form)() As T
        Return OnUi(Function() Application.OpenForms.OfType(Of T)().FirstOrDefault())
    End Function

    ''' <summary>Waits up to five seconds for the condition, letting the program's timers run.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean))
        Dim until As Date = Now.AddSeconds(5)
        While Not condition()
            If Now > until Then Throw New TimeoutException()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>
    ''' Clicks without waiting, answers the modal message box or file dialog that the click shows,
    ''' on the UI thread, waits until the click is done and gives the box's caption.
    ''' </summary>
    Public Function Answer(click As Action, reply As Action(Of Form)) As String
        Dim clicking = Application.OpenForms(0).BeginInvoke(click)
        Dim box As Form = Nothing
        WaitFor(Function()
                    box = OnUi(Function() Application.OpenForms.OfType(Of Form)().FirstOrDefault(Function(f) f.Modal))
                    Return box IsNot Nothing
                End Function)
        Dim caption = OnUi(Function() box.Text)
        OnUi(Sub() reply(box))
        Application.OpenForms(0).EndInvoke(clicking)
        ' Left to its finalizer, the box would detach from its owner on the finalizer thread and
        ' make Mono's drawing fail.
        OnUi(Sub() box.Dispose())
        Return caption
    End Function

    ''' <summary>Logs in through Form2 if that hasn't happened yet, and gives the shown Form1.</summary>
    Public Function MainScreen() As SerialPort.Form1
        Dim login = Find(Of SerialPort.Form2)()
        If Find(Of SerialPort.Form1)() Is Nothing Then
            OnUi(Sub()
                   login.TextBox1.Text = "888888"
               End Sub)
            WaitFor(Function() OnUi(Function() login.Button12.Enabled))
            OnUi(Sub() login.Button12.PerformClick())
        End If
        Dim main = Find(Of SerialPort.Form1)()
        OnUi(Sub()
                 For Each screen In Application.OpenForms.OfType(Of Form)().ToList()
                     If screen IsNot main Then screen.Hide()
                 Next
                 main.Show()
             End Sub)
        Return main
    End Function
End Module

''' <summary>The serial device's side of the stand-in's pseudo-terminal pair (SERIAL_DEVICE).</summary>
Public Module Device
    Private port As IO.Ports.SerialPort

    Private Function Side() As IO.Ports.SerialPort
        If port Is Nothing Then
            port = New IO.Ports.SerialPort(Environment.GetEnvironmentVariable("SERIAL_DEVICE"))
            port.ReadTimeout = 3000
            port.Open()
        End If
        Return port
    End Function

    ''' <summary>Forgets whatever the program sent before.</summary>
    Public Sub Clear()
        Thread.Sleep(200)
        Side().DiscardInBuffer()
    End Sub

    ''' <summary>Reads count bytes the program sent, as hex text such as "FB FE FC".</summary>
    Public Function Receive(count As Integer) As String
        Dim bytes(count - 1) As Byte
        For i = 0 To count - 1
            bytes(i) = CByte(Side().ReadByte())
        Next
        Return BitConverter.ToString(bytes).Replace("-", " ")
    End Function

    Public Sub Send(bytes As Byte())
        Side().Write(bytes, 0, bytes.Length)
    End Sub
End Module
