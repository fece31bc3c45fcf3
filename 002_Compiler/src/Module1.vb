' Compiles one source file with gcc, g++ or fpc through cmd.exe, choosing the compiler from a
' language argument. It then prints the compiler's error and normal output, whether the compile
' succeeded, and the elapsed time. The exit code is 0 only if the output file exists afterward.
Imports System.IO

Module Module1

    Function Main(ByVal args As String()) As Integer
        ' At least three arguments are needed: source path, language, output path.
        If args.GetUpperBound(0) < 2 Then
            Console.WriteLine("Command error.")
            Return 1
        End If
        ' Old output is removed so the final existence check reflects only this run.
        If System.IO.File.Exists(args(2)) Then System.IO.File.Delete(args(2))
        Dim CMD As String = ""
        ' Quotes are stripped and re-added so paths with spaces stay one argument.
        Dim Src As String = """" & args(0).Replace("""", "") & """"
        Dim Dst As String = """" & args(2).Replace("""", "") & """"
        Select Case args(1).ToLower
            Case "c", "gcc"
                CMD = "gcc " & Src & " -O2 -o " & Dst
            Case "c++", "cpp", "g++", "gpp"
                CMD = "g++ " & Src & " -O2 -o " & Dst
            Case "fpc", "pas"
                CMD = "fpc " & Src & " -O2 -o" & Dst
            Case Else
                ' An unknown language writes no output file, so the run reports failure.
                CMD = "@echo ""Couldn't find a compiler."""
        End Select
        Console.WriteLine("Compiling...")
        Dim P = New Process
        Dim PSI = New ProcessStartInfo("cmd.exe")
        PSI.UseShellExecute = False
        PSI.RedirectStandardOutput = True
        PSI.RedirectStandardError = True
        PSI.CreateNoWindow = True
        PSI.Arguments = "/c " & CMD
        P.StartInfo = PSI
        P.Start()
        Dim CT = Now
        ' Both outputs are read while the compiler runs, so long error output cannot fill the pipe
        ' and hold it up.
        Dim ErrorText = P.StandardError.ReadToEndAsync()
        Dim OutputText = P.StandardOutput.ReadToEndAsync()
        P.WaitForExit(5000)
        If Not P.HasExited Then
            ' P.Kill ends only cmd.exe, so the compiler workers are ended by image name.
            Shell("taskkill /f /im cc1plus.exe", AppWinStyle.Hide, True, -1)
            Shell("taskkill /f /im cc1.exe", AppWinStyle.Hide, True, -1)
            Try
                P.Kill()
            Catch ex As Exception

            End Try
            Console.WriteLine("Complie time limit exceeded.")
        End If
        Console.WriteLine(ErrorText.Result)
        Console.WriteLine(OutputText.Result)
        Console.WriteLine("Compile " & IIf(File.Exists(args(2)), "successful", "fail") & ".")
        ' 500 ms is subtracted and the result floored at zero, so 1730 ms elapsed shows 1230ms.
        Console.WriteLine("Time usage: " & Fix(Math.Max(Now.Subtract(CT).TotalMilliseconds - 500, 0)) & "ms")
        If File.Exists(args(2)) Then Return 0
        Return 1
    End Function

End Module
