Namespace SerialPort
''' <summary>
''' Control screen for the student power supply. The 32 position buttons are laid out as a grid, and
''' each click handler keeps exactly one of them lit. The A/B/C/D columns at x = 78, 159, 241 and
''' 326 hold positions 1 to 4. The columns at x = 411, 493, 580 and 666 hold positions 5 to 8. Rows
''' at y = 148, 199, 250 and 301 give the number within each half. The button names do not follow
''' the labels (Button5 is A3, Button11 is B1, Button20 is D8), so check the designer Text before
''' editing a handler. The selected position is stored only as a BackColor of GreenYellow. No field
''' records it, so any code that needs the current position has to find the button with that color.
''' </summary>
Public Class Form4
    ''' <summary>
    ''' The form is not closed when leaving; Button9 only hides it. This handler therefore runs once
    ''' per form instance, not each time the screen is shown again.
    ''' </summary>
    Private Sub Form4_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The menu bar shown is whatever object mainMenu1 holds when Load runs. Nothing assigns
        ' Menu again later, and hiding the form does not detach it, so the same menu stays in
        ' place across every hide and show.
        Me.Menu = Me.mainMenu1
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Form1 here is the Visual Basic default instance of that form. Each call therefore shows
        ' the same Form1 object rather than a new window, and that object keeps whatever state it
        ' had. Show runs before Hide, so both forms are visible for a moment and neither is ever
        ' hidden at the same time.
        Form1.Show()
        Me.Hide()
    End Sub



    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The comparison is an exact string match. Only the caption "A组OFF" switches to ON. Any
        ' other caption takes the Else branch and becomes "A组OFF" in red, whether it is "A组ON" or
        ' some third text. Starting from "A组OFF", two calls bring it back to "A组OFF". Starting
        ' from a third caption, the first call goes to OFF, not ON.
        If Button2.Text = "A组OFF" Then
            Button2.Text = "A组ON"
            ' The colour follows the caption in both branches, so ForeColor alone also shows which
            ' state the button is in: Green with ON, Red with OFF.
            Button2.ForeColor = Color.Green
        Else
            Button2.Text = "A组OFF"
            Button2.ForeColor = Color.Red
        End If
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

 

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItemDisc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the serial link. Button4 starts hidden, so this runs only after something makes
    ''' Button4 visible. The designer sets no port name, baud rate or framing on SerialPortCom1, so
    ''' the SerialPort defaults apply.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Checking IsOpen first matters because SerialPort.Open throws InvalidOperationException
        ' when the port is already open. The operator gets a message box instead.
        If SerialPortCom1.IsOpen = True Then
            ' Leaving out the second argument gives MsgBox its default OK-only button. The third
            ' argument sets the title. The port stays exactly as it was.
            MsgBox("当前设备已连接", , "提示")
        Else
            ' Open can still throw when the named port does not exist or another process holds it.
            ' The IsOpen check above does not cover those cases, so the operator is told here.
            Try
                ' When Open returns without throwing, IsOpen becomes True. A second click on
                ' Button4 then takes the already-connected branch above.
                SerialPortCom1.Open() '打开串口按钮事件
            Catch ex As Exception
                ' The exception is caught and replaced by this fixed message, without the
                ' exception's own text. The port stays closed, so the next click simply tries Open
                ' again with the same settings.
                MsgBox("当前设备连接失败!", , "提示")
            End Try
            If SerialPortCom1.IsOpen = True Then
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the serial link if it is open. Like Button4, this button starts hidden.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Close is called only while the port is open. On a closed port the click does nothing and
        ' shows no message, unlike Button4, which tells the operator when there is nothing to do.
        If SerialPortCom1.IsOpen = True Then
            ' After Close, IsOpen reads False. The next Button4 click then takes the Open path
            ' again instead of showing the already-connected message.
            SerialPortCom1.Close()
        Else
            If SerialPortCom1.IsOpen = True Then
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns to Form1 by hiding this form rather than closing it. The lit position, the serial
    ''' port state and the timer all carry over while the form is hidden and are still there when it
    ''' is shown again. The port stays open across the switch unless Button3 closed it first.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Form1 is the Visual Basic default instance, so the same Form1 object comes back each
        ' time, holding whatever it had when it was last hidden.
        Form1.Show()
        ' Hide only makes this form invisible. When the form is shown again, Load does not run
        ' again, so the menu assignment and everything else set there are not repeated.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' This is the same two-state toggle as Button2_Click, using the B captions. Only Text and
    ''' ForeColor change. BackColor, which the selection handlers use to mark the lit position, is
    ''' not touched, so this toggle and the highlight on Button5 do not affect each other.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Button5.Text = "B组OFF" Then
            Button5.Text = "B组ON"
            Button5.ForeColor = Color.Green
        Else
            ' No field stores the toggle state. The caption is the only record, so any code that
            ' reads the state has to compare Button5.Text against these exact strings.
            Button5.Text = "B组OFF"
            Button5.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each call inverts whatever caption it finds. Three calls starting from "C组OFF" therefore
        ' go OFF to ON, ON to OFF, then OFF to ON, and end at "C组ON".
        If Button6.Text = "C组OFF" Then
            Button6.Text = "C组ON"
            Button6.ForeColor = Color.Green
        Else
            Button6.Text = "C组OFF"
            Button6.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The test reads the caption back from the control. If other code sets Button7.Text to
        ' "D组OFF" or "D组ON", that value decides which branch the next call takes.
        If Button7.Text = "D组OFF" Then
            Button7.Text = "D组ON"
            Button7.ForeColor = Color.Green
        Else
            Button7.Text = "D组OFF"
            Button7.ForeColor = Color.Red
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The logic is the same as the other toggles, with different captions. Like them, it
        ' writes only Text and ForeColor, so the BackColor highlight Button8 carries as position
        ' B3 is unaffected.
        If Button8.Text = "锁定OFF" Then
            Button8.Text = "锁定ON"
            Button8.ForeColor = Color.Green
        Else
            Button8.Text = "锁定OFF"
            Button8.ForeColor = Color.Red
        End If
    End Sub


    ''' <summary>
    ''' Reset button. It sets all 32 position buttons back to SteelBlue, the same BackColor the
    ''' designer gives them. After a reset the grid looks as it did at load, with nothing selected.
    ''' It does not touch the serial port, the readings or the clock. The list must name the same 32
    ''' buttons as every selection handler. Button3, Button4, Button9 and Button36 are left out on
    ''' purpose, so they keep their colors.
    ''' </summary>
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        ' Each line writes the designer colour back whatever the current colour is. Clicking reset
        ' twice, or with nothing lit, leaves the grid as it was. The first six lines cover
        ' Button1, Button2 and Button5 to Button8, which are positions A1, A2, A3, A4, B4 and B3.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        ' Button10 to Button19 are the other ten left-half positions: B2, B1, then C4 down to C1,
        ' then D4 down to D1. Together with the six lines above, that makes the 16 positions
        ' numbered 1 to 4.
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        ' Button20 to Button35 are the 16 positions numbered 5 to 8, counted backwards. Button35
        ' is A5, each lower number is the next position, and Button20 is D8. These 16 lines plus
        ' the 16 above give all 32.
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue
    End Sub

    ''' <summary>
    ''' Selects position A1. Every selection handler follows the same two steps. First it sets all
    ''' 32 position buttons to SteelBlue. Then it lights its own button GreenYellow. This keeps the
    ''' rule that at most one position is lit. A new position button has to be added to the clearing
    ''' block of all 32 handlers and to the reset handler. Otherwise it stays lit when another
    ''' position is chosen.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The block does not check which button is lit. It paints all 32, so it works from any
        ' previous state, including the state after reset where nothing is lit. A1 is the top-left
        ' cell, at x = 78, y = 148.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        ' From here the block also clears the right half. Choosing A1 therefore also clears any
        ' lit position from 5 to 8. The grid holds one selection across both halves, not one per
        ' half.
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' This must come after the clearing block, because that block also resets Button1 itself.
        ' With the order swapped the click would leave nothing lit.
        Button1.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A2. The highlight must stay after the clearing block, as in the A1 handler.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' A2 is in the second row of the first left column, at x = 78, y = 199. This handler
        ' changes only Button2's BackColor. Its caption and ForeColor stay as they are.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from A1 lit: the block turns Button1 SteelBlue, then this line turns Button2
        ' GreenYellow. Exactly one button, Button2, is left lit.
        Button2.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A3 (Button5). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' A3 is at x = 78, y = 250. Button3 and Button4 are missing from the numbering between
        ' Button2 and Button5 because they are the serial buttons, which are not part of the grid.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Clicking A3 while A3 is already lit runs the same steps. Button5 goes SteelBlue in the
        ' block and back to GreenYellow here, so the selection does not change. Both assignments
        ' finish before the handler returns, so only the final colour is painted.
        Button5.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A4 (Button6). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' A4 is the bottom cell of the first left column, at x = 78, y = 301.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' A4 is the last A position in the left half. The next A position, A5, is Button35 in the
        ' right half, far from Button6 in the numbering.
        Button6.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B1 (Button11). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' B1 starts the second left column, at x = 159, y = 148. Column B counts backwards by
        ' name: Button11 is B1, Button10 is B2, Button8 is B3 and Button7 is B4.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' After this line Button11 is the only GreenYellow button, so a search of the 32 for that
        ' colour finds B1. Compare against Color.GreenYellow itself, not Color.FromArgb with the
        ' same values. Color equality also checks whether the colour is a named colour, so those
        ' two would not be equal.
        Button11.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B2 (Button10). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' B2 is at x = 159, y = 199. Button10 is the first number after Button9, the return
        ' button, which is not part of the grid.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' If the lit position was in the right half, for example D8 on Button20, this block clears
        ' it too. All 32 lines run whichever half the old selection was in.
        Button10.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B3 (Button8). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' B3 is at x = 159, y = 250. Button8 is also the button whose caption Button8_Click
        ' toggles. That method writes Text and ForeColor while this one writes BackColor, so the
        ' two never overwrite each other.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from C1 lit: Button15 goes SteelBlue in the block and Button8 goes GreenYellow
        ' here.
        Button8.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B4 (Button7). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' B4 closes column B at x = 159, y = 301, in the lowest row of the left half.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Every run ends here with the same result. Clicking B4 any number of times in a row
        ' leaves B4 lit.
        Button7.BackColor = Color.GreenYellow

    End Sub

    ''' <summary>
    ''' Selects position C1 (Button15). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' C1 is at x = 241, y = 148. Column C also counts down by name: Button15 is C1, Button14
        ' is C2, Button13 is C3 and Button12 is C4.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' This line is the only place C1 is marked, and nothing else records the choice. If
        ' another handler's clearing block runs next, no trace of C1 is left.
        Button15.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C2 (Button14). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' C2 is at x = 241, y = 199. The x comes from column C of the left half and the y from the
        ' second row.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from A5 lit: Button35 is reset near the end of the block, then Button14 lights
        ' here. A single click can move the selection from the right half to the left.
        Button14.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C3 (Button13). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' C3 is at x = 241, y = 250, in the third row of the left half.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Example: after a reset nothing is lit. Clicking C3 runs the block, which changes nothing
        ' visible, and then lights Button13.
        Button13.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C4 (Button12). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' C4 is at x = 241, y = 301. Button12 comes right after Button11 in the numbering, but the
        ' two are B1 and C4, so buttons next to each other by name are not next to each other on
        ' screen.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Nothing in this handler writes to SerialPortCom1 or changes any label. Choosing C4
        ' changes colours only and sends nothing over the port.
        Button12.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D1 (Button19). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ' D1 is at x = 326, y = 148, at the top of the last left column. Column D counts down as
        ' well: Button19 is D1, Button18 is D2, Button17 is D3 and Button16 is D4.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Once D1 is lit, a click on any of the other 31 position buttons turns it back to
        ' SteelBlue, because every clearing block includes Button19.
        Button19.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D2 (Button18). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' D2 is at x = 326, y = 199.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from D1 lit: Button19 goes SteelBlue in the block and Button18 lights here,
        ' moving the selection one row down in the same column.
        Button18.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D3 (Button17). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' D3 is at x = 326, y = 250.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Like every selection handler, this runs on the UI thread between Timer1 ticks. The clock
        ' cannot change anything while the colours are being set.
        Button17.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D4 (Button16). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' D4 is at x = 326, y = 301, the bottom-right cell of the left half. It is the last
        ' position numbered 1 to 4.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' After this line the left half has only D4 lit, and the whole right half is SteelBlue
        ' because its 16 lines also ran above.
        Button16.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A5 (Button35). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        ' A5 is at x = 411, y = 148, the top-left cell of the right half. The position number goes
        ' from 4 to 5 as x moves from 326 to 411.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Button35 is the last line of the block and also gets the highlight, so the two
        ' assignments to it come one after the other. The result is the same as for any other
        ' position: only Button35 stays lit.
        Button35.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A6 (Button34). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        ' A6 is at x = 411, y = 199, in the second row. The same y as A2 gives the number within
        ' the half.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from A2 lit: Button2 goes SteelBlue near the top of the block and Button34 goes
        ' GreenYellow here. A and row 2 stay the same, but the half changes.
        Button34.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A7 (Button33). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        ' A7 is at x = 411, y = 250.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Clicking A7 repeatedly leaves it lit each time, since the clear and the highlight always
        ' run together in this order.
        Button33.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position A8 (Button32). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        ' A8 is at x = 411, y = 301, the bottom of the first right column.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Button32 is A8 and Button31 is B5, so the A column of the right half ends where the B
        ' column begins in the numbering.
        Button32.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B5 (Button31). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        ' B5 is at x = 493, y = 148. In the right half, column B runs Button31 to Button28 for B5
        ' to B8.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' After this line a search for GreenYellow among the 32 finds Button31 alone, which stands
        ' for B5.
        Button31.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B6 (Button30). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        ' B6 is at x = 493, y = 199.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from B5 lit: Button31 is reset in the block and Button30 lights here, one row
        ' down in the same column.
        Button30.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B7 (Button29). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        ' B7 is at x = 493, y = 250.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' None of this handler's lines depend on the previous selection. The result after the
        ' click is always Button29 lit and the other 31 SteelBlue.
        Button29.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position B8 (Button28). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        ' B8 is at x = 493, y = 301, the bottom of the second right column.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' The three serial and navigation buttons, Button3, Button4 and Button9, are not in the
        ' block, so their colours stay the same when B8 is chosen.
        Button28.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C5 (Button27). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ' C5 is at x = 580, y = 148. Right-half column C runs Button27 to Button24 for C5 to C8.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from D8 lit: Button20 is reset in the block and Button27 lights here.
        Button27.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C6 (Button26). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' C6 is at x = 580, y = 199.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' After a reset followed by this click, Button26 is the only coloured position, as if C6
        ' had been picked first after load.
        Button26.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C7 (Button25). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ' C7 is at x = 580, y = 250.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Only BackColor changes here. Text, ForeColor and the serial port state are left as they
        ' were.
        Button25.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position C8 (Button24). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ' C8 is at x = 580, y = 301, the bottom of the third right column.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Button24 is C8 and Button23 is D5, so as in the other columns, the last C position and
        ' the first D position are neighbours in the numbering.
        Button24.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D5 (Button23). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' D5 is at x = 666, y = 148, the top of the last right column. Right-half column D runs
        ' Button23 to Button20 for D5 to D8.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from D1 lit: Button19 is reset in the block and Button23 lights here. The column
        ' stays D and the half changes.
        Button23.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D6 (Button22). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ' D6 is at x = 666, y = 199.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' As in every handler, the result does not depend on which button was lit before. Only
        ' Button22 ends GreenYellow.
        Button22.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D7 (Button21). The highlight must stay after the clearing block.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' D7 is at x = 666, y = 250.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Traced from D8 lit: Button20 is reset in the block and Button21 lights here, one row up.
        Button21.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Selects position D8 (Button20). Here Button8 is cleared after Button10 and Button11, unlike
    ''' the other handlers. Every line in the block sets the same color, so the order within the
    ''' block has no effect. Only the final GreenYellow line has to come last.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        ' D8 is at x = 666, y = 301, the bottom-right cell of the whole grid and the last position
        ' by label. Button20 is the lowest number in the right half, because that half is numbered
        ' from A5 on Button35 downward.
        Button1.BackColor = Color.SteelBlue
        Button2.BackColor = Color.SteelBlue
        Button5.BackColor = Color.SteelBlue
        Button6.BackColor = Color.SteelBlue
        Button7.BackColor = Color.SteelBlue
        Button10.BackColor = Color.SteelBlue
        Button11.BackColor = Color.SteelBlue
        Button8.BackColor = Color.SteelBlue
        Button12.BackColor = Color.SteelBlue
        Button13.BackColor = Color.SteelBlue
        Button14.BackColor = Color.SteelBlue
        Button15.BackColor = Color.SteelBlue
        Button16.BackColor = Color.SteelBlue
        Button17.BackColor = Color.SteelBlue
        Button18.BackColor = Color.SteelBlue
        Button19.BackColor = Color.SteelBlue
        Button20.BackColor = Color.SteelBlue
        Button21.BackColor = Color.SteelBlue
        Button22.BackColor = Color.SteelBlue
        Button23.BackColor = Color.SteelBlue
        Button24.BackColor = Color.SteelBlue
        Button25.BackColor = Color.SteelBlue
        Button26.BackColor = Color.SteelBlue
        Button27.BackColor = Color.SteelBlue
        Button28.BackColor = Color.SteelBlue
        Button29.BackColor = Color.SteelBlue
        Button30.BackColor = Color.SteelBlue
        Button31.BackColor = Color.SteelBlue
        Button32.BackColor = Color.SteelBlue
        Button33.BackColor = Color.SteelBlue
        Button34.BackColor = Color.SteelBlue
        Button35.BackColor = Color.SteelBlue

        ' Must stay after the clearing block, which also resets Button20.
        Button20.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' Live clock. The designer enables Timer1 with a 10 ms interval, so this asks to run about 100
    ''' times a second for as long as the form exists. That includes the time the form is hidden
    ''' behind Form1. A Windows Forms timer ticks on the UI thread, so it never runs at the same
    ''' moment as a click handler and can set Label5 directly.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The 10 ms interval asks for about 100 ticks a second. A displayed time that ends in
        ' whole seconds changes only once a second, so most ticks write the same text Label5
        ' already shows. Now is read once for each assignment.
        Label5.Text = Format(Now, "")    ' 格式化日期时间  
        ' Label5 ends up with this value. Assigning the Date to Text converts it with the current
        ' culture's short date and long time format. The text therefore changes with the machine's
        ' regional settings.
        Label5.Text = Now
    End Sub
End Class
End Namespace
