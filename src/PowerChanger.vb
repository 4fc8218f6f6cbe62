''' <summary>
''' Lets the user switch the active Windows power scheme from a small window. On load it places the
''' form at the bottom-left of the screen's working area, fills the combo box with scheme lines from
''' the output of "powercfg /LIST", and preselects the current scheme read from "powercfg -q".
''' Select runs powercfg to make the chosen line active and closes the form; Cancel just closes it.
''' </summary>
Public Class PowerChanger

    Dim CurrentPowerConfig As String

    Private Sub PowerChanger_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The working area excludes the taskbar, so subtracting the form height places the form
        ' just above it.
        Dim WorkingArea As Rectangle = Screen.GetWorkingArea(Me)
        Me.Location = New Point(WorkingArea.Left,
                                WorkingArea.Bottom - Me.Height)

        Dim SysProc As New Process
        SysProc.StartInfo.UseShellExecute = False
        SysProc.StartInfo.RedirectStandardOutput = True
        SysProc.StartInfo.RedirectStandardError = True
        SysProc.StartInfo.FileName = "cmd.exe"
        SysProc.StartInfo.Arguments = "/C " & Chr(34) & "powercfg /LIST" & Chr(34)
        SysProc.StartInfo.CreateNoWindow = True
        SysProc.Start()
        ' Output is read line by line until the stream ends; only lines that pass CheckPowerLine
        ' become items.
        While Not SysProc.StandardOutput.EndOfStream
            Dim Line As String = SysProc.StandardOutput.ReadLine
            If CheckPowerLine(Line) Then cboxPowerStates.Items.Add(Line)
        End While

        SysProc.StartInfo.Arguments = "/C " & Chr(34) & "powercfg -q" & Chr(34)
        SysProc.Start()

        Dim NameLineFound As Boolean = False
        ' The loop stops at the first line that contains "Name" anywhere. Replace then removes
        ' every "Name" in that line, so "  Name  Balanced" becomes "Balanced" after Trim.
        While NameLineFound = False And Not SysProc.StandardOutput.EndOfStream
            Dim Line As String = SysProc.StandardOutput.ReadLine
            If Line.Contains("Name") Then
                Line = Line.Replace("Name", "")
                CurrentPowerConfig = Line.Trim
                NameLineFound = True
            End If
        End While
        SysProc.Dispose()

        ' The preselection only takes effect if some item's text equals CurrentPowerConfig
        ' exactly.
        cboxPowerStates.SelectedItem = CurrentPowerConfig
    End Sub


    Private Function CheckPowerLine(Line As String) As Boolean
        Dim Result As Boolean = False
        Try
            ' VB's And evaluates all three tests, so a Nothing line makes Line.Contains throw, and
            ' the Catch then returns False.
            If Not String.IsNullOrEmpty(Line) And
               Not Line = "Existing Power Schemes" And
               Not Line.Contains("---") Then Result = True
        Catch ex As Exception
            Return Result
        End Try

        Return Result
    End Function

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        ' With nothing selected, the form stays open and no process runs.
        If cboxPowerStates.SelectedItem Is Nothing Then Exit Sub
        Dim SysProc As New Process()
        SysProc.StartInfo.UseShellExecute = False
        SysProc.StartInfo.RedirectStandardOutput = True
        SysProc.StartInfo.RedirectStandardError = True
        SysProc.StartInfo.FileName = "powercfg.exe"
        ' Quotes inside the item text are stripped before the text is wrapped in quotes as a
        ' single argument.
        SysProc.StartInfo.Arguments = "/SETACTIVE " & Chr(34) & cboxPowerStates.SelectedItem.ToString.Replace(Chr(34), "") & Chr(34)
        SysProc.StartInfo.CreateNoWindow = True
        SysProc.Start()
        ' Waiting here makes powercfg finish before the form closes.
        SysProc.WaitForExit()
        SysProc.Dispose()
        Me.Close()
    End Sub

    Private Function AppPath() As String
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    Private Sub cboxPowerStates_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboxPowerStates.SelectedIndexChanged

    End Sub
End Class
