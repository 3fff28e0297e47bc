' Implements a serial terminal form. The user picks port, baud rate, parity, data bits and stop
' bits from combo boxes, then connects and sends input in one of four modes chosen by radio
' buttons. Received data is appended to a rich text box in a color matching the current mode.
' Connect and Disconnect toggle which controls are enabled, so settings can change only while the
' port is closed. Settings round-trip through a plain text file with one value per line, so saving
' and loading must keep the same seven-value order.
Imports System.Windows.Forms
Imports System.IO
Imports System.IO.Ports
Imports System.String
Imports System.Threading

Namespace SerialPort
Public Class frmMain
    ''' <summary>
    ''' Port names from GetPortNames, filled by Set_Port_Default; an empty array when the machine
    ''' reports none.
    ''' </summary>
    Dim comm As Array
    Dim Even As String
    Dim Odd As String
    Dim None As String
    Dim Mark As String
    Dim Space As String
    ''' <summary>
    ''' Last comma-joined summary of the five port settings, rebuilt on each combo selection and on
    ''' Connect, e.g. COM1,19200,None,8,1.
    ''' </summary>
    Dim Setting As String
    ''' <summary>
    ''' Parameterless signature so updateRTB can be queued with BeginInvoke from the receive
    ''' handler.
    ''' </summary>
    Public Delegate Sub myDelegate()
    ''' <summary>
    ''' Reads every line of the chosen file, then takes the first seven in the order Save_Settings
    ''' writes them: port, baud, parity, data bits, stop bits, transmit delay, receive delay. Extra
    ''' lines are ignored, a file with fewer than seven lines makes the indexing throw, and a
    ''' canceled dialog leaves the controls as they were.
    ''' </summary>
    Private Sub Load_Settings()
        Dim ofd As New System.Windows.Forms.OpenFileDialog
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sr As New StreamReader(ofd.FileName)
            Dim line As String = ""
            Dim collection As New ArrayList
            ' ReadLine returns Nothing at end of file, so that value ends the loop and is never
            ' stored.
            Do
                line = sr.ReadLine
                If Not line Is Nothing Then
                    collection.Add(line)
                End If
            Loop While Not line Is Nothing
            sr.Close()
            Me.cboPort.Text = collection(0)
            Me.cboBaudrate.Text = collection(1)
            Me.cboParity.Text = collection(2)
            Me.cboFormat.Text = collection(3)
            Me.cboStopbit.Text = collection(4)
            Me.txtDelayTX.Text = collection(5)
            Me.txtDelayRX.Text = collection(6)
        End If
    End Sub
    Private Sub Save_Settings()
        ' A VB array bound of 6 gives seven slots, indexes 0 to 6, matching the seven values
        ' Load_Settings reads back.
        Dim savedInput(6) As String
        savedInput(0) = Me.cboPort.Text
        savedInput(1) = Me.cboBaudrate.Text
        savedInput(2) = Me.cboParity.Text
        savedInput(3) = Me.cboFormat.Text
        savedInput(4) = Me.cboStopbit.Text
        savedInput(5) = Me.txtDelayTX.Text
        savedInput(6) = Me.txtDelayRX.Text
        Dim sfd As New SaveFileDialog
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sw As New StreamWriter(sfd.FileName)
            For i As Integer = 0 To savedInput.Length - 1
                sw.WriteLine(savedInput(i))
            Next
            sw.Close()
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the label from the current combo texts, e.g. RS232 Setting: COM1,19200,None,8,1.
    ''' </summary>
    Private Sub Update_Setting()
        Setting = Me.cboPort.Text & "," & Me.cboBaudrate.Text & "," & Me.cboParity.Text & "," & Me.cboFormat.Text & "," & Me.cboStopbit.Text
        Me.lblSetting.Text = "RS232 Setting: " & Setting
    End Sub
    Private Sub LoadSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadSettingsToolStripMenuItem.Click
        Load_Settings()
    End Sub
    Private Sub SaveSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        Save_Settings()
    End Sub
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        If SerialPort1.IsOpen = True Then
            SerialPort1.DiscardOutBuffer()
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' The Boolean from comm_Open is not used; the branch checks IsOpen directly. When open,
    ''' settings controls and file menu items are locked and sending is enabled; otherwise the form
    ''' returns to its disconnected layout.
    ''' </summary>
    Private Sub ConnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectToolStripMenuItem.Click
        Call comm_Open()
        If SerialPort1.IsOpen = True Then
            Me.txtDelayTX.Enabled = False
            ' Disabled delay boxes take the form's background color so they look read-only; the
            ' else branch and Disconnect restore white.
            Me.txtDelayTX.BackColor = Me.BackColor
            Me.txtDelayRX.Enabled = False
            Me.txtDelayRX.BackColor = Me.BackColor
            Me.LoadSettingsToolStripMenuItem.Enabled = False
            Me.SaveSettingsToolStripMenuItem.Enabled = False
            Me.ConnectToolStripMenuItem.Enabled = False
            Me.DisconnectToolStripMenuItem.Enabled = True
            Call Disable_All_Comboboxes()
            Me.txtSend.Enabled = True
            Me.txtSend.Focus()
            Setting = Me.cboPort.Text & "," & Me.cboBaudrate.Text & "," & Me.cboParity.Text & "," & Me.cboFormat.Text & "," & Me.cboStopbit.Text
            Me.lblSetting.Text = "RS232 Setting: " & Setting
            Me.lblStatus.Text = "   Status: CONNECTED"
        Else
            Me.txtDelayTX.Enabled = True
            Me.txtDelayTX.BackColor = Color.White
            Me.txtDelayRX.Enabled = True
            Me.txtDelayRX.BackColor = Color.White
            Me.LoadSettingsToolStripMenuItem.Enabled = True
            Me.SaveSettingsToolStripMenuItem.Enabled = True
            Me.ConnectToolStripMenuItem.Enabled = True
            Me.DisconnectToolStripMenuItem.Enabled = False
            Call Enable_All_Comboboxes()
            Me.txtSend.Enabled = False
            Setting = Me.cboPort.Text & "," & Me.cboBaudrate.Text & "," & Me.cboParity.Text & "," & Me.cboFormat.Text & "," & Me.cboStopbit.Text
            Me.lblSetting.Text = "RS232 Setting: " & Setting
            Me.lblStatus.Text = "   Status: Disconnected"
        End If

    End Sub
    ''' <summary>
    ''' Does nothing if the port is already closed; pending input is dropped before Close.
    ''' </summary>
    Private Sub DisconnectToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click
        If SerialPort1.IsOpen = True Then
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
            Me.txtDelayTX.Enabled = True
            Me.txtDelayTX.BackColor = Color.White
            Me.txtDelayRX.Enabled = True
            Me.txtDelayRX.BackColor = Color.White
            Me.LoadSettingsToolStripMenuItem.Enabled = True
            Me.SaveSettingsToolStripMenuItem.Enabled = True
            Me.ConnectToolStripMenuItem.Enabled = True
            Me.DisconnectToolStripMenuItem.Enabled = False
            Call Enable_All_Comboboxes()
            Me.txtSend.Enabled = False
            Me.lblStatus.Text = "   Status: Disconnected"
        End If
    End Sub
    Private Sub ClearBufferToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearBufferToolStripMenuItem.Click
        Me.rtbDisplay.Clear()
    End Sub
    ''' <summary>
    ''' Keeps Clear Buffer enabled only while the display holds text, so clearing the display
    ''' disables the menu item again.
    ''' </summary>
    Private Sub rtbDisplay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtbDisplay.TextChanged
        If Me.rtbDisplay.Text <> "" Then
            Me.ClearBufferToolStripMenuItem.Enabled = True
        Else
            Me.ClearBufferToolStripMenuItem.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Only ComboBox children of GroupBox3 are touched; other controls in that group keep their
    ''' state.
    ''' </summary>
    Private Sub Enable_All_Comboboxes()
        For Each c As Control In GroupBox3.Controls
            If TypeOf c Is ComboBox Then
                c.Enabled = True
            End If
        Next
    End Sub
    Private Sub Disable_All_Comboboxes()
        For Each c As Control In GroupBox3.Controls
            If TypeOf c Is ComboBox Then
                c.Enabled = False
            End If
        Next
    End Sub
    ''' <summary>
    ''' Each of the five setting combos refreshes the summary label on selection, so the label
    ''' tracks choices before connecting.
    ''' </summary>
    Private Sub cboPort_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPort.SelectedIndexChanged
        Call Update_Setting()
    End Sub
    Private Sub cboBaudrate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBaudrate.SelectedIndexChanged
        Call Update_Setting()
    End Sub
    Private Sub cboParity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParity.SelectedIndexChanged
        Call Update_Setting()
    End Sub
    Private Sub cboFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFormat.SelectedIndexChanged
        Call Update_Setting()
    End Sub
    Private Sub cboStopbit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStopbit.SelectedIndexChanged
        Call Update_Setting()
    End Sub
    ''' <summary>
    ''' Set_Port_Default throws when no ports exist, because reading Items(0) of the empty port list
    ''' fails. By then the baud, parity, format and stop-bit lists are filled, but their default
    ''' texts and the delay values stay unset. The rest of the setup runs either way.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call Set_Port_Default()
        Catch ex As Exception
            MsgBox("No Serial Ports have been found", MsgBoxStyle.Information, "Info")
        End Try
        Call Update_Setting()
        Me.lblStatus.Text = "   Status: Disconnected"
        Me.LoadSettingsToolStripMenuItem.Enabled = True
        Me.SaveSettingsToolStripMenuItem.Enabled = True
        Me.DisconnectToolStripMenuItem.Enabled = False
        Me.ClearBufferToolStripMenuItem.Enabled = False
        Me.txtSend.Enabled = False
        ' Selects text mode as the starting send mode; if this changes the check state, its
        ' handler sets the 32767-character limit.
        Me.RadioButton1.Checked = True
    End Sub
    ''' <summary>
    ''' Same shutdown as the Exit menu item, so closing through the window's close button also
    ''' releases the port; after Exit the port is already closed and the check skips.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If SerialPort1.IsOpen = True Then
            SerialPort1.DiscardOutBuffer()
            SerialPort1.DiscardInBuffer()
            SerialPort1.Close()
        End If
    End Sub
    ''' <summary>
    ''' Dispatches by the checked radio button: text with a line ending, one byte from a decimal 0
    ''' to 255, one typed character, or one byte from a number 33 to 126. With none checked, nothing
    ''' is sent.
    ''' </summary>
    Private Sub btnSend_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click
        If RadioButton1.Checked Then
            Me.Send_Text()
        ElseIf RadioButton2.Checked Then
            Me.Send_Bytes(Me.txtSend.Text)
        ElseIf RadioButton3.Checked Then
            Me.Convert_Char_to_Int()
        ElseIf RadioButton4.Checked Then
            Me.Convert_Int_to_Char(Me.txtSend.Text)
        End If
    End Sub
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' MaxLength fits each mode: 32767 for free text, 3 digits for byte values up to 255, 1
        ' character for character mode, 3 digits for codes up to 126.
        Me.txtSend.MaxLength = 32767
        Me.txtSend.Focus()
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.txtSend.MaxLength = 3
        Me.txtSend.Focus()
    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Me.txtSend.MaxLength = 1
        Me.txtSend.Focus()
    End Sub
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Me.txtSend.MaxLength = 3
        Me.txtSend.Focus()
    End Sub
    Private Sub Set_Port_Default()
        ' UBound of an empty array is -1, so the loop below adds nothing when no ports are
        ' reported.
        comm = System.IO.Ports.SerialPort.GetPortNames
        For i = 0 To UBound(comm)
            Me.cboPort.Items.Add(comm(i))
        Next i
        Me.cboBaudrate.Items.Add(110)
        Me.cboBaudrate.Items.Add(300)
        Me.cboBaudrate.Items.Add(600)
        Me.cboBaudrate.Items.Add(1200)
        Me.cboBaudrate.Items.Add(2400)
        Me.cboBaudrate.Items.Add(4800)
        Me.cboBaudrate.Items.Add(9600)
        Me.cboBaudrate.Items.Add(14400)
        Me.cboBaudrate.Items.Add(19200)
        Me.cboBaudrate.Items.Add(28800)
        Me.cboBaudrate.Items.Add(38400)
        Me.cboBaudrate.Items.Add(56000)
        Me.cboBaudrate.Items.Add(57600)
        Me.cboBaudrate.Items.Add(115200)
        Me.cboParity.Items.Add("Even")
        Me.cboParity.Items.Add("Odd")
        Me.cboParity.Items.Add("None")
        Me.cboParity.Items.Add("Mark")
        Me.cboParity.Items.Add("Space")
        Me.cboFormat.Items.Add(5)
        Me.cboFormat.Items.Add(6)
        Me.cboFormat.Items.Add(7)
        Me.cboFormat.Items.Add(8)
        Me.cboStopbit.Items.Add(1)
        Me.cboStopbit.Items.Add(2)
        ' Sorting after the adds reorders the names, so Items(0) below is the first name
        ' alphabetically, not the first reported.
        Me.cboPort.Sorted = True
        Me.cboPort.Text = Me.cboPort.Items(0)
        ' Defaults are picked by index: Items(8) is 19200 baud, Items(2) is None, Items(3) is 8
        ' data bits, Items(0) is 1 stop bit.
        Me.cboBaudrate.Text = Me.cboBaudrate.Items(8)
        Me.cboParity.Text = Me.cboParity.Items(2)
        Me.cboFormat.Text = Me.cboFormat.Items(3)
        Me.cboStopbit.Text = Me.cboStopbit.Items(0)
        ' Delays are in milliseconds: the receive delay is slept after each read in updateRTB and
        ' doubled into ReadTimeout by comm_Open, so 10 gives a 20 ms timeout.
        Me.txtDelayTX.Text = 100
        Me.txtDelayRX.Text = 10
    End Sub
    ''' <summary>
    ''' Applies the combo texts to SerialPort1 through implicit string conversions and opens it. Any
    ''' failure, whether a bad value or a busy or missing port, shows the same access-denied message
    ''' and returns False.
    ''' </summary>
    Private Function comm_Open() As Boolean
        Try
            SerialPort1.PortName = Me.cboPort.Text
            SerialPort1.BaudRate = Me.cboBaudrate.Text
            Dim selectedParity As Parity = Parity.None
            ' TryParse matches the combo text to a Parity enum name; on failure it leaves
            ' Parity.None, so unknown text opens with no parity.
            [Enum].TryParse(Me.cboParity.Text, selectedParity)
            SerialPort1.Parity = selectedParity
            SerialPort1.DataBits = Me.cboFormat.Text
            ' The integer maps onto the StopBits enum by value: 1 is One, 2 is Two.
            SerialPort1.StopBits = CInt(Me.cboStopbit.Text)
            SerialPort1.ReadTimeout = Val(Me.txtDelayRX.Text) * 2
            SerialPort1.Encoding = System.Text.Encoding.UTF8
            ' Closing first lets a reopen apply new settings, since Open on an already open port
            ' throws.
            If SerialPort1.IsOpen = True Then
                SerialPort1.Close()
            End If
            SerialPort1.Open()
            Return True
        Catch ex As Exception
            MsgBox(Me.cboPort.Text & " Port access denied", MsgBoxStyle.Critical, "Error")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes the text plus CR LF, encoded as UTF8, then echoes it in black. The input box is
    ''' cleared only after a successful write, so a failed write keeps the text for another try.
    ''' </summary>
    Private Sub Send_Text()
        Try
            SerialPort1.Write(txtSend.Text & vbCrLf)
            With rtbDisplay
                .SelectionColor = Color.Black
                .AppendText(txtSend.Text & vbCrLf)
                .ScrollToCaret()
            End With
            Me.txtSend.Text = String.Empty
            Me.txtSend.Focus()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Info")
        End Try
    End Sub
    ''' <summary>
    ''' Validates the typed decimal value before sending one byte. Example: 200 passes both checks
    ''' and goes out as byte 200, while 300 hits the upper-bound branch and -5 the first branch.
    ''' </summary>
    Sub Send_Bytes(ByVal message As String)
        If Not IsNumeric(Me.txtSend.Text) Or Val(message) < 0 Then
            MsgBox("Attention: you cannot enter chars, but only numbers less than 256", MsgBoxStyle.Information, "Info")
            Me.txtSend.Text = String.Empty
            Me.txtSend.Focus()
        ElseIf IsNumeric(Me.txtSend.Text) And Val(message) > &HFF Then
            MsgBox("Attention: the number you entered is more than 255", MsgBoxStyle.Information, "Info")
            Me.txtSend.Text = String.Empty
            Me.txtSend.Focus()
        Else
            ' A two-slot array holds the value in slot 1; Write with offset 1 and count 1 sends
            ' only that byte.
            Dim toSend(1) As Byte
            ' Val returns a Double, which is converted to Byte on assignment.
            toSend(1) = Val(message)
            Try
                SerialPort1.Write(toSend, 1, 1)
                With rtbDisplay
                    .SelectionColor = Color.Black
                    .AppendText(txtSend.Text & vbCrLf)
                    .ScrollToCaret()
                End With
                Me.txtSend.Text = String.Empty
                Me.txtSend.Focus()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "Info")
            End Try
        End If
    End Sub
    Private Sub Convert_Char_to_Int()
        Try
            ' And binds tighter than Or, so the test reads (numeric And below "!") Or above "~";
            ' text sorting after "~" is refused.
            If IsNumeric(Me.txtSend.Text) And Me.txtSend.Text < "!" Or Me.txtSend.Text > "~" Then
                MsgBox("Attention: you can enter only chars under the UTF8 encoding", MsgBoxStyle.Information, "Info")
                Me.txtSend.Text = String.Empty
                Me.txtSend.Focus()
            Else
                ' Writes the character with no line ending; the port's UTF8 encoding turns it into
                ' its byte or bytes.
                SerialPort1.Write(txtSend.Text)
                With rtbDisplay
                    .SelectionColor = Color.Black
                    .AppendText(txtSend.Text & vbCrLf)
                    .ScrollToCaret()
                End With
                Me.txtSend.Text = String.Empty
                Me.txtSend.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Info")
        End Try
    End Sub
    ''' <summary>
    ''' Sends one byte whose value is the typed number. Example: 65 is neither below 33 nor above
    ''' 126, so byte 65 is sent and 65 is echoed.
    ''' </summary>
    Sub Convert_Int_to_Char(ByVal message As String)
        Try              ' Convert to Bytes            
            ' Non-numeric input is cleared first. The comparisons below then convert the empty
            ' text to a number, which throws, and the catch shows the integers-only message.
            If Not IsNumeric(Me.txtSend.Text) Then
                Me.txtSend.Text = String.Empty
                Me.txtSend.Focus()
            End If
            ' As in Convert_Char_to_Int, And groups before the Ors. Each comparison converts the
            ' text to a number, so 127 fails the 126 bound.
            If IsNumeric(Me.txtSend.Text) And Me.txtSend.Text < 33 Or Me.txtSend.Text > 126 Or Me.txtSend.Text > 256 Then
                MsgBox("Attention: you can only enter integers between 33 and 126", MsgBoxStyle.Information, "Info")
                Me.txtSend.Text = String.Empty
                Me.txtSend.Focus()
            Else
                Dim toSend(1) As Byte
                ' Uses the message argument, which holds the text the caller passed from txtSend.
                toSend(1) = Val(message)
                SerialPort1.Write(toSend, 1, 1)
                With rtbDisplay
                    .SelectionColor = Color.Black
                    .AppendText(Me.txtSend.Text & vbCrLf)
                    .ScrollToCaret()
                End With
                Me.txtSend.Text = String.Empty
                Me.txtSend.Focus()
            End If
        Catch ex As Exception
            MsgBox("Attention: you cannot enter chars, but only integers", MsgBoxStyle.Information, "Info")
        End Try
    End Sub
    Private Sub DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' DataReceived runs on a thread-pool thread, not the UI thread. BeginInvoke hands updateRTB
        ' to the UI thread, because controls may only be touched from the thread that created
        ' them, and doesn't wait for it: Close on the UI thread waits for this handler to return.
        rtbDisplay.BeginInvoke(New myDelegate(AddressOf updateRTB))
    End Sub
    ''' <summary>
    ''' The receive handling follows whichever send mode is selected when data arrives. Text modes
    ''' read everything buffered, while the byte modes read each buffered byte and show it as a
    ''' decimal number. Run after the port was closed, it reads nothing.
    ''' </summary>
    Sub updateRTB()
        If SerialPort1.IsOpen = False Then Exit Sub
        Try
            With rtbDisplay
                ' Text mode decodes everything buffered with the port's UTF8 encoding and shows it
                ' in red.
                If RadioButton1.Checked = True Then
                    .SelectionColor = Color.Red
                    .AppendText(SerialPort1.ReadExisting)
                    ' Sleep runs on the UI thread, so the form stays blocked for the receive delay
                    ' after each read.
                    System.Threading.Thread.Sleep(Val(Me.txtDelayRX.Text))
                    .ScrollToCaret()
                ElseIf RadioButton2.Checked = True Then
                    .SelectionColor = Color.Green
                    ' Reads until the buffer is empty and sleeps the receive delay between bytes.
                    ' Bytes that arrive during a sleep are still read by this loop, and each byte
                    ' appears as its decimal value on its own line.
                    Do While SerialPort1.BytesToRead > 0
                        ' ReadByte returns an Integer, which AppendText shows as decimal text,
                        ' e.g. a received A appears as 65.
                        .AppendText(SerialPort1.ReadByte)
                        System.Threading.Thread.Sleep(Val(Me.txtDelayRX.Text))
                        .AppendText(vbCr)
                    Loop
                    Me.txtSend.Text = String.Empty
                    Me.txtSend.Focus()
                    .ScrollToCaret()
                ElseIf RadioButton3.Checked = True Then
                    .SelectionColor = Color.Blue
                    Do While SerialPort1.BytesToRead > 0
                        .AppendText(SerialPort1.ReadByte & vbCrLf)
                        System.Threading.Thread.Sleep(Val(Me.txtDelayRX.Text))
                    Loop
                    Me.txtSend.Text = String.Empty
                    Me.txtSend.Focus()
                    .ScrollToCaret()
                ElseIf RadioButton4.Checked = True Then
                    ' Number-to-char mode shows the reply as decoded text, so a received byte 65
                    ' appears as A.
                    .SelectionColor = Color.Maroon
                    .AppendText(SerialPort1.ReadExisting)
                    System.Threading.Thread.Sleep(Val(Me.txtDelayRX.Text))
                    .AppendText(vbCr)
                    Me.txtSend.Text = String.Empty
                    Me.txtSend.Focus()
                    .ScrollToCaret()
                End If
            End With
        Catch ex As Exception
            ' Buffered input is dropped after a read error, so the next read starts with newly
            ' arrived data.
            MsgBox("Data reading error", MsgBoxStyle.Critical, "Error")
            SerialPort1.DiscardInBuffer()
        End Try
    End Sub
End Class
End Namespace
