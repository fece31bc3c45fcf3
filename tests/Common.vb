Imports System.IO
Imports Xunit

' Form1Tests drive Windows Forms while the other tests start processes; under Mono the two at
' once were seen to crash the test host, so the tests run one by one.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs the suite's programs as their users do, in folders that each test makes.
Module Common

    Function NewFolder() As String
        Dim Folder As String = Path.Combine(Path.GetTempPath(), "JudgeTests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        Return Folder
    End Function

    ' Runs one of the programs built beside the tests and returns its exit code and console output.
    Function Run(ByVal Program As String, ByVal Arguments As String, ByVal Folder As String, Optional ByRef Output As String = Nothing) As Integer
        Dim PSI As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Program), Arguments)
        PSI.UseShellExecute = False
        PSI.RedirectStandardOutput = True
        PSI.WorkingDirectory = Folder
        Using P As Process = Process.Start(PSI)
            Output = P.StandardOutput.ReadToEnd()
            P.WaitForExit()
            Return P.ExitCode
        End Using
    End Function

    ' Writes a source file and compiles it with Compiler.exe into Name.exe; returns that path.
    Function Compile(ByVal Folder As String, ByVal Name As String, ByVal Language As String, ByVal Source As String) As String
        File.WriteAllText(Path.Combine(Folder, Name & "." & Language), Source)
        Assert.Equal(0, Run("Compiler.exe", Name & "." & Language & " " & Language & " " & Name & ".exe", Folder))
        Return Path.Combine(Folder, Name & ".exe")
    End Function

    ' Sources for the judging tests: a+b from standard input, and n*n that is wrong for 3 and
    ' never ends for 4.
    Public Const SumC As String = "#include <stdio.h>" & vbLf & "int main(){int a,b;scanf(""%d %d"",&a,&b);printf(""%d\n"",a+b);return 0;}" & vbLf
    Public Const SquareCpp As String = "#include <iostream>" & vbLf & "int main(){long n;std::cin>>n;if(n==4)for(;;);std::cout<<n*n+(n==3)<<std::endl;}" & vbLf

    ' Makes a contest folder: Config.ini with its settings and problems ({Name, ID, TestCaseNum,
    ' TimeLimit} each), and Data/ID/IDx.in and .out from the given pairs.
    Function NewContest(ByVal StdIO As String, ByVal Problems As String()(), ByVal Data As String()()) As String
        Dim Folder As String = NewFolder()
        Dim Ini As String = "[Settings]" & vbCrLf & "Title=Test" & vbCrLf & "ProblemNum=" & Problems.Length & vbCrLf & "StdIO=" & StdIO & vbCrLf
        For i As Integer = 0 To Problems.GetUpperBound(0)
            Ini &= "[Problem " & (i + 1) & "]" & vbCrLf & "Name=" & Problems(i)(0) & vbCrLf & "ID=" & Problems(i)(1) & vbCrLf &
                "TestCaseNum=" & Problems(i)(2) & vbCrLf & "TimeLimit=" & Problems(i)(3) & vbCrLf
        Next
        File.WriteAllText(Path.Combine(Folder, "Config.ini"), Ini)
        For Each Item As String() In Data
            ' {ID, x, input, expected output}
            Directory.CreateDirectory(Path.Combine(Folder, "Data", Item(0)))
            File.WriteAllText(Path.Combine(Folder, "Data", Item(0), Item(0) & Item(1) & ".in"), Item(2) & vbLf)
            File.WriteAllText(Path.Combine(Folder, "Data", Item(0), Item(0) & Item(1) & ".out"), Item(3) & vbLf)
        Next
        Return Folder
    End Function

    Sub AddSource(ByVal Contest As String, ByVal Contestant As String, ByVal FileName As String, ByVal Source As String)
        Directory.CreateDirectory(Path.Combine(Contest, "Src", Contestant))
        File.WriteAllText(Path.Combine(Contest, "Src", Contestant, FileName), Source)
    End Sub

End Module
