' A numeric keypad screen: the digit buttons append their digit to TextBox1, Button10 removes the
' last character, and Timer1 keeps comparing the whole text with two fixed codes. Button12 is
' enabled only while the text exactly matches one of them, and it hides this form and shows Form1.
' The code is checked only on Timer1 ticks, never in the key handlers.
Namespace SerialPort
Public Class Form2
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Str gives a non-negative number a leading space, so Trim$ is needed to append only the
        ' digit, e.g. Str(1) is " 1" and "12" becomes "121".
        TextBox1.Text += Trim$(Str(1))
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        TextBox1.Text += Trim$(Str(2))
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        TextBox1.Text += Trim$(Str(3))
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        TextBox1.Text += Trim$(Str(4))
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        TextBox1.Text += Trim$(Str(5))
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        TextBox1.Text += Trim$(Str(6))
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        TextBox1.Text += Trim$(Str(7))
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        TextBox1.Text += Trim$(Str(8))
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        TextBox1.Text += Trim$(Str(9))
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Button11 is the zero key.
        TextBox1.Text += Trim$(Str(0))
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim a As Int32
        a = Len(TextBox1.Text)
        ' An empty box has length 0, and Mid$ with a length of -1 would throw, so that case only
        ' keeps the box empty; "123" has length 3 and becomes "12".
        If a <> 0 Then
            TextBox1.Text = Mid$(Me.TextBox1.Text, 1, a - 1)
        Else
            TextBox1.Text = ""
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' The form is hidden rather than closed, so its typed text remains, and Form1 is shown
        ' through its default instance.
        Me.Hide()
        Form1.Show()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The match must be exact, so any extra digit disables the button again on the next tick
        ' until it is deleted.
        If TextBox1.Text = "2735999" Or TextBox1.Text = "888888" Then
            Button12.Enabled = True
            Me.Button12.ForeColor = Color.Green
        Else
            Button12.Enabled = False
            Me.Button12.ForeColor = Color.White
        End If


    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace
