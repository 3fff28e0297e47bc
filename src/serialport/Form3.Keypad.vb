' Each digit handler appends its digit to whichever of TextBox1 and TextBox2 is armed: TextBox1
' when Button22 is red and shows "直流待设", TextBox2 when Button21 is red and shows "交流待设". If both
' are armed, the same digit goes to both. CheckBox1 and CheckBox2 hold a per-box decimal mode. The
' point button turns it on and the digit handlers read it, so the point is never typed as a
' character but produced by dividing by ten. The backspace handler removes the last character of
' each box whose button caption matches. The button captions and colours are only read in these
' handlers, never set.
Namespace SerialPort
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' Both the colour and the caption must match. The two If blocks are independent, so one
        ' key press can extend both boxes.
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                ' In decimal mode the digit is appended and the whole value divided by ten, so
                ' "12" then 2 gives 122 / 10 = 12.2; once the text has a point, later digits are
                ' only appended. Trim removes the leading space Str puts before positive numbers.
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(2))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                ' Outside decimal mode this is plain string concatenation, so leading zeros stay:
                ' "0" then 2 gives "02".
                TextBox1.Text = TextBox1.Text + Trim(Str(2))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            ' Same rule for TextBox2 with CheckBox2. On an empty box in decimal mode, CDbl("2") /
            ' 10 gives "0.2". CDbl throws if the box holds text that does not parse as a number.
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(2))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(2))
            End If
        End If

    End Sub

    ''' <summary>
    ''' Key 3 differs from the key 2 handler only in its digit, so any change to the entry rule has
    ''' to be copied into every digit handler.
    ''' </summary>
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(3))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(3))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(3))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(3))
            End If
        End If
    End Sub

    '文本框输入点.
    Private Sub Button10_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Arms decimal mode for each box whose button caption matches, ignoring ForeColor, unlike
        ' the digit handlers. Nothing here clears the check boxes, and no point is added to the
        ' text.
        If Button22.Text = "直流待设" Then
            CheckBox1.Checked = True
        End If
        If Button21.Text = "交流待设" Then
            CheckBox2.Checked = True
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                ' With decimal mode on and the box holding "3.5", the point is present, so
                ' CDbl("3.54") / 1 = 3.54.
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(4))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(4))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(4))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(4))
            End If
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(5))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(5))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(5))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(5))
            End If
        End If
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(6))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(6))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(6))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(6))
            End If
        End If
    End Sub

    '文本框输入数值0
    Private Sub Button11_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                ' A zero typed right after decimal mode is armed is lost: "5" gives CDbl("50") /
                ' 10 = 5. A zero after the point also vanishes, because "1.20" converts back to
                ' 1.2.
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(0))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(0))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(0))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(0))
            End If
        End If
    End Sub
    '文本框输入数值7
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(7))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(7))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(7))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(7))
            End If
        End If
    End Sub

    '文本框输入数值8
    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                ' The text is rebuilt from a Double each time, so the box shows the number's
                ' default string form rather than the exact keys pressed.
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(8))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(8))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(8))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(8))
            End If
        End If
    End Sub

    '文本框输入数值9
    Private Sub Button9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If (Button22.ForeColor = Color.Red And Button22.Text = "直流待设") Then
            If CheckBox1.Checked = True Then
                ' With the box empty in decimal mode, CDbl("9") / 10 gives 0.9.
                TextBox1.Text = CDbl(TextBox1.Text + Trim(Str(9))) / If(InStr(TextBox1.Text, ".") > 0, 1, 10)
            Else
                TextBox1.Text = TextBox1.Text + Trim(Str(9))
            End If
        End If

        If (Button21.ForeColor = Color.Red And Button21.Text = "交流待设") Then
            If CheckBox2.Checked = True Then
                TextBox2.Text = CDbl(TextBox2.Text + Trim(Str(9))) / If(InStr(TextBox2.Text, ".") > 0, 1, 10)
            Else
                TextBox2.Text = TextBox2.Text + Trim(Str(9))
            End If
        End If
    End Sub

    ''文本框逐个删除
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        Dim i As Integer            '定义字串所需单元格
        Dim j As Integer
        ' Both lengths are taken before either box is changed, so trimming one box cannot affect
        ' the other's count.
        i = Len(TextBox1.Text)      '确定字串长度
        j = Len(TextBox2.Text)
        '逐个删除顺序
        If i >= 1 And Button22.Text = "直流待设" Then
            ' The i >= 1 guard keeps Mid from getting a negative length on an empty box. CheckBox1
            ' stays checked, so deleting "12.5" back to "12" and pressing 5 still gives 125 / 10 =
            ' 12.5.
            TextBox1.Text = Mid(TextBox1.Text, 1, i - 1)
        End If

        ' TextBox2 is trimmed under the same rule. Like the point button, this check reads only
        ' the caption, not the colour.
        If j >= 1 And Button21.Text = "交流待设" Then
            TextBox2.Text = Mid(TextBox2.Text, 1, j - 1)
        End If
    End Sub

End Class
End Namespace
