' The form's jobs, run as the program runs them: stubs/ first on PATH (cmd.exe and powercfg.exe) and
' the stand-in's plans in a fresh folder for each test.
Public Class PowerChangerTests
    Private ReadOnly Plans As String() = {"Balanced", "High performance", "Power saver"}

    Public Sub New()
        ' The built stubs sit four folders above the test binaries, in stubs/bin.
        Dim Stubs As String = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "bin"))
        ' PATH belongs to the whole process and each test builds a new instance, so the check
        ' stops the stubs folder being prepended again and again.
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(Stubs) Then
            Environment.SetEnvironmentVariable("PATH", Stubs & IO.Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        End If
        ' The folder is not created here: powercfg creates it and copies the plans in on its first
        ' call, so each test starts from Balanced.
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        Environment.SetEnvironmentVariable("POWERCFG_DIR", Folder)
    End Sub

    Private Function Open() As PowerChanger
        Dim Form As New PowerChanger
        Form.Show()
        Return Form
    End Function

    Private Function States(Form As PowerChanger) As ListBox
        Return CType(Form.Controls("cboxPowerStates"), ListBox)
    End Function

    Private Sub Press(Form As PowerChanger, Button As String)
        CType(Form.Controls(Button), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Opening a fresh form reads the active plan back, since the first test shows that opening
    ''' marks it.
    ''' </summary>
    Private Function Marked() As Object
        Using Form As PowerChanger = Open()
            Return States(Form).SelectedItem
        End Using
    End Function

    <Fact>
    Public Sub OpenListsThePlansAndMarksTheActiveOneAtTheBottomLeft()
        Using Form As PowerChanger = Open()
            Assert.Equal(Plans, States(Form).Items.Cast(Of String))
            Assert.Equal("Balanced", States(Form).SelectedItem)
            Dim WorkingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
            Assert.Equal(New Point(WorkingArea.Left, WorkingArea.Bottom - Form.Height), Form.Location)
        End Using
    End Sub

    <Fact>
    Public Sub SelectMakesThePickedPlanActiveAndCloses()
        Dim Form As PowerChanger = Open()
        ' With nothing picked, Select must leave the form open and the plan unchanged.
        States(Form).SelectedIndex = -1
        Press(Form, "btnSelect")
        Assert.False(Form.IsDisposed)
        Form.Close()
        Assert.Equal("Balanced", Marked())

        Form = Open()
        States(Form).SelectedItem = "Power saver"
        Press(Form, "btnSelect")
        Assert.True(Form.IsDisposed)
        Assert.Equal("Power saver", Marked())
    End Sub

    <Fact>
    Public Sub CancelClosesAndKeepsThePlan()
        Dim Form As PowerChanger = Open()
        States(Form).SelectedItem = "High performance"
        Press(Form, "btnCancel")
        Assert.True(Form.IsDisposed)
        Assert.Equal("Balanced", Marked())
    End Sub
End Class
