' Stand-in for Windows' command shell (cmd.exe): runs the command line given after /C, finding a
' program named without an extension (powercfg) as powercfg.exe, as the shell does.
Module Cmd
    Function Main(Args As String()) As Integer
        Dim Line As String = String.Join(" ", Args.Skip(Array.FindIndex(Args, Function(Arg) Arg.ToUpper = "/C") + 1))
        Dim Parts As String() = Line.Trim.Split(New Char() {" "c}, 2)
        Dim Program As String = Parts(0)
        If IO.Path.GetExtension(Program) = "" Then Program &= ".exe"
        Dim Child As Process = Process.Start(New ProcessStartInfo(Program, If(Parts.Length > 1, Parts(1), "")) With {.UseShellExecute = False})
        Child.WaitForExit()
        Return Child.ExitCode
    End Function
End Module
