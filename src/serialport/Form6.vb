Namespace SerialPort
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form1 is shown before this form hides, so a form stays visible.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.Show()
        Me.Hide()
    End Sub
End Class
End Namespace
