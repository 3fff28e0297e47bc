Namespace SerialPort
Public Class ClockTime

    ''' <summary>
    ''' All three fields are written only through SetTime, so hour stays in 0 to 23 and minute and
    ''' second stay in 0 to 59.
    ''' </summary>
    Private hour As Integer
    Private minute As Integer
    Private second As Integer

    Sub SetTime(ByVal h As Integer, ByVal m As Integer, ByVal s As Integer)
        ' Out-of-range parts fall back to 0 without error; SetTime(25, 30, 61) stores 00:30:00.
        If h >= 0 And h < 24 Then
            hour = h
        Else
            hour = 0
        End If
        If m >= 0 And m < 60 Then
            minute = m
        Else
            minute = 0
        End If
        If s >= 0 And s < 60 Then
            second = s
        Else
            second = 0
        End If
    End Sub
    Function To24String() As String
        ' D2 pads each part to two digits, so hour 7, minute 5, second 3 give 07:05:03.
        Return String.Format("{0:D2}:{1:D2}:{2:D2}", hour, minute, second)
    End Function
    Function To12String() As String
        Dim th As Integer
        ' Hours 0 and 12 both show 12, so 00:30 and 12:30 read alike; hour 15 shows 03.
        th = CInt(IIf(hour = 12 Or hour = 0, 12, hour Mod 12))
        Return String.Format("{0:D2}:{1:D2}:{2:D2}", th, minute, second)
    End Function

    ''' <summary>
    ''' Starts the clock at 00:00:00.
    ''' </summary>
    Sub New()
        SetTime(0, 0, 0)
    End Sub
    ''' <summary>
    ''' This delegates to SetTime, so New(24, 0, 0) gives 00:00:00 rather than an error.
    ''' </summary>
    Sub New(ByVal h As Integer, ByVal m As Integer, ByVal s As Integer)
        SetTime(h, m, s)
    End Sub
End Class
End Namespace
