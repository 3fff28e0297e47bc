' Clicking Button1 shows Form1's default instance and then hides this form, which stays loaded for
' reuse.
Option Strict Off
Option Explicit On
Namespace SerialPort
Partial Public Class Form7
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.Show()
        Me.Hide()
    End Sub
End Class
End Namespace
