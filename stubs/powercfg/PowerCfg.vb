' Stand-in for Windows' power-plan tool (powercfg.exe), written from the form's calls: /LIST, -q and
' /SETACTIVE <listed line>. The plans come from stubs/plans.txt (a plan a line, its settings indented
' under it), copied on first use into the folder that POWERCFG_DIR names (by default ~/.powercfg),
' which also keeps the active plan.
Module PowerCfg
    Function Main(Args As String()) As Integer
        Dim Folder As String = Environment.GetEnvironmentVariable("POWERCFG_DIR")
        If String.IsNullOrEmpty(Folder) Then Folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".powercfg")
        Dim PlansFile As String = IO.Path.Combine(Folder, "plans.txt")
        Dim ActiveFile As String = IO.Path.Combine(Folder, "active.txt")
        If Not IO.File.Exists(PlansFile) Then
            IO.Directory.CreateDirectory(Folder)
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "plans.txt"), PlansFile)
        End If
        Dim Lines As String() = IO.File.ReadAllLines(PlansFile)
        Dim Plans As String() = Lines.Where(Function(Line) Line.Trim <> "" AndAlso Not Line.StartsWith(" ")).ToArray
        Dim Active As String = If(IO.File.Exists(ActiveFile), IO.File.ReadAllText(ActiveFile), Plans(0))

        Select Case If(Args.Length > 0, Args(0).ToUpper, "")
            Case "/LIST"
                Console.WriteLine("Existing Power Schemes")
                Console.WriteLine("-----------------------------------")
                Console.WriteLine()
                For Each Plan As String In Plans
                    Console.WriteLine(Plan)
                Next
            Case "-Q"
                Console.WriteLine("Name " & Active)
                For Each Setting As String In Lines.SkipWhile(Function(Line) Line <> Active).Skip(1).TakeWhile(Function(Line) Line.StartsWith(" "))
                    Console.WriteLine(Setting)
                Next
            Case "/SETACTIVE"
                If Args.Length < 2 OrElse Not Plans.Contains(Args(1)) Then
                    Console.Error.WriteLine("No power scheme is listed as: " & String.Join(" ", Args.Skip(1)))
                    Return 1
                End If
                IO.File.WriteAllText(ActiveFile, Args(1))
            Case Else
                Console.Error.WriteLine("Invalid parameters: " & String.Join(" ", Args))
                Return 1
        End Select
        Return 0
    End Function
End Module
