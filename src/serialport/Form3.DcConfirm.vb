Imports System.IO.Ports


Imports System.Timers

Namespace SerialPort
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Resets the input button, makes sure the port is open, checks the voltage and sends the
    ''' framed command for it twice.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        ' Setting the text back to "直流DC输入" and the colour to black takes the button out of the
        ' red "直流待设" state. The keypad, decimal-point and delete handlers test for that state, so
        ' later presses of those buttons no longer change TextBox1.
        Button22.Text = "直流DC输入"
        Button22.ForeColor = Color.Black
        ' Hiding this button means a second press cannot follow until the button is made visible
        ' again.
        Button23.Visible = False
        ' If the port cannot be opened, the status bar says so and the handler ends before the
        ' check boxes are cleared or anything is sent.
        If SerialPort1.IsOpen Then
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"

        Else
            ' Open is tried only when the port is closed, and any exception it throws, such as for
            ' a missing or busy port, is caught here.
            Try
                SerialPort1.Open()
            Catch ex As Exception
                StatusBar1.Text = "当前设备连接失败!"
                Exit Sub
            End Try
        End If
        ' Codes fall as the voltage rises because the index counts down from 280 tenths. Repeated
        ' neighbours, such as indices 4 and 5 both "1A", make 27.6 V and 27.5 V send the same
        ' byte.
        Dim CMD1(265) As String
        ' Table index i stands for 28.0 minus i/10 volts, so index 0 is 28.0 V, index 259 is 2.1 V
        ' and index 265 is 1.5 V. The accepted range reaches only indices 0 to 259, so indices 260
        ' to 265 are never chosen.
        CMD1(0) = "16"
        CMD1(1) = "17"
        CMD1(2) = "18"
        CMD1(3) = "19"
        CMD1(4) = "1A"
        CMD1(5) = "1A"
        CMD1(6) = "1B"
        CMD1(7) = "1C"
        CMD1(8) = "1D"
        CMD1(9) = "1E"
        CMD1(10) = "1F"
        CMD1(11) = "20"
        CMD1(12) = "20"
        CMD1(13) = "21"
        CMD1(14) = "22"
        CMD1(15) = "23"
        CMD1(16) = "24"
        CMD1(17) = "25"
        CMD1(18) = "26"
        CMD1(19) = "27"
        CMD1(20) = "27"
        CMD1(21) = "28"
        CMD1(22) = "29"
        CMD1(23) = "2A"
        CMD1(24) = "2B"
        CMD1(25) = "2C"
        CMD1(26) = "2C"
        CMD1(27) = "2D"
        CMD1(28) = "2E"
        CMD1(29) = "2F"
        CMD1(30) = "30"
        CMD1(31) = "31"
        CMD1(32) = "32"
        CMD1(33) = "32"
        CMD1(34) = "33"
        CMD1(35) = "34"
        CMD1(36) = "35"
        CMD1(37) = "36"
        CMD1(38) = "37"
        CMD1(39) = "38"
        CMD1(40) = "39"
        CMD1(41) = "39"
        CMD1(42) = "3A"
        CMD1(43) = "3B"
        CMD1(44) = "3C"
        CMD1(45) = "3D"
        CMD1(46) = "3E"
        CMD1(47) = "3F"
        CMD1(48) = "3F"
        CMD1(49) = "40"
        CMD1(50) = "41"
        CMD1(51) = "42"
        CMD1(52) = "43"
        CMD1(53) = "44"
        CMD1(54) = "44"
        CMD1(55) = "45"
        CMD1(56) = "46"
        CMD1(57) = "47"
        CMD1(58) = "48"
        CMD1(59) = "49"
        CMD1(60) = "4A"
        CMD1(61) = "4A"
        CMD1(62) = "4B"
        CMD1(63) = "4C"
        CMD1(64) = "4D"
        CMD1(65) = "4E"
        CMD1(66) = "4F"
        CMD1(67) = "50"
        CMD1(68) = "51"
        CMD1(69) = "52"
        CMD1(70) = "52"
        CMD1(71) = "53"
        CMD1(72) = "54"
        CMD1(73) = "55"
        CMD1(74) = "56"
        CMD1(75) = "57"
        CMD1(76) = "57"
        CMD1(77) = "58"
        CMD1(78) = "59"
        CMD1(79) = "5A"
        CMD1(80) = "5B"
        CMD1(81) = "5C"
        CMD1(82) = "5D"
        CMD1(83) = "5E"
        CMD1(84) = "5E"
        CMD1(85) = "5F"
        CMD1(86) = "60"
        CMD1(87) = "61"
        CMD1(88) = "62"
        CMD1(89) = "63"
        CMD1(90) = "64"
        CMD1(91) = "64"
        CMD1(92) = "65"
        CMD1(93) = "66"
        CMD1(94) = "67"
        CMD1(95) = "68"
        CMD1(96) = "69"
        CMD1(97) = "6A"
        CMD1(98) = "6A"
        CMD1(99) = "6B"
        CMD1(100) = "6C"
        CMD1(101) = "6D"
        CMD1(102) = "6E"
        CMD1(103) = "6F"
        CMD1(104) = "70"
        CMD1(105) = "70"
        CMD1(106) = "71"
        CMD1(107) = "72"
        CMD1(108) = "73"
        CMD1(109) = "74"
        CMD1(110) = "75"
        CMD1(111) = "76"
        CMD1(112) = "77"
        CMD1(113) = "77"
        CMD1(114) = "78"
        CMD1(115) = "79"
        CMD1(116) = "7A"
        CMD1(117) = "7B"
        CMD1(118) = "7C"
        CMD1(119) = "7D"
        CMD1(120) = "7D"
        CMD1(121) = "7E"
        CMD1(122) = "7F"
        CMD1(123) = "80"
        CMD1(124) = "81"
        CMD1(125) = "82"
        CMD1(126) = "83"
        CMD1(127) = "84"
        CMD1(128) = "84"
        CMD1(129) = "85"
        CMD1(130) = "86"
        CMD1(131) = "87"
        CMD1(132) = "88"
        CMD1(133) = "89"
        CMD1(134) = "8A"
        CMD1(135) = "8A"
        CMD1(136) = "8B"
        CMD1(137) = "8C"
        CMD1(138) = "8D"
        CMD1(139) = "8E"
        CMD1(140) = "8F"
        CMD1(141) = "90"
        CMD1(142) = "91"
        CMD1(143) = "91"
        CMD1(144) = "92"
        CMD1(145) = "93"
        CMD1(146) = "94"
        CMD1(147) = "95"
        CMD1(148) = "96"
        CMD1(149) = "97"
        CMD1(150) = "97"
        CMD1(151) = "98"
        CMD1(152) = "99"
        CMD1(153) = "9A"
        CMD1(154) = "9B"
        CMD1(155) = "9C"
        CMD1(156) = "9D"
        CMD1(157) = "9E"
        CMD1(158) = "9E"
        CMD1(159) = "9F"
        CMD1(160) = "A0"
        CMD1(161) = "A1"
        CMD1(162) = "A2"
        CMD1(163) = "A3"
        CMD1(164) = "A4"
        CMD1(165) = "A5"
        CMD1(166) = "A5"
        CMD1(167) = "A6"
        CMD1(168) = "A7"
        CMD1(169) = "A8"
        CMD1(170) = "A9"
        CMD1(171) = "AA"
        CMD1(172) = "AB"
        CMD1(173) = "AC"
        CMD1(174) = "AC"
        CMD1(175) = "AD"
        CMD1(176) = "AE"
        CMD1(177) = "AF"
        CMD1(178) = "B0"
        CMD1(179) = "B1"
        CMD1(180) = "B2"
        CMD1(181) = "B2"
        CMD1(182) = "B3"
        CMD1(183) = "B4"
        CMD1(184) = "B5"
        CMD1(185) = "B6"
        CMD1(186) = "B7"
        CMD1(187) = "B8"
        CMD1(188) = "B8"
        CMD1(189) = "B9"
        CMD1(190) = "BA"
        CMD1(191) = "BB"
        CMD1(192) = "BC"
        CMD1(193) = "BD"
        CMD1(194) = "BE"
        CMD1(195) = "BF"
        CMD1(196) = "BF"
        CMD1(197) = "C0"
        CMD1(198) = "C1"
        CMD1(199) = "C2"
        CMD1(200) = "C3"
        CMD1(201) = "C4"
        CMD1(202) = "C5"
        CMD1(203) = "C6"
        CMD1(204) = "C6"
        CMD1(205) = "C7"
        CMD1(206) = "C8"
        CMD1(207) = "C9"
        CMD1(208) = "CA"
        CMD1(209) = "CB"
        CMD1(210) = "CB"
        CMD1(211) = "CC"
        CMD1(212) = "CD"
        CMD1(213) = "CE"
        CMD1(214) = "CF"
        CMD1(215) = "D0"
        CMD1(216) = "D1"
        CMD1(217) = "D2"
        CMD1(218) = "D2"
        CMD1(219) = "D3"
        CMD1(220) = "D4"
        CMD1(221) = "D5"
        CMD1(222) = "D6"
        CMD1(223) = "D7"
        CMD1(224) = "D8"
        CMD1(225) = "D8"
        CMD1(226) = "D9"
        CMD1(227) = "DA"
        CMD1(228) = "DB"
        CMD1(229) = "DC"
        CMD1(230) = "DD"
        CMD1(231) = "DE"
        CMD1(232) = "DF"
        CMD1(233) = "DF"
        CMD1(234) = "E0"
        CMD1(235) = "E1"
        CMD1(236) = "E2"
        CMD1(237) = "E3"
        CMD1(238) = "E4"
        CMD1(239) = "E5"
        CMD1(240) = "E5"
        CMD1(241) = "E6"
        CMD1(242) = "E7"
        CMD1(243) = "E8"
        CMD1(244) = "E9"
        CMD1(245) = "EA"
        CMD1(246) = "EB"
        CMD1(247) = "EC"
        CMD1(248) = "EC"
        CMD1(249) = "ED"
        CMD1(250) = "EE"
        CMD1(251) = "EF"
        CMD1(252) = "F0"
        CMD1(253) = "F1"
        CMD1(254) = "F2"
        CMD1(255) = "F3"
        CMD1(256) = "F4"
        CMD1(257) = "F4"
        CMD1(258) = "F5"
        CMD1(259) = "F6"
        CMD1(260) = "F7"
        CMD1(261) = "F8"
        CMD1(262) = "F9"
        CMD1(263) = "F9"
        CMD1(264) = "FA"
        CMD1(265) = "FB"
        ' Both check boxes are cleared on every press, even when the input is then rejected.
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        ' Val reads only the leading number, so "12V" compares as 12 and text with no leading
        ' number compares as 0.
        If Val(TextBox1.Text) > 36 Then
            ' The message box is modal, so the reset and exit below run only after the user closes
            ' it.
            MsgBox("数据输入错，应低于36V ,请重新输入！", MsgBoxStyle.OkOnly, "提示")
            ' These lines repeat the reset done at the start of the handler, so the buttons end in
            ' the same state as they do after an accepted value.
            Button22.ForeColor = Color.Black
            Button22.Text = "直流DC输入"
            Button23.Visible = False
            ' The rejected value sends nothing; the cleared text would read as 0 in the checks
            ' below.
            TextBox1.Text = ""
            Exit Sub
        End If
        ' The three ranges (below 2.1, from 2.1 up to 28, and from 28 to 36) do not overlap, and
        ' values above 36 have already left the handler, so an accepted value sends exactly one
        ' frame pair. The fixed code F6 in this branch equals CMD1(259), the 2.1 V entry. Anything
        ' lower therefore sends the 2.1 V code, including negatives and the 0 that empty or
        ' non-numeric text reads as.
        If Val(TextBox1.Text) < 2.1 Then
            '直流1
            Dim msgtosent1 As String = "FBF6FC"
            ' The upper bound is the pair count minus one, so a six-character string gives three
            ' bytes, at indices 0 to 2.
            Dim buffer1(0 To (Len(msgtosent1) \ 2) - 1) As Byte
            Dim iPos As Integer
            ' Each pair of hex digits becomes one byte, so "FB16FC" gives &HFB, &H16, &HFC. Every
            ' frame here is three bytes: FB, the code, then FC.
            For iPos = 1 To Len(msgtosent1) Step 2
                ' For iPos 1, 3 and 5, the expression (iPos - 1) / 2 gives exactly 0, 1 and 2, so
                ' CInt does no rounding here.
                buffer1(CInt((iPos - 1) / 2)) = CByte(Val("&H" & Mid$(msgtosent1, iPos, 2)))
            Next iPos
            ' The same frame is written twice in a row, and no reply is read between the writes.
            SerialPort1.Write(buffer1, 0, buffer1.Length())

            SerialPort1.Write(buffer1, 0, buffer1.Length())
        End If
        '直流电源设置
        If Val(TextBox1.Text) >= 28 And Val(TextBox1.Text) <= 36 Then
            '直流1
            Dim msgtosent1 As String = "FB16FC"
            ' Code 16 is the same byte as CMD1(0), the 28.0 V entry, so every value from 28 to 36
            ' sends the same frame as 28.0 V.
            Dim buffer1(0 To (Len(msgtosent1) \ 2) - 1) As Byte
            Dim iPos As Integer
            For iPos = 1 To Len(msgtosent1) Step 2
                buffer1(CInt((iPos - 1) / 2)) = CByte(Val("&H" & Mid$(msgtosent1, iPos, 2)))
            Next iPos
            ' Writing a byte array sends the bytes unchanged, whatever the port's Encoding setting
            ' is.
            SerialPort1.Write(buffer1, 0, buffer1.Length())

            SerialPort1.Write(buffer1, 0, buffer1.Length())
        End If
        ' The table index is 280 minus ten times the volts, and CInt rounds it to the nearest
        ' whole number, with halves going to the even one. For example, 12.5 V gives index 155 and
        ' code 9C, so the frame is FB 9C FC. 12.34 V gives 156.6, which becomes index 157 and code
        ' 9E, so hundredths fold into the nearest tenth. Val always treats a period as the decimal
        ' point, so a value written with a comma separator is read only up to the comma.
        If (Val(TextBox1.Text) >= 2.1) And (Val(TextBox1.Text) < 28) Then
            '直流1
            Dim msgtosent1 As String = "FB" & Trim(CMD1(CInt(280 - (Val(TextBox1.Text) * 10)))) & "FC"
            Dim buffer1(0 To (Len(msgtosent1) \ 2) - 1) As Byte
            Dim iPos As Integer
            For iPos = 1 To Len(msgtosent1) Step 2
                buffer1(CInt((iPos - 1) / 2)) = CByte(Val("&H" & Mid$(msgtosent1, iPos, 2)))
            Next iPos
            SerialPort1.Write(buffer1, 0, buffer1.Length())

            SerialPort1.Write(buffer1, 0, buffer1.Length())
        End If
    End Sub
End Class
End Namespace
