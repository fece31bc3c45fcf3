Imports System.IO
Imports System.Text

Module Module1

    ''' <summary>
    ''' Holds the folder of Judger.exe, set by Main before its first call to Run. Run joins each
    ''' tool name to it, so Compiler.exe, Execute.exe and Checker.exe must sit beside Judger.exe.
    ''' </summary>
    Dim Tools As String
    ''' <summary>
    ''' Shared with Run, which writes every command and its console output here. It is opened before
    ''' the contestant loop starts, because Run would fail on a null writer.
    ''' </summary>
    Dim JudgeLog As StreamWriter

    ' Judger.exe <path of Config.ini>: judges each contestant folder under Src on every problem of
    ' Config.ini, with Compiler.exe, Execute.exe and Checker.exe from beside Judger.exe, and writes
    ' Status.log and Judge.log beside Config.ini.
    Function Main(ByVal args As String()) As Integer
        ' At least one argument, the path of Config.ini, is needed. Without it the judger returns
        ' 1 and writes no logs.
        If args.GetUpperBound(0) < 0 Then
            Console.WriteLine("Command error.")
            Return 1
        End If
        Dim IniPath As String = Path.GetFullPath(args(0))
        Dim Root As String = Path.GetDirectoryName(IniPath)
        Dim Ini As New ConfigEditor(IniPath)
        Dim ProblemNum As Integer = Val(Ini("Settings", "ProblemNum"))
        ' Only the exact value "1" selects standard input/output. Empty, "0" or any other text
        ' means the program reads and writes ID.in and ID.out itself.
        Dim StdIO As Boolean = (Ini("Settings", "StdIO") = "1")
        Tools = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
        ' Compiled programs and copied files live here, so Src and Data stay as they are.
        Dim Work As String = Path.Combine(Path.GetTempPath(), "Judger" & Process.GetCurrentProcess().Id)
        ' Each direct subfolder of Src is one contestant. Files lying directly in Src are not
        ' judged.
        Dim Contestants() As String = Directory.GetDirectories(Path.Combine(Root, "Src"))
        ' Ordinal order keeps the Status.log order independent of culture: "Zed" comes before
        ' "amy", and "alice" before "bob".
        Array.Sort(Contestants, StringComparer.Ordinal)
        ' LorleZa reads Status.log with Encoding.Default and splits it on CRLF.
        Dim Status As New StreamWriter(Path.Combine(Root, "Status.log"), False, Encoding.Default)
        ' Lines end in CRLF on every platform, not only where that is the default.
        Status.NewLine = vbCrLf
        JudgeLog = New StreamWriter(Path.Combine(Root, "Judge.log"), False, Encoding.Default)
        Dim AllAccepted As Integer = 0
        Dim AllCases As Integer = 0
        For Each Contestant As String In Contestants
            Dim Accepted As Integer = 0
            Dim Cases As Integer = 0
            For No As Integer = 1 To ProblemNum
                Dim Domain As String = "Problem " & No
                Dim ID As String = Ini(Domain, "ID")
                Dim TestCaseNum As Integer = Val(Ini(Domain, "TestCaseNum"))
                Dim TimeLimit As Integer = Val(Ini(Domain, "TimeLimit"))
                Dim Line As String = Path.GetFileName(Contestant) & " - " & Ini(Domain, "Name") & ":"
                Dim Solved As Integer = 0
                ' The folder is emptied before each problem, so no program, input or output from
                ' the previous problem can be found by this one.
                If Directory.Exists(Work) Then Directory.Delete(Work, True)
                Directory.CreateDirectory(Work)
                ' The first existing extension wins, in the order pas, c, cpp. With both sum.c and
                ' sum.cpp present, sum.c is judged. Nothing found gives Nothing.
                Dim Ext As String = Array.Find({"pas", "c", "cpp"}, Function(x) File.Exists(Path.Combine(Contestant, ID & "." & x)))
                If Ext Is Nothing Then
                    Line &= " No source."
                Else
                    File.Copy(Path.Combine(Contestant, ID & "." & Ext), Path.Combine(Work, ID & "." & Ext))
                    ' The names are relative because the tool runs in Work. For ID sum and Ext c
                    ' the command is "sum.c" c "sum.exe".
                    If Run("Compiler.exe", """" & ID & "." & Ext & """ " & Ext & " """ & ID & ".exe""", Work) <> 0 Then
                        Line &= " Compile error."
                    Else
                        For x As Integer = 1 To TestCaseNum
                            ' The path has no extension, and .in or .out is added later. For ID
                            ' sum and case 1 it is Root\Data\sum\sum1.
                            Dim Data As String = Path.Combine(Root, "Data", ID, ID & x)
                            Dim Output As String = Path.Combine(Work, ID & ".out")
                            ' Removing the last case's output keeps a program that writes nothing
                            ' from being checked against stale output.
                            If File.Exists(Output) Then File.Delete(Output)
                            Dim Arguments As String = """" & ID & ".exe"" " & TimeLimit
                            If StdIO Then
                                ' Full paths are needed because Execute.exe runs in Work, while
                                ' the data lies under Root.
                                Arguments &= " """ & Data & ".in"" """ & Output & """"
                            Else
                                ' With file input/output the program reads ID.in and writes ID.out.
                                File.Copy(Data & ".in", Path.Combine(Work, ID & ".in"), True)
                            End If
                            ' Execute.exe returns 0 for a zero exit in time and 1 for time limit
                            ' exceeded. Everything else, including its -1 command error, counts as
                            ' RE.
                            Select Case Run("Execute.exe", Arguments, Work)
                                Case 0
                                    ' Only exit code 0 from Checker.exe is taken as a match.
                                    If Run("Checker.exe", """" & Data & ".out"" """ & Output & """", Work) = 0 Then
                                        Line &= " AC"
                                        Solved = Solved + 1
                                    Else
                                        Line &= " WA"
                                    End If
                                Case 1
                                    Line &= " TLE"
                                Case Else
                                    Line &= " RE"
                            End Select
                        Next
                    End If
                End If
                Line &= " - " & Solved & "/" & TestCaseNum & " accepted."
                Status.WriteLine(Line)
                Console.WriteLine(Line)
                Accepted = Accepted + Solved
                ' All of a problem's cases are counted even without source or after a compile
                ' error. A missing problem therefore still shows as 0/2, not 0/0.
                Cases = Cases + TestCaseNum
            Next
            Status.WriteLine(Path.GetFileName(Contestant) & ": total " & Accepted & "/" & Cases & " accepted.")
            AllAccepted = AllAccepted + Accepted
            AllCases = AllCases + Cases
        Next
        If Directory.Exists(Work) Then Directory.Delete(Work, True)
        Dim Summary As String = "Judged " & Contestants.Length & " contestant(s) on " & ProblemNum & " problem(s): " & AllAccepted & "/" & AllCases & " accepted."
        Status.WriteLine(Summary)
        Console.WriteLine(Summary)
        ' Closing flushes the buffered writers. Without it the logs could end short.
        Status.Close()
        JudgeLog.Close()
        Return 0
    End Function

    ' Runs a tool from beside Judger.exe in the working folder, copies its console output to
    ' Judge.log and returns its exit code.
    Function Run(ByVal Tool As String, ByVal Arguments As String, ByVal WorkingDirectory As String) As Integer
        Dim PSI As New ProcessStartInfo(Path.Combine(Tools, Tool), Arguments)
        PSI.UseShellExecute = False
        PSI.RedirectStandardOutput = True
        PSI.WorkingDirectory = WorkingDirectory
        JudgeLog.WriteLine("> " & Tool & " " & Arguments)
        Using P As Process = Process.Start(PSI)
            ' All output is read before waiting. Otherwise a tool that fills the pipe buffer would
            ' block, and WaitForExit would never return.
            JudgeLog.Write(P.StandardOutput.ReadToEnd())
            P.WaitForExit()
            Return P.ExitCode
        End Using
    End Function

End Module
