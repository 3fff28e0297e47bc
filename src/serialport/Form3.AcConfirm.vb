Namespace SerialPort
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Click handler for Button24. It opens the port if needed, checks TextBox2, and sends the
    ''' frame set for the typed value. It then resends the switch-on frame for each group whose
    ''' button reads as on. Every frame is three bytes: FB, one command byte, FC.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click

        '非指令打开串口

        If SerialPort1.IsOpen Then
            ' Only the already-open branch sets this success text. After a successful Open in the
            ' Else branch, the status bar keeps whatever it showed before the click.
            StatusBar1.Text = "当前设备连接成功!系统控制处于正常状态！"
        Else
            ' If the port can't be opened, the handler stops here and no frame is written.
            Try
                ' Open runs only when IsOpen is False. The first click that finds the port closed
                ' opens it, and later clicks reuse it. Calling Open on a port that is already open
                ' would throw, and the IsOpen check keeps that from happening.
                SerialPort1.Open()
            Catch ex As Exception
                ' Any exception type lands here. The exception detail is dropped, and only this
                ' fixed failure text is shown.
                StatusBar1.Text = "当前设备连接失败!"
                ' Leaving here also skips the Button21 and Button24 reset below. A failed open
                ' therefore leaves both buttons as they were, with Button24 still visible.
                Exit Sub
            End Try
        End If


        ' Button21 and Button24 are reset before the range check, so Button24 ends up hidden
        ' whether the input is accepted or rejected.
        Button21.Text = "交流AC输入"
        ' In this handler, red is applied only to Button27 through Button30. So Button21 always
        ' ends black after a click that gets past the port check.
        Button21.ForeColor = System.Drawing.Color.Black
        Button24.Visible = False

        ' Val reads the leading number and drops spaces, so empty or non-numeric text gives 0 and
        ' passes. Only values above 30 or below 0 are rejected, and 30.5 counts as above 30.
        If Val(TextBox2.Text) > 30 Or Val(TextBox2.Text) < 0 Then
            ' After this message no voltage frame is sent, but the group resend at the end of the
            ' handler still runs.
            MsgBox("交流数据输入错，输入整数,数值范围应输入0-30V,请重新输入！", , "提示")
            ' MsgBox is modal. These resets, the clearing of TextBox2 and the group resend all
            ' wait until the user closes the message.
            Button21.ForeColor = System.Drawing.Color.Black
            Button21.Text = "交流AC输入"
            Button24.Visible = False
            ' With TextBox2 now empty, clicking again without typing gives Val 0. That passes the
            ' range check but matches no Case, so only group frames can go out.
            TextBox2.Text = ""

        Else

            ' Matching is on the exact text, not on the Val result, so only the strings "0" to
            ' "30" send voltage frames. Text such as "05", " 5", "5.0", "3 0" or "" passes
            ' the range check, matches no Case and sends nothing here; the group resend still
            ' runs.
            Select Case TextBox2.Text
                ' Every Case writes FBFFFC first and then one frame per set bit of the value,
                ' lowest bit first. FB10FC is 1, FB11FC is 2, FB12FC is 4, FB13FC is 8 and FB14FC
                ' is 16. A Case added or edited here has to follow the same encoding. The five bit
                ' frames can express 0 to 31, and the range check stops at 30.
                Case "0"
                    ' Every frame in this handler gets its own string and byte-array locals. Each
                    ' is built by the same inline loop that turns six hex characters into three
                    ' bytes.
                    Dim str1 As String
                    ' FBFFFC converts to the bytes 251, 255, 252 and opens every voltage sequence.
                    str1 = "FBFFFC"
                    ' The array holds Len \ 2 bytes, so a 6-character string gives indices 0 to 2.
                    ' The string must have even length. With 7 characters the loop reaches i = 7
                    ' and writes index 3, which is past the upper bound of 2.
                    Dim bytearr1(0 To Len(str1) \ 2 - 1) As Byte
                    ' Mid is 1-based, so the loop starts at 1. It stops at the first character of
                    ' the last pair, which is 5 for a six-character string.
                    For i As Integer = 1 To Len(str1) Step 2
                        ' With i = 1, 3, 5 the pairs "FB", "FF", "FC" land in indices 0, 1, 2. For
                        ' "FB10FC" the bytes are 251, 16, 252. Val returns a Double that is
                        ' narrowed to Byte, so each pair must stay within 00 to FF; the implicit
                        ' narrowing compiles only with Option Strict Off.
                        bytearr1((i - 1) \ 2) = Val("&H" & Mid(str1, i, 2))
                    Next
                    ' Write sends the whole array from offset 0 and throws if the port is not open
                    ' at this point.
                    SerialPort1.Write(bytearr1, 0, bytearr1.Length)

                    ' Value 0 sets no bit, so FBFFFC is the only frame this Case sends.
                    SerialPort1.Write(bytearr1, 0, bytearr1.Length)

                ' 1 is binary 00001, so the only bit frame is FB10FC.
                Case "1"
                    ' In this Case the FBFFFC frame is written once, while Case 0 writes it twice.
                    ' The bit frame that follows is written twice.
                    Dim str2 As String
                    str2 = "FBFFFC"
                    Dim bytearr2(0 To Len(str2) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str2) Step 2
                        bytearr2((i - 1) \ 2) = Val("&H" & Mid(str2, i, 2))
                    Next
                    ' This single write is the only time Case 1 sends FBFFFC.
                    SerialPort1.Write(bytearr2, 0, bytearr2.Length)

                    ' The bit frame follows FBFFFC, matching the order used in every Case.
                    Dim str10 As String
                    ' FB10FC converts to 251, 16, 252. The five bit frames differ only in the
                    ' middle byte, which runs from 16 for FB10FC to 20 for FB14FC.
                    str10 = "FB10FC"
                    Dim bytearr10(0 To Len(str10) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str10) Step 2
                        bytearr10((i - 1) \ 2) = Val("&H" & Mid(str10, i, 2))
                    Next

                    ' The two identical writes put the same three bytes on the line twice, six
                    ' bytes in all for this frame.
                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)
                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)
                ' 2 is binary 00010, so the only bit frame is FB11FC.
                Case "2"
                    ' As in Case 1, FBFFFC goes out once and the bit frame twice, for 3 + 6 = 9
                    ' bytes.
                    Dim str3 As String
                    str3 = "FBFFFC"
                    Dim bytearr3(0 To Len(str3) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str3) Step 2
                        bytearr3((i - 1) \ 2) = Val("&H" & Mid(str3, i, 2))
                    Next
                    ' FBFFFC is written once here, the same as in Case 1.
                    SerialPort1.Write(bytearr3, 0, bytearr3.Length)

                    Dim str11 As String
                    ' FB11FC converts to 251, 17, 252.
                    str11 = "FB11FC"
                    Dim bytearr11(0 To Len(str11) \ 2 - 1) As Byte
                    ' At i = 1 the pair "FB" becomes 251 at index 0. At i = 3 the pair "11"
                    ' becomes 17 at index 1. At i = 5 the pair "FC" becomes 252 at index 2.
                    For i As Integer = 1 To Len(str11) Step 2
                        bytearr11((i - 1) \ 2) = Val("&H" & Mid(str11, i, 2))
                    Next

                    ' All writes go to one port in statement order, so the bytes on the line
                    ' follow the order of these calls.
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)

                ' 3 = 1 + 2, so the bit frames are FB10FC then FB11FC.
                Case "3"
                    ' Here FBFFFC and both bit frames are each written twice: 3 frames × 2 writes
                    ' × 3 bytes gives 18 bytes.
                    Dim str4 As String
                    str4 = "FBFFFC"
                    Dim bytearr4(0 To Len(str4) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str4) Step 2
                        bytearr4((i - 1) \ 2) = Val("&H" & Mid(str4, i, 2))
                    Next
                    SerialPort1.Write(bytearr4, 0, bytearr4.Length)
                    ' This second write of FBFFFC is the one that Case 1 and Case 2 do not have.
                    SerialPort1.Write(bytearr4, 0, bytearr4.Length)

                    ' Each Case body is its own block scope, so str10 and bytearr10 here do not
                    ' clash with the same names in Case "1".
                    Dim str10 As String
                    str10 = "FB10FC"
                    Dim bytearr10(0 To Len(str10) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str10) Step 2
                        bytearr10((i - 1) \ 2) = Val("&H" & Mid(str10, i, 2))
                    Next

                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)
                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)

                    ' FB11FC comes after FB10FC, keeping the lowest-bit-first order that every
                    ' Case follows.
                    Dim str11 As String
                    str11 = "FB11FC"
                    Dim bytearr11(0 To Len(str11) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str11) Step 2
                        bytearr11((i - 1) \ 2) = Val("&H" & Mid(str11, i, 2))
                    Next

                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)

                ' 4 is binary 00100, so the only bit frame is FB12FC.
                Case "4"
                    ' FBFFFC is written twice and then FB12FC twice, 12 bytes in all.
                    Dim str5 As String
                    str5 = "FBFFFC"
                    Dim bytearr5(0 To Len(str5) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str5) Step 2
                        bytearr5((i - 1) \ 2) = Val("&H" & Mid(str5, i, 2))
                    Next
                    ' Both FBFFFC writes come before any bit frame, so the opening frame is never
                    ' split from its repeat.
                    SerialPort1.Write(bytearr5, 0, bytearr5.Length)
                    SerialPort1.Write(bytearr5, 0, bytearr5.Length)

                    Dim str12 As String
                    ' FB12FC converts to 251, 18, 252, the frame for bit value 4.
                    str12 = "FB12FC"
                    Dim bytearr12(0 To Len(str12) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str12) Step 2
                        bytearr12((i - 1) \ 2) = Val("&H" & Mid(str12, i, 2))
                    Next

                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)
                ' 5 = 1 + 4, so the bit frames are FB10FC and FB12FC.
                Case "5"
                    ' Three frames, each written twice, send 18 bytes.
                    Dim str6 As String
                    str6 = "FBFFFC"
                    Dim bytearr6(0 To Len(str6) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str6) Step 2
                        bytearr6((i - 1) \ 2) = Val("&H" & Mid(str6, i, 2))
                    Next
                    SerialPort1.Write(bytearr6, 0, bytearr6.Length)
                    SerialPort1.Write(bytearr6, 0, bytearr6.Length)
                    Dim str10 As String
                    str10 = "FB10FC"
                    Dim bytearr10(0 To Len(str10) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str10) Step 2
                        bytearr10((i - 1) \ 2) = Val("&H" & Mid(str10, i, 2))
                    Next

                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)
                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)


                    ' FB11FC is skipped because bit value 2 is not part of 5. Only frames for set
                    ' bits are sent.
                    Dim str12 As String
                    str12 = "FB12FC"
                    Dim bytearr12(0 To Len(str12) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str12) Step 2
                        bytearr12((i - 1) \ 2) = Val("&H" & Mid(str12, i, 2))
                    Next
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)


                ' 6 = 2 + 4, so the bit frames are FB11FC and FB12FC.
                Case "6"
                    ' Bit value 1 is clear in 6, so unlike Case 5 no FB10FC frame appears.
                    Dim str7 As String
                    str7 = "FBFFFC"
                    Dim bytearr7(0 To Len(str7) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str7) Step 2
                        bytearr7((i - 1) \ 2) = Val("&H" & Mid(str7, i, 2))
                    Next
                    SerialPort1.Write(bytearr7, 0, bytearr7.Length)
                    SerialPort1.Write(bytearr7, 0, bytearr7.Length)
                    Dim str11 As String
                    str11 = "FB11FC"
                    Dim bytearr11(0 To Len(str11) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str11) Step 2
                        bytearr11((i - 1) \ 2) = Val("&H" & Mid(str11, i, 2))
                    Next
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)


                    ' This FB12FC block has the same text as the one in Case 5. Only its place in
                    ' the sequence depends on the value.
                    Dim str12 As String
                    str12 = "FB12FC"
                    Dim bytearr12(0 To Len(str12) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str12) Step 2
                        bytearr12((i - 1) \ 2) = Val("&H" & Mid(str12, i, 2))
                    Next
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)
                ' 7 = 1 + 2 + 4, so the bit frames are 10, 11 and 12.
                Case "7"
                    ' Four frames, each written twice, send 24 bytes, the most of any Case below
                    ' 8.
                    Dim str8 As String
                    str8 = "FBFFFC"
                    Dim bytearr8(0 To Len(str8) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str8) Step 2
                        bytearr8((i - 1) \ 2) = Val("&H" & Mid(str8, i, 2))
                    Next
                    SerialPort1.Write(bytearr8, 0, bytearr8.Length)
                    SerialPort1.Write(bytearr8, 0, bytearr8.Length)
                    Dim str10 As String
                    str10 = "FB10FC"
                    Dim bytearr10(0 To Len(str10) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str10) Step 2
                        bytearr10((i - 1) \ 2) = Val("&H" & Mid(str10, i, 2))
                    Next
                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)
                    SerialPort1.Write(bytearr10, 0, bytearr10.Length)
                    Dim str11 As String
                    str11 = "FB11FC"
                    Dim bytearr11(0 To Len(str11) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str11) Step 2
                        bytearr11((i - 1) \ 2) = Val("&H" & Mid(str11, i, 2))
                    Next
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)
                    SerialPort1.Write(bytearr11, 0, bytearr11.Length)
                    ' FB12FC closes the sequence because 7 has neither bit value 8 nor 16.
                    Dim str12 As String
                    str12 = "FB12FC"
                    Dim bytearr12(0 To Len(str12) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str12) Step 2
                        bytearr12((i - 1) \ 2) = Val("&H" & Mid(str12, i, 2))
                    Next
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)
                    SerialPort1.Write(bytearr12, 0, bytearr12.Length)


                ' 8 is binary 01000, so the only bit frame is FB13FC.
                Case "8"
                    ' The suffixes on str13 and bytearr13 do not follow the frame. Here they hold
                    ' FBFFFC, and str15 below holds FB13FC.
                    Dim str13 As String
                    str13 = "FBFFFC"
                    Dim bytearr13(0 To Len(str13) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str13) Step 2
                        bytearr13((i - 1) \ 2) = Val("&H" & Mid(str13, i, 2))
                    Next
                    SerialPort1.Write(bytearr13, 0, bytearr13.Length)
                    ' FBFFFC is written twice before FB13FC, so Case 8 sends 12 bytes in all.
                    SerialPort1.Write(bytearr13, 0, bytearr13.Length)

                    Dim str15 As String
                    ' FB13FC converts to 251, 19, 252, the frame for bit value 8.
                    str15 = "FB13FC"
                    Dim bytearr15(0 To Len(str15) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str15) Step 2
                        bytearr15((i - 1) \ 2) = Val("&H" & Mid(str15, i, 2))
                    Next
                    SerialPort1.Write(bytearr15, 0, bytearr15.Length)
                    SerialPort1.Write(bytearr15, 0, bytearr15.Length)
                ' 9 = 1 + 8, so the bit frames are 10 and 13.
                Case "9"
                    ' The suffixes are labels only: str16 holds FBFFFC, str17 holds FB10FC and
                    ' str18 holds FB13FC.
                    Dim str16 As String
                    str16 = "FBFFFC"
                    Dim bytearr16(0 To Len(str16) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str16) Step 2
                        bytearr16((i - 1) \ 2) = Val("&H" & Mid(str16, i, 2))
                    Next
                    SerialPort1.Write(bytearr16, 0, bytearr16.Length)
                    SerialPort1.Write(bytearr16, 0, bytearr16.Length)

                    Dim str17 As String
                    str17 = "FB10FC"
                    Dim bytearr17(0 To Len(str17) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str17) Step 2
                        bytearr17((i - 1) \ 2) = Val("&H" & Mid(str17, i, 2))
                    Next
                    SerialPort1.Write(bytearr17, 0, bytearr17.Length)
                    SerialPort1.Write(bytearr17, 0, bytearr17.Length)

                    ' Bit values 2 and 4 are clear in 9, so FB11FC and FB12FC are skipped between
                    ' FB10FC and this frame.
                    Dim str18 As String
                    str18 = "FB13FC"
                    Dim bytearr18(0 To Len(str18) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str18) Step 2
                        bytearr18((i - 1) \ 2) = Val("&H" & Mid(str18, i, 2))
                    Next
                    SerialPort1.Write(bytearr18, 0, bytearr18.Length)
                    SerialPort1.Write(bytearr18, 0, bytearr18.Length)

                ' 10 = 2 + 8, so the bit frames are 11 and 13.
                Case "10"
                    ' The Case label is the text "10", which has no tie to the frame FB10FC. That
                    ' frame is for bit value 1 and does not appear here.
                    Dim str19 As String
                    str19 = "FBFFFC"
                    Dim bytearr19(0 To Len(str19) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str19) Step 2
                        bytearr19((i - 1) \ 2) = Val("&H" & Mid(str19, i, 2))
                    Next
                    SerialPort1.Write(bytearr19, 0, bytearr19.Length)
                    SerialPort1.Write(bytearr19, 0, bytearr19.Length)
                    Dim str20 As String
                    ' This sends FB11FC for bit value 2, and FB13FC follows for bit value 8, 18
                    ' bytes in all.
                    str20 = "FB11FC"
                    Dim bytearr20(0 To Len(str20) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str20) Step 2
                        bytearr20((i - 1) \ 2) = Val("&H" & Mid(str20, i, 2))
                    Next

                    SerialPort1.Write(bytearr20, 0, bytearr20.Length)
                    SerialPort1.Write(bytearr20, 0, bytearr20.Length)
                    Dim str21 As String
                    str21 = "FB13FC"
                    Dim bytearr21(0 To Len(str21) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str21) Step 2
                        bytearr21((i - 1) \ 2) = Val("&H" & Mid(str21, i, 2))
                    Next
                    SerialPort1.Write(bytearr21, 0, bytearr21.Length)
                    SerialPort1.Write(bytearr21, 0, bytearr21.Length)


                ' 11 = 1 + 2 + 8, so the bit frames are 10, 11 and 13.
                Case "11"
                    ' Four frames, each written twice: 4 × 2 × 3 gives 24 bytes.
                    Dim str22 As String
                    str22 = "FBFFFC"
                    Dim bytearr22(0 To Len(str22) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str22) Step 2
                        bytearr22((i - 1) \ 2) = Val("&H" & Mid(str22, i, 2))
                    Next
                    SerialPort1.Write(bytearr22, 0, bytearr22.Length)
                    SerialPort1.Write(bytearr22, 0, bytearr22.Length)
                    Dim str23 As String
                    str23 = "FB10FC"
                    Dim bytearr23(0 To Len(str23) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str23) Step 2
                        bytearr23((i - 1) \ 2) = Val("&H" & Mid(str23, i, 2))
                    Next

                    SerialPort1.Write(bytearr23, 0, bytearr23.Length)
                    SerialPort1.Write(bytearr23, 0, bytearr23.Length)
                    ' FB11FC sits between FB10FC and FB13FC because 11 has bit values 1, 2 and 8
                    ' but not 4.
                    Dim str24 As String
                    str24 = "FB11FC"
                    Dim bytearr24(0 To Len(str24) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str24) Step 2
                        bytearr24((i - 1) \ 2) = Val("&H" & Mid(str24, i, 2))
                    Next

                    SerialPort1.Write(bytearr24, 0, bytearr24.Length)
                    SerialPort1.Write(bytearr24, 0, bytearr24.Length)
                    Dim str25 As String
                    str25 = "FB13FC"
                    Dim bytearr25(0 To Len(str25) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str25) Step 2
                        bytearr25((i - 1) \ 2) = Val("&H" & Mid(str25, i, 2))
                    Next
                    SerialPort1.Write(bytearr25, 0, bytearr25.Length)
                    SerialPort1.Write(bytearr25, 0, bytearr25.Length)

                ' 12 = 4 + 8, so the bit frames are 12 and 13.
                Case "12"
                    ' Bit values 1 and 2 are clear in 12, so the sequence goes from FBFFFC
                    ' straight to FB12FC.
                    Dim str26 As String
                    str26 = "FBFFFC"
                    Dim bytearr26(0 To Len(str26) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str26) Step 2
                        bytearr26((i - 1) \ 2) = Val("&H" & Mid(str26, i, 2))
                    Next
                    SerialPort1.Write(bytearr26, 0, bytearr26.Length)
                    SerialPort1.Write(bytearr26, 0, bytearr26.Length)
                    Dim str27 As String
                    str27 = "FB12FC"
                    Dim bytearr27(0 To Len(str27) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str27) Step 2
                        bytearr27((i - 1) \ 2) = Val("&H" & Mid(str27, i, 2))
                    Next
                    SerialPort1.Write(bytearr27, 0, bytearr27.Length)
                    SerialPort1.Write(bytearr27, 0, bytearr27.Length)
                    ' FB13FC is the last frame here, giving 18 bytes in total.
                    Dim str28 As String
                    str28 = "FB13FC"
                    Dim bytearr28(0 To Len(str28) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str28) Step 2
                        bytearr28((i - 1) \ 2) = Val("&H" & Mid(str28, i, 2))
                    Next
                    SerialPort1.Write(bytearr28, 0, bytearr28.Length)
                    SerialPort1.Write(bytearr28, 0, bytearr28.Length)


                ' 13 = 1 + 4 + 8, so the bit frames are 10, 12 and 13.
                Case "13"
                    ' This Case sends 24 bytes: FBFFFC, FB10FC, FB12FC and FB13FC, each written
                    ' twice.
                    Dim str29 As String
                    str29 = "FBFFFC"
                    Dim bytearr29(0 To Len(str29) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str29) Step 2
                        bytearr29((i - 1) \ 2) = Val("&H" & Mid(str29, i, 2))
                    Next
                    SerialPort1.Write(bytearr29, 0, bytearr29.Length)
                    SerialPort1.Write(bytearr29, 0, bytearr29.Length)
                    Dim str30 As String
                    str30 = "FB10FC"
                    Dim bytearr30(0 To Len(str30) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str30) Step 2
                        bytearr30((i - 1) \ 2) = Val("&H" & Mid(str30, i, 2))
                    Next
                    SerialPort1.Write(bytearr30, 0, bytearr30.Length)
                    SerialPort1.Write(bytearr30, 0, bytearr30.Length)
                    Dim str31 As String
                    str31 = "FB12FC"
                    Dim bytearr31(0 To Len(str31) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str31) Step 2
                        bytearr31((i - 1) \ 2) = Val("&H" & Mid(str31, i, 2))
                    Next

                    SerialPort1.Write(bytearr31, 0, bytearr31.Length)
                    SerialPort1.Write(bytearr31, 0, bytearr31.Length)
                    ' FB13FC is the last frame because 13 is below 16, and FB14FC appears in no
                    ' Case from 0 to 15.
                    Dim str32 As String
                    str32 = "FB13FC"
                    Dim bytearr32(0 To Len(str32) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str32) Step 2
                        bytearr32((i - 1) \ 2) = Val("&H" & Mid(str32, i, 2))
                    Next
                    SerialPort1.Write(bytearr32, 0, bytearr32.Length)
                    SerialPort1.Write(bytearr32, 0, bytearr32.Length)


                ' 14 = 2 + 4 + 8, so the bit frames are 11, 12 and 13.
                Case "14"
                    ' This Case sends 24 bytes, the same count as Case 13, with FB11FC in place of
                    ' FB10FC.
                    Dim str33 As String
                    str33 = "FBFFFC"
                    Dim bytearr33(0 To Len(str33) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str33) Step 2
                        bytearr33((i - 1) \ 2) = Val("&H" & Mid(str33, i, 2))
                    Next
                    SerialPort1.Write(bytearr33, 0, bytearr33.Length)
                    SerialPort1.Write(bytearr33, 0, bytearr33.Length)

                    Dim str34 As String
                    str34 = "FB11FC"
                    Dim bytearr34(0 To Len(str34) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str34) Step 2
                        bytearr34((i - 1) \ 2) = Val("&H" & Mid(str34, i, 2))
                    Next
                    SerialPort1.Write(bytearr34, 0, bytearr34.Length)
                    SerialPort1.Write(bytearr34, 0, bytearr34.Length)

                    Dim str35 As String
                    str35 = "FB12FC"
                    Dim bytearr35(0 To Len(str35) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str35) Step 2
                        bytearr35((i - 1) \ 2) = Val("&H" & Mid(str35, i, 2))
                    Next

                    SerialPort1.Write(bytearr35, 0, bytearr35.Length)
                    SerialPort1.Write(bytearr35, 0, bytearr35.Length)

                    ' FB13FC closes the Case after FB11FC and FB12FC, keeping the ascending order.
                    Dim str36 As String
                    str36 = "FB13FC"
                    Dim bytearr36(0 To Len(str36) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str36) Step 2
                        bytearr36((i - 1) \ 2) = Val("&H" & Mid(str36, i, 2))
                    Next
                    SerialPort1.Write(bytearr36, 0, bytearr36.Length)
                    SerialPort1.Write(bytearr36, 0, bytearr36.Length)

                ' 15 = 1 + 2 + 4 + 8, so all four lower bit frames go out, 10 through 13.
                Case "15"
                    ' Five frames, each written twice, send 30 bytes, the most of any Case from 0
                    ' to 15.
                    Dim str37 As String
                    str37 = "FBFFFC"
                    Dim bytearr37(0 To Len(str37) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str37) Step 2
                        bytearr37((i - 1) \ 2) = Val("&H" & Mid(str37, i, 2))
                    Next
                    SerialPort1.Write(bytearr37, 0, bytearr37.Length)
                    SerialPort1.Write(bytearr37, 0, bytearr37.Length)

                    Dim str38 As String
                    str38 = "FB10FC"
                    Dim bytearr38(0 To Len(str38) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str38) Step 2
                        bytearr38((i - 1) \ 2) = Val("&H" & Mid(str38, i, 2))
                    Next
                    SerialPort1.Write(bytearr38, 0, bytearr38.Length)
                    SerialPort1.Write(bytearr38, 0, bytearr38.Length)

                    Dim str39 As String
                    str39 = "FB11FC"
                    Dim bytearr39(0 To Len(str39) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str39) Step 2
                        bytearr39((i - 1) \ 2) = Val("&H" & Mid(str39, i, 2))
                    Next

                    SerialPort1.Write(bytearr39, 0, bytearr39.Length)
                    SerialPort1.Write(bytearr39, 0, bytearr39.Length)

                    Dim str40 As String
                    str40 = "FB12FC"
                    Dim bytearr40(0 To Len(str40) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str40) Step 2
                        bytearr40((i - 1) \ 2) = Val("&H" & Mid(str40, i, 2))
                    Next

                    SerialPort1.Write(bytearr40, 0, bytearr40.Length)
                    SerialPort1.Write(bytearr40, 0, bytearr40.Length)

                    ' FB13FC is the highest bit frame that 15 needs. The next value, 16, is the
                    ' first that uses FB14FC.
                    Dim str41 As String
                    str41 = "FB13FC"
                    Dim bytearr41(0 To Len(str41) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str41) Step 2
                        bytearr41((i - 1) \ 2) = Val("&H" & Mid(str41, i, 2))
                    Next
                    SerialPort1.Write(bytearr41, 0, bytearr41.Length)
                    SerialPort1.Write(bytearr41, 0, bytearr41.Length)


                ' 16 is binary 10000, so the only bit frame is FB14FC.
                Case "16"
                    ' Every value from 16 to 30 includes bit value 16, so each Case from here on
                    ' ends with FB14FC.
                    Dim str42 As String
                    str42 = "FBFFFC"
                    Dim bytearr42(0 To Len(str42) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str42) Step 2
                        bytearr42((i - 1) \ 2) = Val("&H" & Mid(str42, i, 2))
                    Next
                    SerialPort1.Write(bytearr42, 0, bytearr42.Length)
                    SerialPort1.Write(bytearr42, 0, bytearr42.Length)

                    Dim str44 As String
                    ' FB14FC converts to 251, 20, 252, the highest middle byte of the five bit
                    ' frames.
                    str44 = "FB14FC"
                    Dim bytearr44(0 To Len(str44) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str44) Step 2
                        bytearr44((i - 1) \ 2) = Val("&H" & Mid(str44, i, 2))
                    Next
                    SerialPort1.Write(bytearr44, 0, bytearr44.Length)
                    SerialPort1.Write(bytearr44, 0, bytearr44.Length)

                ' 17 = 1 + 16, so the bit frames are 10 and 14.
                Case "17"
                    ' Three frames, each written twice, send 18 bytes.
                    Dim str45 As String
                    str45 = "FBFFFC"
                    Dim bytearr45(0 To Len(str45) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str45) Step 2
                        bytearr45((i - 1) \ 2) = Val("&H" & Mid(str45, i, 2))
                    Next
                    SerialPort1.Write(bytearr45, 0, bytearr45.Length)
                    SerialPort1.Write(bytearr45, 0, bytearr45.Length)

                    Dim str46 As String
                    str46 = "FB10FC"
                    Dim bytearr46(0 To Len(str46) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str46) Step 2
                        bytearr46((i - 1) \ 2) = Val("&H" & Mid(str46, i, 2))
                    Next
                    SerialPort1.Write(bytearr46, 0, bytearr46.Length)
                    SerialPort1.Write(bytearr46, 0, bytearr46.Length)

                    ' FB14FC follows FB10FC directly because bit values 2, 4 and 8 are clear in
                    ' 17.
                    Dim str47 As String
                    str47 = "FB14FC"
                    Dim bytearr47(0 To Len(str47) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str47) Step 2
                        bytearr47((i - 1) \ 2) = Val("&H" & Mid(str47, i, 2))
                    Next
                    SerialPort1.Write(bytearr47, 0, bytearr47.Length)
                    SerialPort1.Write(bytearr47, 0, bytearr47.Length)

                ' 18 = 2 + 16, so the bit frames are 11 and 14.
                Case "18"
                    ' This Case has the same shape as Case 17, with FB11FC in place of FB10FC.
                    Dim str48 As String
                    str48 = "FBFFFC"
                    Dim bytearr48(0 To Len(str48) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str48) Step 2
                        bytearr48((i - 1) \ 2) = Val("&H" & Mid(str48, i, 2))
                    Next
                    SerialPort1.Write(bytearr48, 0, bytearr48.Length)
                    SerialPort1.Write(bytearr48, 0, bytearr48.Length)
                    Dim str49 As String
                    str49 = "FB11FC"
                    Dim bytearr49(0 To Len(str49) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str49) Step 2
                        bytearr49((i - 1) \ 2) = Val("&H" & Mid(str49, i, 2))
                    Next
                    SerialPort1.Write(bytearr49, 0, bytearr49.Length)
                    SerialPort1.Write(bytearr49, 0, bytearr49.Length)
                    ' FB14FC again ends the sequence, for 18 bytes in all.
                    Dim str50 As String
                    str50 = "FB14FC"
                    Dim bytearr50(0 To Len(str50) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str50) Step 2
                        bytearr50((i - 1) \ 2) = Val("&H" & Mid(str50, i, 2))
                    Next
                    SerialPort1.Write(bytearr50, 0, bytearr50.Length)
                    SerialPort1.Write(bytearr50, 0, bytearr50.Length)

                ' 19 = 1 + 2 + 16, so the bit frames are 10, 11 and 14.
                Case "19"
                    ' Four frames are written twice each, 24 bytes. FB12FC and FB13FC are skipped
                    ' because bit values 4 and 8 are clear.
                    Dim str51 As String
                    str51 = "FBFFFC"
                    Dim bytearr51(0 To Len(str51) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str51) Step 2
                        bytearr51((i - 1) \ 2) = Val("&H" & Mid(str51, i, 2))
                    Next
                    SerialPort1.Write(bytearr51, 0, bytearr51.Length)
                    SerialPort1.Write(bytearr51, 0, bytearr51.Length)
                    Dim str52 As String
                    str52 = "FB10FC"
                    Dim bytearr52(0 To Len(str52) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str52) Step 2
                        bytearr52((i - 1) \ 2) = Val("&H" & Mid(str52, i, 2))
                    Next
                    SerialPort1.Write(bytearr52, 0, bytearr52.Length)
                    SerialPort1.Write(bytearr52, 0, bytearr52.Length)
                    Dim str53 As String
                    str53 = "FB11FC"
                    Dim bytearr53(0 To Len(str53) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str53) Step 2
                        bytearr53((i - 1) \ 2) = Val("&H" & Mid(str53, i, 2))
                    Next
                    SerialPort1.Write(bytearr53, 0, bytearr53.Length)
                    SerialPort1.Write(bytearr53, 0, bytearr53.Length)
                    Dim str54 As String
                    str54 = "FB14FC"
                    Dim bytearr54(0 To Len(str54) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str54) Step 2
                        bytearr54((i - 1) \ 2) = Val("&H" & Mid(str54, i, 2))
                    Next
                    SerialPort1.Write(bytearr54, 0, bytearr54.Length)
                    SerialPort1.Write(bytearr54, 0, bytearr54.Length)


                ' 20 = 4 + 16, so the bit frames are 12 and 14.
                Case "20"
                    ' FB10FC and FB11FC are absent because 20 has neither bit value 1 nor 2.
                    Dim str55 As String
                    str55 = "FBFFFC"
                    Dim bytearr55(0 To Len(str55) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str55) Step 2
                        bytearr55((i - 1) \ 2) = Val("&H" & Mid(str55, i, 2))
                    Next
                    SerialPort1.Write(bytearr55, 0, bytearr55.Length)
                    SerialPort1.Write(bytearr55, 0, bytearr55.Length)
                    Dim str56 As String
                    str56 = "FB12FC"
                    Dim bytearr56(0 To Len(str56) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str56) Step 2
                        bytearr56((i - 1) \ 2) = Val("&H" & Mid(str56, i, 2))
                    Next
                    SerialPort1.Write(bytearr56, 0, bytearr56.Length)
                    SerialPort1.Write(bytearr56, 0, bytearr56.Length)
                    Dim str57 As String
                    str57 = "FB14FC"
                    Dim bytearr57(0 To Len(str57) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str57) Step 2
                        bytearr57((i - 1) \ 2) = Val("&H" & Mid(str57, i, 2))
                    Next
                    SerialPort1.Write(bytearr57, 0, bytearr57.Length)
                    SerialPort1.Write(bytearr57, 0, bytearr57.Length)

                ' 21 = 1 + 4 + 16, so the bit frames are 10, 12 and 14.
                Case "21"
                    ' This Case sends 24 bytes: FBFFFC, FB10FC, FB12FC and FB14FC, each written
                    ' twice.
                    Dim str58 As String
                    str58 = "FBFFFC"
                    Dim bytearr58(0 To Len(str58) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str58) Step 2
                        bytearr58((i - 1) \ 2) = Val("&H" & Mid(str58, i, 2))
                    Next
                    SerialPort1.Write(bytearr58, 0, bytearr58.Length)
                    SerialPort1.Write(bytearr58, 0, bytearr58.Length)
                    Dim str59 As String
                    str59 = "FB10FC"
                    Dim bytearr59(0 To Len(str59) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str59) Step 2
                        bytearr59((i - 1) \ 2) = Val("&H" & Mid(str59, i, 2))
                    Next
                    SerialPort1.Write(bytearr59, 0, bytearr59.Length)
                    SerialPort1.Write(bytearr59, 0, bytearr59.Length)
                    Dim str60 As String
                    str60 = "FB12FC"
                    Dim bytearr60(0 To Len(str60) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str60) Step 2
                        bytearr60((i - 1) \ 2) = Val("&H" & Mid(str60, i, 2))
                    Next
                    SerialPort1.Write(bytearr60, 0, bytearr60.Length)
                    SerialPort1.Write(bytearr60, 0, bytearr60.Length)
                    Dim str61 As String
                    str61 = "FB14FC"
                    Dim bytearr61(0 To Len(str61) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str61) Step 2
                        bytearr61((i - 1) \ 2) = Val("&H" & Mid(str61, i, 2))
                    Next
                    SerialPort1.Write(bytearr61, 0, bytearr61.Length)
                    SerialPort1.Write(bytearr61, 0, bytearr61.Length)

                ' 22 = 2 + 4 + 16, so the bit frames are 11, 12 and 14.
                Case "22"
                    ' This differs from Case 21 only in FB11FC taking the place of FB10FC.
                    Dim str62 As String
                    str62 = "FBFFFC"
                    Dim bytearr62(0 To Len(str62) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str62) Step 2
                        bytearr62((i - 1) \ 2) = Val("&H" & Mid(str62, i, 2))
                    Next
                    SerialPort1.Write(bytearr62, 0, bytearr62.Length)
                    SerialPort1.Write(bytearr62, 0, bytearr62.Length)
                    Dim str63 As String
                    str63 = "FB11FC"
                    Dim bytearr63(0 To Len(str63) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str63) Step 2
                        bytearr63((i - 1) \ 2) = Val("&H" & Mid(str63, i, 2))
                    Next
                    SerialPort1.Write(bytearr63, 0, bytearr63.Length)
                    SerialPort1.Write(bytearr63, 0, bytearr63.Length)
                    Dim str64 As String
                    str64 = "FB12FC"
                    Dim bytearr64(0 To Len(str64) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str64) Step 2
                        bytearr64((i - 1) \ 2) = Val("&H" & Mid(str64, i, 2))
                    Next
                    SerialPort1.Write(bytearr64, 0, bytearr64.Length)
                    SerialPort1.Write(bytearr64, 0, bytearr64.Length)
                    Dim str65 As String
                    str65 = "FB14FC"
                    Dim bytearr65(0 To Len(str65) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str65) Step 2
                        bytearr65((i - 1) \ 2) = Val("&H" & Mid(str65, i, 2))
                    Next
                    SerialPort1.Write(bytearr65, 0, bytearr65.Length)
                    SerialPort1.Write(bytearr65, 0, bytearr65.Length)
                ' 23 = 1 + 2 + 4 + 16, so the bit frames are 10, 11, 12 and 14.
                Case "23"
                    ' Five frames, each written twice, send 30 bytes, the same length as Case 15.
                    Dim str66 As String
                    str66 = "FBFFFC"
                    Dim bytearr66(0 To Len(str66) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str66) Step 2
                        bytearr66((i - 1) \ 2) = Val("&H" & Mid(str66, i, 2))
                    Next
                    SerialPort1.Write(bytearr66, 0, bytearr66.Length)
                    SerialPort1.Write(bytearr66, 0, bytearr66.Length)
                    Dim str67 As String
                    str67 = "FB10FC"
                    Dim bytearr67(0 To Len(str67) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str67) Step 2
                        bytearr67((i - 1) \ 2) = Val("&H" & Mid(str67, i, 2))
                    Next
                    SerialPort1.Write(bytearr67, 0, bytearr67.Length)
                    SerialPort1.Write(bytearr67, 0, bytearr67.Length)
                    Dim str68 As String
                    str68 = "FB11FC"
                    Dim bytearr68(0 To Len(str68) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str68) Step 2
                        bytearr68((i - 1) \ 2) = Val("&H" & Mid(str68, i, 2))
                    Next
                    SerialPort1.Write(bytearr68, 0, bytearr68.Length)
                    SerialPort1.Write(bytearr68, 0, bytearr68.Length)
                    Dim str69 As String
                    str69 = "FB12FC"
                    Dim bytearr69(0 To Len(str69) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str69) Step 2
                        bytearr69((i - 1) \ 2) = Val("&H" & Mid(str69, i, 2))
                    Next
                    SerialPort1.Write(bytearr69, 0, bytearr69.Length)
                    SerialPort1.Write(bytearr69, 0, bytearr69.Length)
                    Dim str70 As String
                    str70 = "FB14FC"
                    Dim bytearr70(0 To Len(str70) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str70) Step 2
                        bytearr70((i - 1) \ 2) = Val("&H" & Mid(str70, i, 2))
                    Next
                    SerialPort1.Write(bytearr70, 0, bytearr70.Length)
                    SerialPort1.Write(bytearr70, 0, bytearr70.Length)

                ' 24 = 8 + 16, so the bit frames are 13 and 14.
                Case "24"
                    ' The suffixes jump from str71 to str74 and are labels only. The frames sent
                    ' are FBFFFC, FB13FC and FB14FC.
                    Dim str71 As String
                    str71 = "FBFFFC"
                    Dim bytearr71(0 To Len(str71) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str71) Step 2
                        bytearr71((i - 1) \ 2) = Val("&H" & Mid(str71, i, 2))
                    Next
                    SerialPort1.Write(bytearr71, 0, bytearr71.Length)
                    SerialPort1.Write(bytearr71, 0, bytearr71.Length)
                    ' FB13FC and then FB14FC are each written twice, for 18 bytes together with
                    ' the opening frame.
                    Dim str74 As String
                    str74 = "FB13FC"
                    Dim bytearr74(0 To Len(str74) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str74) Step 2
                        bytearr74((i - 1) \ 2) = Val("&H" & Mid(str74, i, 2))
                    Next
                    SerialPort1.Write(bytearr74, 0, bytearr74.Length)
                    SerialPort1.Write(bytearr74, 0, bytearr74.Length)
                    Dim str75 As String
                    str75 = "FB14FC"
                    Dim bytearr75(0 To Len(str75) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str75) Step 2
                        bytearr75((i - 1) \ 2) = Val("&H" & Mid(str75, i, 2))
                    Next
                    SerialPort1.Write(bytearr75, 0, bytearr75.Length)
                    SerialPort1.Write(bytearr75, 0, bytearr75.Length)

                ' 25 = 1 + 8 + 16, so the bit frames are 10, 13 and 14. In this Case each frame is
                ' written once.
                Case "25"
                    ' With single writes, this Case sends 12 bytes. That is fewer than the 18
                    ' bytes of Case 24, even though 25 has one more set bit.
                    Dim str76 As String
                    str76 = "FBFFFC"
                    Dim bytearr76(0 To Len(str76) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str76) Step 2
                        bytearr76((i - 1) \ 2) = Val("&H" & Mid(str76, i, 2))
                    Next
                    SerialPort1.Write(bytearr76, 0, bytearr76.Length)
                    Dim str77 As String
                    str77 = "FB10FC"
                    Dim bytearr77(0 To Len(str77) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str77) Step 2
                        bytearr77((i - 1) \ 2) = Val("&H" & Mid(str77, i, 2))
                    Next
                    ' Only one FB10FC write here, while every other Case that sends FB10FC writes
                    ' it twice.
                    SerialPort1.Write(bytearr77, 0, bytearr77.Length)
                    Dim str78 As String
                    str78 = "FB13FC"
                    Dim bytearr78(0 To Len(str78) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str78) Step 2
                        bytearr78((i - 1) \ 2) = Val("&H" & Mid(str78, i, 2))
                    Next
                    SerialPort1.Write(bytearr78, 0, bytearr78.Length)
                    Dim str79 As String
                    str79 = "FB14FC"
                    Dim bytearr79(0 To Len(str79) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str79) Step 2
                        bytearr79((i - 1) \ 2) = Val("&H" & Mid(str79, i, 2))
                    Next
                    ' No second write follows, so the Case ends after four frames of three bytes.
                    SerialPort1.Write(bytearr79, 0, bytearr79.Length)
                ' 26 = 2 + 8 + 16, so the bit frames are 11, 13 and 14.
                Case "26"
                    ' This Case goes back to two writes per frame: four frames, 24 bytes.
                    Dim str80 As String
                    str80 = "FBFFFC"
                    Dim bytearr80(0 To Len(str80) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str80) Step 2
                        bytearr80((i - 1) \ 2) = Val("&H" & Mid(str80, i, 2))
                    Next
                    SerialPort1.Write(bytearr80, 0, bytearr80.Length)
                    SerialPort1.Write(bytearr80, 0, bytearr80.Length)

                    Dim str81 As String
                    str81 = "FB11FC"
                    Dim bytearr81(0 To Len(str81) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str81) Step 2
                        bytearr81((i - 1) \ 2) = Val("&H" & Mid(str81, i, 2))
                    Next
                    SerialPort1.Write(bytearr81, 0, bytearr81.Length)
                    SerialPort1.Write(bytearr81, 0, bytearr81.Length)
                    Dim str82 As String
                    str82 = "FB13FC"
                    Dim bytearr82(0 To Len(str82) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str82) Step 2
                        bytearr82((i - 1) \ 2) = Val("&H" & Mid(str82, i, 2))
                    Next
                    SerialPort1.Write(bytearr82, 0, bytearr82.Length)
                    SerialPort1.Write(bytearr82, 0, bytearr82.Length)

                    Dim str83 As String
                    str83 = "FB14FC"
                    Dim bytearr83(0 To Len(str83) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str83) Step 2
                        bytearr83((i - 1) \ 2) = Val("&H" & Mid(str83, i, 2))
                    Next
                    SerialPort1.Write(bytearr83, 0, bytearr83.Length)
                    SerialPort1.Write(bytearr83, 0, bytearr83.Length)

                ' 27 = 1 + 2 + 8 + 16, so the bit frames are 10, 11, 13 and 14.
                Case "27"
                    ' Five frames, each written twice, send 30 bytes.
                    Dim str84 As String
                    str84 = "FBFFFC"
                    Dim bytearr84(0 To Len(str84) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str84) Step 2
                        bytearr84((i - 1) \ 2) = Val("&H" & Mid(str84, i, 2))
                    Next
                    SerialPort1.Write(bytearr84, 0, bytearr84.Length)
                    SerialPort1.Write(bytearr84, 0, bytearr84.Length)

                    Dim str85 As String
                    str85 = "FB10FC"
                    Dim bytearr85(0 To Len(str85) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str85) Step 2
                        bytearr85((i - 1) \ 2) = Val("&H" & Mid(str85, i, 2))
                    Next
                    SerialPort1.Write(bytearr85, 0, bytearr85.Length)
                    SerialPort1.Write(bytearr85, 0, bytearr85.Length)

                    Dim str86 As String
                    str86 = "FB11FC"
                    Dim bytearr86(0 To Len(str86) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str86) Step 2
                        bytearr86((i - 1) \ 2) = Val("&H" & Mid(str86, i, 2))
                    Next
                    SerialPort1.Write(bytearr86, 0, bytearr86.Length)
                    SerialPort1.Write(bytearr86, 0, bytearr86.Length)

                    Dim str87 As String
                    str87 = "FB13FC"
                    Dim bytearr87(0 To Len(str87) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str87) Step 2
                        bytearr87((i - 1) \ 2) = Val("&H" & Mid(str87, i, 2))
                    Next
                    SerialPort1.Write(bytearr87, 0, bytearr87.Length)
                    SerialPort1.Write(bytearr87, 0, bytearr87.Length)

                    ' FB14FC is the fourth bit frame here, after FB10FC, FB11FC and FB13FC.
                    Dim str88 As String
                    str88 = "FB14FC"
                    Dim bytearr88(0 To Len(str88) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str88) Step 2
                        bytearr88((i - 1) \ 2) = Val("&H" & Mid(str88, i, 2))
                    Next
                    SerialPort1.Write(bytearr88, 0, bytearr88.Length)
                    SerialPort1.Write(bytearr88, 0, bytearr88.Length)


                ' 28 = 4 + 8 + 16, so the bit frames are 12, 13 and 14.
                Case "28"
                    ' In this Case FBFFFC is written once and each of the three bit frames twice,
                    ' 3 + 18 = 21 bytes.
                    Dim str89 As String
                    str89 = "FBFFFC"
                    Dim bytearr89(0 To Len(str89) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str89) Step 2
                        bytearr89((i - 1) \ 2) = Val("&H" & Mid(str89, i, 2))
                    Next
                    ' This is the only FBFFFC write in Case 28.
                    SerialPort1.Write(bytearr89, 0, bytearr89.Length)

                    Dim str90 As String
                    str90 = "FB12FC"
                    Dim bytearr90(0 To Len(str90) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str90) Step 2
                        bytearr90((i - 1) \ 2) = Val("&H" & Mid(str90, i, 2))
                    Next
                    SerialPort1.Write(bytearr90, 0, bytearr90.Length)
                    SerialPort1.Write(bytearr90, 0, bytearr90.Length)

                    Dim str91 As String
                    str91 = "FB13FC"
                    Dim bytearr91(0 To Len(str91) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str91) Step 2
                        bytearr91((i - 1) \ 2) = Val("&H" & Mid(str91, i, 2))
                    Next
                    SerialPort1.Write(bytearr91, 0, bytearr91.Length)
                    SerialPort1.Write(bytearr91, 0, bytearr91.Length)

                    Dim str92 As String
                    str92 = "FB14FC"
                    Dim bytearr92(0 To Len(str92) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str92) Step 2
                        bytearr92((i - 1) \ 2) = Val("&H" & Mid(str92, i, 2))
                    Next
                    SerialPort1.Write(bytearr92, 0, bytearr92.Length)
                    SerialPort1.Write(bytearr92, 0, bytearr92.Length)
                ' 29 = 1 + 4 + 8 + 16, so the bit frames are 10, 12, 13 and 14.
                Case "29"
                    ' FBFFFC is written once here as well. The four bit frames that follow are
                    ' each written twice, 3 + 24 = 27 bytes.
                    Dim str93 As String
                    str93 = "FBFFFC"
                    Dim bytearr93(0 To Len(str93) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str93) Step 2
                        bytearr93((i - 1) \ 2) = Val("&H" & Mid(str93, i, 2))
                    Next
                    ' There is no repeat of this write, unlike the bit frames below.
                    SerialPort1.Write(bytearr93, 0, bytearr93.Length)
                    Dim str94 As String
                    str94 = "FB10FC"
                    Dim bytearr94(0 To Len(str94) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str94) Step 2
                        bytearr94((i - 1) \ 2) = Val("&H" & Mid(str94, i, 2))
                    Next
                    SerialPort1.Write(bytearr94, 0, bytearr94.Length)
                    SerialPort1.Write(bytearr94, 0, bytearr94.Length)
                    Dim str95 As String
                    str95 = "FB12FC"
                    Dim bytearr95(0 To Len(str95) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str95) Step 2
                        bytearr95((i - 1) \ 2) = Val("&H" & Mid(str95, i, 2))
                    Next
                    SerialPort1.Write(bytearr95, 0, bytearr95.Length)
                    SerialPort1.Write(bytearr95, 0, bytearr95.Length)
                    Dim str96 As String
                    str96 = "FB13FC"
                    Dim bytearr96(0 To Len(str96) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str96) Step 2
                        bytearr96((i - 1) \ 2) = Val("&H" & Mid(str96, i, 2))
                    Next
                    SerialPort1.Write(bytearr96, 0, bytearr96.Length)
                    SerialPort1.Write(bytearr96, 0, bytearr96.Length)
                    Dim str97 As String
                    str97 = "FB14FC"
                    Dim bytearr97(0 To Len(str97) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str97) Step 2
                        bytearr97((i - 1) \ 2) = Val("&H" & Mid(str97, i, 2))
                    Next
                    SerialPort1.Write(bytearr97, 0, bytearr97.Length)
                    SerialPort1.Write(bytearr97, 0, bytearr97.Length)

                ' 30 = 2 + 4 + 8 + 16, so the bit frames are 11, 12, 13 and 14. This is the
                ' highest value the range check lets through.
                Case "30"
                    ' All five frames are written twice, 30 bytes. FB10FC is skipped because 30 is
                    ' even.
                    Dim str98 As String
                    str98 = "FBFFFC"
                    Dim bytearr98(0 To Len(str98) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str98) Step 2
                        bytearr98((i - 1) \ 2) = Val("&H" & Mid(str98, i, 2))
                    Next
                    SerialPort1.Write(bytearr98, 0, bytearr98.Length)
                    SerialPort1.Write(bytearr98, 0, bytearr98.Length)
                    Dim str99 As String
                    str99 = "FB11FC"
                    Dim bytearr99(0 To Len(str99) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str99) Step 2
                        bytearr99((i - 1) \ 2) = Val("&H" & Mid(str99, i, 2))
                    Next
                    SerialPort1.Write(bytearr99, 0, bytearr99.Length)
                    SerialPort1.Write(bytearr99, 0, bytearr99.Length)
                    Dim str100 As String
                    str100 = "FB12FC"
                    Dim bytearr100(0 To Len(str100) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str100) Step 2
                        bytearr100((i - 1) \ 2) = Val("&H" & Mid(str100, i, 2))
                    Next
                    SerialPort1.Write(bytearr100, 0, bytearr100.Length)
                    SerialPort1.Write(bytearr100, 0, bytearr100.Length)
                    ' str106 sits between str100 and str101. The suffixes are labels only, and the
                    ' frame order stays FB11FC, FB12FC, FB13FC, FB14FC.
                    Dim str106 As String
                    str106 = "FB13FC"
                    Dim bytearr106(0 To Len(str106) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str106) Step 2
                        bytearr106((i - 1) \ 2) = Val("&H" & Mid(str106, i, 2))
                    Next
                    SerialPort1.Write(bytearr106, 0, bytearr106.Length)
                    SerialPort1.Write(bytearr106, 0, bytearr106.Length)
                    Dim str101 As String
                    str101 = "FB14FC"
                    Dim bytearr101(0 To Len(str101) \ 2 - 1) As Byte
                    For i As Integer = 1 To Len(str101) Step 2
                        bytearr101((i - 1) \ 2) = Val("&H" & Mid(str101, i, 2))
                    Next
                    ' After this the Select ends, and control falls through to the group resend.
                    SerialPort1.Write(bytearr101, 0, bytearr101.Length)
                    SerialPort1.Write(bytearr101, 0, bytearr101.Length)


            End Select

        End If

        ' This block runs on every click, including rejected input and text that matched no Case.
        ' Groups are handled in the order A, B, C, D. The test is an exact match on the caption,
        ' so a button showing any other text gets no frame.
        If Button30.Text = "A组ON" Then
            ' The caption already equals this text, so the lasting effect of these two lines is
            ' the red colour.
            Button30.Text = "A组ON"
            Button30.ForeColor = System.Drawing.Color.Red

            ' The group A frame is built with the same hex-to-byte loop as the voltage frames.
            Dim str102 As String
            ' Each group frame is written once, while most voltage frames go out twice.
            str102 = "FB15FC"
            ' Len(str102) is 6, so the array spans indices 0 to 2.
            Dim bytearr102(0 To Len(str102) \ 2 - 1) As Byte
            For i As Integer = 1 To Len(str102) Step 2
                bytearr102((i - 1) \ 2) = Val("&H" & Mid(str102, i, 2))
            Next
            ' FB15FC converts to 251, 21, 252. It is written after any voltage frames, so on the
            ' line it follows them.
            SerialPort1.Write(bytearr102, 0, bytearr102.Length)
        End If
        ' B, C and D use FBF8FC, FBF9FC and FBFAFC; A uses FB15FC.
        If Button29.Text = "B组ON" Then
            ' This follows the same pattern as group A: the caption stays the same, the button
            ' turns red, and one frame is written.
            Button29.Text = "B组ON"
            Button29.ForeColor = System.Drawing.Color.Red

            Dim str103 As String
            ' FBF8FC converts to 251, 248, 252.
            str103 = "FBF8FC"
            Dim bytearr103(0 To Len(str103) \ 2 - 1) As Byte
            For i As Integer = 1 To Len(str103) Step 2
                bytearr103((i - 1) \ 2) = Val("&H" & Mid(str103, i, 2))
            Next
            ' Like the voltage writes, this throws if the port is not open.
            SerialPort1.Write(bytearr103, 0, bytearr103.Length)
        End If

        ' Each group check is independent, so one click can resend any mix of the four groups,
        ' from zero to four frames.
        If Button28.Text = "C组ON" Then
            Button28.Text = "C组ON"
            Button28.ForeColor = System.Drawing.Color.Red

            Dim str104 As String
            ' FBF9FC converts to 251, 249, 252.
            str104 = "FBF9FC"
            Dim bytearr104(0 To Len(str104) \ 2 - 1) As Byte
            For i As Integer = 1 To Len(str104) Step 2
                bytearr104((i - 1) \ 2) = Val("&H" & Mid(str104, i, 2))
            Next
            SerialPort1.Write(bytearr104, 0, bytearr104.Length)
        End If

        ' D is checked last, so its frame, when sent, is the final write of the handler.
        If Button27.Text = "D组ON" Then
            Button27.Text = "D组ON"
            Button27.ForeColor = System.Drawing.Color.Red

            Dim str105 As String
            ' FBFAFC converts to 251, 250, 252.
            str105 = "FBFAFC"
            Dim bytearr105(0 To Len(str105) \ 2 - 1) As Byte
            For i As Integer = 1 To Len(str105) Step 2
                bytearr105((i - 1) \ 2) = Val("&H" & Mid(str105, i, 2))
            Next
            ' With all four groups on, 12 group bytes follow the voltage frames. With none on, the
            ' click ends without sending any group bytes.
            SerialPort1.Write(bytearr105, 0, bytearr105.Length)
        End If

    End Sub

End Class
End Namespace
