''' <summary>
''' Opens Form4 through Form1's Button5 and checks its position buttons, which mark the current
''' choice by back color. Positions collects the form's buttons except four named ones, and Lit
''' keeps the names of those painted GreenYellow, so each check compares lists of names. Button36
''' should return all of them to SteelBlue, and Button9 returns to the main screen.
''' </summary>
Public Class StudentPowerTests
    Private Shared Function StudentScreen() As Form4
        Dim main = MainScreen()
        OnUi(Sub() main.Button5.PerformClick())
        Return Find(Of Form4)()
    End Function

    ''' <summary>The 32 position buttons, all but Button3, Button4 (the hidden port buttons), Button9 and Button36.</summary>
    Private Shared Function Positions(screen As Form4) As Button()
        Return screen.Controls.OfType(Of Button)().Where(Function(b) Not {"Button3", "Button4", "Button9", "Button36"}.Contains(b.Name)).ToArray()
    End Function

    Private Shared Function Lit(screen As Form4) As String()
        Return OnUi(Function() Positions(screen).Where(Function(b) b.BackColor = Color.GreenYellow).Select(Function(b) b.Name).ToArray())
    End Function

    <Fact>
    Public Sub EachPositionButtonLeavesOnlyItselfLitAndResetLeavesNoneLit()
        Dim screen = StudentScreen()
        Dim buttons = OnUi(Function() Positions(screen))
        ' Fixing the count at 32 catches a position button added to or removed from the form.
        Assert.Equal(32, buttons.Length)
        For Each position In buttons
            OnUi(Sub() position.PerformClick())
            Assert.Equal({position.Name}, Lit(screen))
        Next
        OnUi(Sub() screen.Button36.PerformClick())
        Assert.Empty(Lit(screen))
        Assert.True(OnUi(Function() Positions(screen).All(Function(b) b.BackColor = Color.SteelBlue)))
    End Sub

    <Fact>
    Public Sub ReturnButtonShowsTheMainScreenAndHidesThisOne()
        Dim screen = StudentScreen()
        OnUi(Sub() screen.Button9.PerformClick())
        Assert.True(OnUi(Function() Find(Of Form1)().Visible))
        Assert.False(OnUi(Function() screen.Visible))
    End Sub
End Class
