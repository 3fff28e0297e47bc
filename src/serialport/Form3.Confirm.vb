' Handles one button on a serial control form. It makes sure the serial port is open, then turns a
' typed DC voltage and a typed whole AC value into three-byte frames of the form FB xx FC and
' writes them to the port. The DC voltage picks the middle byte from a table of hex strings, and
' the AC value picks a fixed run of frames. Whether each part sends anything depends on its text
' box check and on the colour or text that Button22 and Button21 already carry. Afterwards the AC
' button takes the DC button's colour, and the DC button may take the AC button's colour back.
Namespace SerialPort
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the port if needed, then sends the DC frame and the AC frames for the typed values. A
    ''' port that can't be opened ends the handler before any checkbox, label or frame is touched.
    ''' </summary>
    Private Sub Button12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If SerialPort1.IsOpen Then
            ' The status text is set when the port was already open or can't be opened, not right
            ' after opening it here.
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
        Else
            ' Opening is tried only when the port reports closed. Any exception thrown by Open
            ' counts as failure.
            Try
                SerialPort1.Open()
            Catch ex As Exception
                StatusBar1.Text = "当前设备连接失败!"
                Exit Sub
            End Try
        End If

        ' The table is rebuilt on every click and holds 266 two-digit hex strings, indices 0 to
        ' 265. The values rise with the index, and some appear at two neighbouring indices, so two
        ' voltages can send the same byte. For example, indices 4 and 5 both give "1A".
        Dim sChannels(265) As String
        sChannels(0) = "16"
        sChannels(1) = "17"
        sChannels(2) = "18"
        sChannels(3) = "19"
        sChannels(4) = "1A"
        sChannels(5) = "1A"
        sChannels(6) = "1B"
        sChannels(7) = "1C"
        sChannels(8) = "1D"
        sChannels(9) = "1E"
        sChannels(10) = "1F"
        sChannels(11) = "20"
        sChannels(12) = "20"
        sChannels(13) = "21"
        sChannels(14) = "22"
        sChannels(15) = "23"
        sChannels(16) = "24"
        sChannels(17) = "25"
        sChannels(18) = "26"
        sChannels(19) = "27"
        sChannels(20) = "27"
        sChannels(21) = "28"
        sChannels(22) = "29"
        sChannels(23) = "2A"
        sChannels(24) = "2B"
        sChannels(25) = "2C"
        sChannels(26) = "2C"
        sChannels(27) = "2D"
        sChannels(28) = "2E"
        sChannels(29) = "2F"
        sChannels(30) = "30"
        sChannels(31) = "31"
        sChannels(32) = "32"
        sChannels(33) = "32"
        sChannels(34) = "33"
        sChannels(35) = "34"
        sChannels(36) = "35"
        sChannels(37) = "36"
        sChannels(38) = "37"
        sChannels(39) = "38"
        sChannels(40) = "39"
        sChannels(41) = "39"
        sChannels(42) = "3A"
        sChannels(43) = "3B"
        sChannels(44) = "3C"
        sChannels(45) = "3D"
        sChannels(46) = "3E"
        sChannels(47) = "3F"
        sChannels(48) = "3F"
        sChannels(49) = "40"
        sChannels(50) = "41"
        sChannels(51) = "42"
        sChannels(52) = "43"
        sChannels(53) = "44"
        sChannels(54) = "44"
        sChannels(55) = "45"
        sChannels(56) = "46"
        sChannels(57) = "47"
        sChannels(58) = "48"
        sChannels(59) = "49"
        sChannels(60) = "4A"
        sChannels(61) = "4A"
        sChannels(62) = "4B"
        sChannels(63) = "4C"
        sChannels(64) = "4D"
        sChannels(65) = "4E"
        sChannels(66) = "4F"
        sChannels(67) = "50"
        sChannels(68) = "51"
        sChannels(69) = "52"
        sChannels(70) = "52"
        sChannels(71) = "53"
        sChannels(72) = "54"
        sChannels(73) = "55"
        sChannels(74) = "56"
        sChannels(75) = "57"
        sChannels(76) = "57"
        sChannels(77) = "58"
        sChannels(78) = "59"
        sChannels(79) = "5A"
        sChannels(80) = "5B"
        sChannels(81) = "5C"
        sChannels(82) = "5D"
        sChannels(83) = "5E"
        sChannels(84) = "5E"
        sChannels(85) = "5F"
        sChannels(86) = "60"
        sChannels(87) = "61"
        sChannels(88) = "62"
        sChannels(89) = "63"
        sChannels(90) = "64"
        sChannels(91) = "64"
        sChannels(92) = "65"
        sChannels(93) = "66"
        sChannels(94) = "67"
        sChannels(95) = "68"
        sChannels(96) = "69"
        sChannels(97) = "6A"
        sChannels(98) = "6A"
        sChannels(99) = "6B"
        sChannels(100) = "6C"
        sChannels(101) = "6D"
        sChannels(102) = "6E"
        sChannels(103) = "6F"
        sChannels(104) = "70"
        sChannels(105) = "70"
        sChannels(106) = "71"
        sChannels(107) = "72"
        sChannels(108) = "73"
        sChannels(109) = "74"
        sChannels(110) = "75"
        sChannels(111) = "76"
        sChannels(112) = "77"
        sChannels(113) = "77"
        sChannels(114) = "78"
        sChannels(115) = "79"
        sChannels(116) = "7A"
        sChannels(117) = "7B"
        sChannels(118) = "7C"
        sChannels(119) = "7D"
        sChannels(120) = "7D"
        sChannels(121) = "7E"
        sChannels(122) = "7F"
        sChannels(123) = "80"
        sChannels(124) = "81"
        sChannels(125) = "82"
        sChannels(126) = "83"
        sChannels(127) = "84"
        sChannels(128) = "84"
        sChannels(129) = "85"
        sChannels(130) = "86"
        sChannels(131) = "87"
        sChannels(132) = "88"
        sChannels(133) = "89"
        sChannels(134) = "8A"
        sChannels(135) = "8A"
        sChannels(136) = "8B"
        sChannels(137) = "8C"
        sChannels(138) = "8D"
        sChannels(139) = "8E"
        sChannels(140) = "8F"
        sChannels(141) = "90"
        sChannels(142) = "91"
        sChannels(143) = "91"
        sChannels(144) = "92"
        sChannels(145) = "93"
        sChannels(146) = "94"
        sChannels(147) = "95"
        sChannels(148) = "96"
        sChannels(149) = "97"
        sChannels(150) = "97"
        sChannels(151) = "98"
        sChannels(152) = "99"
        sChannels(153) = "9A"
        sChannels(154) = "9B"
        sChannels(155) = "9C"
        sChannels(156) = "9D"
        sChannels(157) = "9E"
        sChannels(158) = "9E"
        sChannels(159) = "9F"
        sChannels(160) = "A0"
        sChannels(161) = "A1"
        sChannels(162) = "A2"
        sChannels(163) = "A3"
        sChannels(164) = "A4"
        sChannels(165) = "A5"
        sChannels(166) = "A5"
        sChannels(167) = "A6"
        sChannels(168) = "A7"
        sChannels(169) = "A8"
        sChannels(170) = "A9"
        sChannels(171) = "AA"
        sChannels(172) = "AB"
        sChannels(173) = "AC"
        sChannels(174) = "AC"
        sChannels(175) = "AD"
        sChannels(176) = "AE"
        sChannels(177) = "AF"
        sChannels(178) = "B0"
        sChannels(179) = "B1"
        sChannels(180) = "B2"
        sChannels(181) = "B2"
        sChannels(182) = "B3"
        sChannels(183) = "B4"
        sChannels(184) = "B5"
        sChannels(185) = "B6"
        sChannels(186) = "B7"
        sChannels(187) = "B8"
        sChannels(188) = "B8"
        sChannels(189) = "B9"
        sChannels(190) = "BA"
        sChannels(191) = "BB"
        sChannels(192) = "BC"
        sChannels(193) = "BD"
        sChannels(194) = "BE"
        sChannels(195) = "BF"
        sChannels(196) = "BF"
        sChannels(197) = "C0"
        sChannels(198) = "C1"
        sChannels(199) = "C2"
        sChannels(200) = "C3"
        sChannels(201) = "C4"
        sChannels(202) = "C5"
        sChannels(203) = "C6"
        sChannels(204) = "C6"
        sChannels(205) = "C7"
        sChannels(206) = "C8"
        sChannels(207) = "C9"
        sChannels(208) = "CA"
        sChannels(209) = "CB"
        sChannels(210) = "CB"
        sChannels(211) = "CC"
        sChannels(212) = "CD"
        sChannels(213) = "CE"
        sChannels(214) = "CF"
        sChannels(215) = "D0"
        sChannels(216) = "D1"
        sChannels(217) = "D2"
        sChannels(218) = "D2"
        sChannels(219) = "D3"
        sChannels(220) = "D4"
        sChannels(221) = "D5"
        sChannels(222) = "D6"
        sChannels(223) = "D7"
        sChannels(224) = "D8"
        sChannels(225) = "D8"
        sChannels(226) = "D9"
        sChannels(227) = "DA"
        sChannels(228) = "DB"
        sChannels(229) = "DC"
        sChannels(230) = "DD"
        sChannels(231) = "DE"
        sChannels(232) = "DF"
        sChannels(233) = "DF"
        sChannels(234) = "E0"
        sChannels(235) = "E1"
        sChannels(236) = "E2"
        sChannels(237) = "E3"
        sChannels(238) = "E4"
        sChannels(239) = "E5"
        sChannels(240) = "E5"
        sChannels(241) = "E6"
        sChannels(242) = "E7"
        sChannels(243) = "E8"
        sChannels(244) = "E9"
        sChannels(245) = "EA"
        sChannels(246) = "EB"
        sChannels(247) = "EC"
        sChannels(248) = "EC"
        sChannels(249) = "ED"
        sChannels(250) = "EE"
        sChannels(251) = "EF"
        sChannels(252) = "F0"
        sChannels(253) = "F1"
        sChannels(254) = "F2"
        sChannels(255) = "F3"
        sChannels(256) = "F4"
        sChannels(257) = "F4"
        sChannels(258) = "F5"
        sChannels(259) = "F6"
        sChannels(260) = "F7"
        sChannels(261) = "F8"
        sChannels(262) = "F9"
        sChannels(263) = "F9"
        sChannels(264) = "FA"
        sChannels(265) = "FB"

        ' Both checkboxes are cleared on every click that gets past the port check, whatever is
        ' typed in the boxes.
        CheckBox1.Checked = False : CheckBox2.Checked = False

        ' Val reads only the leading number, so an empty or non-numeric box counts as 0 and is
        ' rejected, while "12.5V" reads as 12.5. A rejected value does not end the handler. It
        ' only turns Button22 black, which is what keeps the DC frame below from being sent, and
        ' the AC part still runs.
        If Val(TextBox1.Text) > 29 Or Val(TextBox1.Text) < 2 Then
            MsgBox("数据输入错，应在 2.0-29V 之间,请重新输入！", MsgBoxStyle.OkOnly, "提示")
            Button22.ForeColor = Color.Black : Button22.Text = "直流DC" : TextBox1.Text = ""
        End If
        ' The DC frame goes out only while Button22's text is red. This handler never sets red, so
        ' that colour must already be in place before the click. A rejected voltage turns it black
        ' just above, so no frame is sent for it.
        If Button22.ForeColor = Color.Red Then
            Button22.Text = "直流输出正常"
            Dim sSend As String
            ' Higher volts give a lower index and so a smaller byte. For example, 12.5 gives 280 -
            ' 125 = 155, which is "9C", so the frame is "FB9CFC". A product that is not whole is
            ' rounded to the nearest index. For example, 12.34 gives 156.6, which becomes 157,
            ' which is "9E". From 28 V up the index stays 0, "16", as Button23 sends there.
            sSend = "FB" + Trim(sChannels(Math.Max(280 - Val(TextBox1.Text) * 10, 0))) + "FC"
            ' The frame string is always six characters, so the array bound is 6 \ 2 - 1 = 2,
            ' which gives three bytes.
            Dim aData(Len(sSend) \ 2 - 1) As Byte, iPos As Integer
            For iPos = 1 To Len(sSend) Step 2
                ' iPos runs 1, 3, 5, so (iPos - 1) / 2 gives the whole indices 0, 1 and 2. Each
                ' pair of characters is read as a hex number, so "FB" becomes 251.
                aData((iPos - 1) / 2) = Val("&H" + Mid(sSend, iPos, 2))
            Next
            ' The frame is written as one block of three bytes, after the rejected-AC message or
            ' before any AC frame.
            SerialPort1.Write(aData, 0, aData.Length)
        End If
        ' Accepts only whole numbers from 0 to 30. On failure the AC label and colour are reset,
        ' and no AC frame is sent this click.
        If Not (Int(Val(TextBox2.Text)) = Val(TextBox2.Text)) Or Val(TextBox2.Text) > 30 Or Val(TextBox2.Text) < 0 Then
            ' An input of 2.5 fails here because Int gives 2, which differs from 2.5. An empty box
            ' reads as 0 and passes.
            MsgBox("交流数据输入错，输入整数,数值范围应输入0-38 V,请重新输入！", MsgBoxStyle.OkOnly, "提示")
            Button21.ForeColor = Color.Black : Button21.Text = "交流AC" : TextBox2.Text = ""
        ElseIf Button21.Text = "交流输出正常" Then
            ' The AC button takes the DC button's colour as it stands after the DC part. For
            ' example, if the voltage was rejected, Button22 is black, so Button21 turns black
            ' even though AC frames are still sent.
            Button21.ForeColor = Button22.ForeColor : Button21.Text = "交流输出正常"
            ' The byte arrays start empty and are sized by ReDim inside each Case before use. Each
            ' frame gets its own array and its own Write call.
            Dim iPos1, iPos2, iPos3, iPos4 As Integer, aData1(), aData2(), aData3(), aData4() As Byte
            Dim sSend1, sSend2, sSend3, sSend4 As String
            ' The leading number the check above read is compared with the Case values, so "07"
            ' and "7V" match Case 7.
            Select Case Val(TextBox2.Text)
                ' Zero sends only the FBFFFC frame and nothing after it.
                Case 0
                    sSend1 = "FBFFFC"
                    ' The bound works out to 2, so the array holds three bytes. The bytes are
                    ' built the same way as the DC frame.
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)
                    '--- 交流 ------
                Case 1
                    ' Cases 1 to 7 first send FBFFFC, then one more frame for each set bit of the
                    ' value, lowest bit first. Bit 0 sends FB10FC, bit 1 sends FB11FC and bit 2
                    ' sends FB12FC. For example, 6 is binary 110, so FB11FC and then FB12FC
                    ' follow.
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 1 sets only bit 0, so this is the single follow-up frame.
                    sSend2 = "FB10FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)
                Case 2
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 2 sets only bit 1, so FB11FC alone follows the FBFFFC frame.
                    sSend2 = "FB11FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)
                Case 3
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 3 is binary 011, so FB10FC goes first and FB11FC after it.
                    sSend2 = "FB10FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)

                    sSend3 = "FB11FC"
                    ReDim aData3((Len(sSend3)) \ 2 - 1)
                    For iPos3 = 1 To Len(sSend3) Step 2
                        aData3((iPos3 - 1) / 2) = Val("&H" + Mid(sSend3, iPos3, 2))
                    Next
                    SerialPort1.Write(aData3, 0, aData3.Length)
                Case 4
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 4 sets only bit 2, so FB12FC alone follows.
                    sSend2 = "FB12FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)
                Case 5
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 5 is binary 101, so FB10FC and FB12FC are sent and FB11FC is skipped.
                    sSend2 = "FB10FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)

                    sSend3 = "FB12FC"
                    ReDim aData3((Len(sSend3)) \ 2 - 1)
                    For iPos3 = 1 To Len(sSend3) Step 2
                        aData3((iPos3 - 1) / 2) = Val("&H" + Mid(sSend3, iPos3, 2))
                    Next
                    SerialPort1.Write(aData3, 0, aData3.Length)
                Case 6
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 6 is binary 110, so FB11FC then FB12FC.
                    sSend2 = "FB11FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)

                    sSend3 = "FB12FC"
                    ReDim aData3((Len(sSend3)) \ 2 - 1)
                    For iPos3 = 1 To Len(sSend3) Step 2
                        aData3((iPos3 - 1) / 2) = Val("&H" + Mid(sSend3, iPos3, 2))
                    Next
                    SerialPort1.Write(aData3, 0, aData3.Length)
                Case 7
                    sSend1 = "FBFFFC"
                    ReDim aData1((Len(sSend1)) \ 2 - 1)
                    For iPos1 = 1 To Len(sSend1) Step 2
                        aData1((iPos1 - 1) / 2) = Val("&H" + Mid(sSend1, iPos1, 2))
                    Next
                    SerialPort1.Write(aData1, 0, aData1.Length)

                    ' Value 7 sets all three bits, so all three follow-up frames go out in the
                    ' order 10, 11, 12, for four writes in all.
                    sSend2 = "FB10FC"
                    ReDim aData2((Len(sSend2)) \ 2 - 1)
                    For iPos2 = 1 To Len(sSend2) Step 2
                        aData2((iPos2 - 1) / 2) = Val("&H" + Mid(sSend2, iPos2, 2))
                    Next
                    SerialPort1.Write(aData2, 0, aData2.Length)

                    sSend3 = "FB11FC"
                    ReDim aData3((Len(sSend3)) \ 2 - 1)
                    For iPos3 = 1 To Len(sSend3) Step 2
                        aData3((iPos3 - 1) / 2) = Val("&H" + Mid(sSend3, iPos3, 2))
                    Next
                    SerialPort1.Write(aData3, 0, aData3.Length)

                    sSend4 = "FB12FC"
                    ReDim aData4((Len(sSend4)) \ 2 - 1)
                    For iPos4 = 1 To Len(sSend4) Step 2
                        aData4((iPos4 - 1) / 2) = Val("&H" + Mid(sSend4, iPos4, 2))
                    Next
                    SerialPort1.Write(aData4, 0, aData4.Length)
                Case 8
                Case 9
                Case 10
                Case 11
                Case 12
                Case 13
                Case 14
                Case 15
                Case 16
                Case 17
                Case 18
                Case 19
                Case 20
                Case 21
                Case 22
                Case 23
                Case 24
                Case 25
                Case 26
                Case 27
                Case 28
                Case 29
                Case 30
            End Select
        End If
        ' When Button22 shows the DC-sent text, it takes Button21's colour. If the AC branch ran,
        ' both colours already match, so nothing changes. If the AC value was rejected, Button21
        ' is black, so Button22 turns black too. This happens even when a DC frame went out this
        ' click.
        If Button22.Text = "直流输出正常" Then Button22.ForeColor = Button21.ForeColor
    End Sub

End Class
End Namespace
