Imports System.IO
Imports System.Threading

Module Module1

    ' Execute.exe <program> <time limit ms> [<input file> <output file>], in the current folder.
    ' Exit code: 0 ended with 0 in time, 1 time limit exceeded, 2 runtime error.
    Function Main(ByVal args As String()) As Integer
        If args.GetUpperBound(0) < 1 Then
            Console.WriteLine("Command error.")
            Return -1
        End If
        Dim TimeLimit As Integer = Val(args(1))
        Dim UseFiles As Boolean = args.GetUpperBound(0) >= 3
        Dim P = New Process
        Dim PSI = New ProcessStartInfo(Path.GetFullPath(args(0)))
        PSI.UseShellExecute = False
        PSI.RedirectStandardInput = UseFiles
        PSI.RedirectStandardOutput = UseFiles
        P.StartInfo = PSI
        Console.WriteLine("Running...")
        P.Start()
        Dim CT = Now
        Dim Output As Thread = Nothing
        If UseFiles Then
            ' Input and output are copied on their own threads, so a program that reads or writes
            ' much can't stall the time limit below.
            Dim Input As New Thread(Sub()
                                        Try
                                            Using InFile As FileStream = File.OpenRead(args(2))
                                                InFile.CopyTo(P.StandardInput.BaseStream)
                                            End Using
                                            P.StandardInput.Close()
                                        Catch ex As IOException
                                            ' The program ended before reading all its input.
                                        End Try
                                    End Sub)
            Input.IsBackground = True
            Input.Start()
            Output = New Thread(Sub()
                                    Using OutFile As FileStream = File.Create(args(3))
                                        P.StandardOutput.BaseStream.CopyTo(OutFile)
                                    End Using
                                End Sub)
            Output.Start()
        End If
        Dim Result As Integer = 0
        If Not P.WaitForExit(TimeLimit) Then
            Try
                P.Kill()
            Catch ex As Exception

            End Try
            P.WaitForExit()
            Console.WriteLine("Time limit exceeded.")
            Result = 1
        ElseIf P.ExitCode <> 0 Then
            Console.WriteLine("Runtime error, exit code " & P.ExitCode & ".")
            Result = 2
        Else
            Console.WriteLine("Run successful.")
        End If
        Console.WriteLine("Time usage: " & Fix(Now.Subtract(CT).TotalMilliseconds) & "ms")
        If Output IsNot Nothing Then Output.Join()
        Return Result
    End Function

End Module
