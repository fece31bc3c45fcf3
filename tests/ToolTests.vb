Imports System.IO
Imports Xunit

Public Class CheckerTests

    <Fact>
    Sub ExitCodeCountsWrongPositions()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "expected.txt"), "cat" & vbCrLf & "dog" & vbCrLf)
        File.WriteAllText(Path.Combine(Folder, "output.txt"), "cart" & vbCrLf & "dog" & vbCrLf)
        ' The third letter differs and the fourth is missing from the expected line.
        Assert.Equal(2, Run("Checker.exe", "expected.txt output.txt", Folder))
    End Sub

    <Fact>
    Sub CrlfFileMatchesTheSameTextWithLf()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "expected.txt"), "1 2" & vbCrLf & "3" & vbCrLf)
        File.WriteAllText(Path.Combine(Folder, "output.txt"), "1 2" & vbLf & "3" & vbLf)
        ' Line endings are not compared, so CRLF and LF lines count as equal.
        Assert.Equal(0, Run("Checker.exe", "expected.txt output.txt", Folder))
    End Sub

End Class

Public Class CompilerTests

    <Theory>
    <InlineData("c", "#include <stdio.h>" & vbLf & "int main(){printf(""42\n"");return 0;}")>
    <InlineData("cpp", "#include <iostream>" & vbLf & "int main(){std::cout<<42<<std::endl;}")>
    <InlineData("pas", "begin writeln(42); end.")>
    Sub EachLanguageGivesAProgramThatRuns(ByVal Language As String, ByVal Source As String)
        Dim Folder As String = NewFolder()
        ' Compile already asserts that Compiler.exe returned 0 before handing back the program
        ' path.
        Dim Program As String = Compile(Folder, "answer", Language, Source)
        Dim PSI As New ProcessStartInfo(Program)
        PSI.UseShellExecute = False
        PSI.RedirectStandardOutput = True
        Using P As Process = Process.Start(PSI)
            ' Trim drops the line ending, whether the language wrote LF or CRLF.
            Assert.Equal("42", P.StandardOutput.ReadToEnd().Trim())
        End Using
    End Sub

    <Fact>
    Sub CompileErrorFails()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "bad.c"), "int main(){ oops }")
        Dim Output As String = ""
        ' A failed compile gives exit code 1 and prints "Compile fail.", and no program may be
        ' left behind.
        Assert.Equal(1, Run("Compiler.exe", "bad.c c bad.exe", Folder, Output))
        Assert.Contains("Compile fail.", Output)
        Assert.False(File.Exists(Path.Combine(Folder, "bad.exe")))
        ' Errors far beyond a pipe's buffer are shown too, not ended as a time limit.
        File.WriteAllText(Path.Combine(Folder, "bad.c"), String.Concat(Enumerable.Repeat("int main(){ oops }" & vbLf, 2000)))
        ' Two thousand copies of the broken line make the compiler's error output large.
        Assert.Equal(1, Run("Compiler.exe", "bad.c c bad.exe", Folder, Output))
        Assert.DoesNotContain("time limit exceeded", Output)
        Assert.Contains("Compile fail.", Output)
    End Sub

    <Fact>
    Sub UnknownLanguageFindsNoCompiler()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "x.java"), "class x {}")
        Dim Output As String = ""
        Assert.Equal(1, Run("Compiler.exe", "x.java java x.exe", Folder, Output))
        Assert.Contains("Couldn't find a compiler." & vbLf, Output)
        Assert.Contains("Compile fail.", Output)
    End Sub

    <Fact>
    Sub TooFewArgumentsIsACommandError()
        Dim Output As String = ""
        ' Two arguments are one fewer than the source, language and program that Compiler.exe
        ' needs.
        Assert.Equal(1, Run("Compiler.exe", "x.c c", NewFolder(), Output))
        Assert.Equal("Command error.", Output.Trim())
    End Sub

End Class

Public Class ExecuteTests

    <Fact>
    Sub ProgramInTimeReadsAndWritesTheFiles()
        Dim Folder As String = NewFolder()
        Compile(Folder, "sum", "c", SumC)
        File.WriteAllText(Path.Combine(Folder, "sum.in"), "20 22" & vbLf)
        ' With four arguments Execute.exe redirects sum.in into the program and its output into
        ' sum.out: 20 + 22 gives "42" and LF.
        Assert.Equal(0, Run("Execute.exe", "sum.exe 1000 sum.in sum.out", Folder))
        Assert.Equal("42" & vbLf, File.ReadAllText(Path.Combine(Folder, "sum.out")))
    End Sub

    <Fact>
    Sub ProgramPastTheTimeLimitIsEnded()
        Dim Folder As String = NewFolder()
        Compile(Folder, "loop", "c", "int main(){for(;;);}")
        Dim Started As Date = Now
        Dim Output As String = ""
        ' With only two arguments nothing is redirected. The endless loop must be ended after 300
        ' ms with exit code 1.
        Assert.Equal(1, Run("Execute.exe", "loop.exe 300", Folder, Output))
        Assert.Contains("Time limit exceeded.", Output)
        ' Ten seconds is far above 300 ms, so passing shows the program was killed rather than
        ' awaited.
        Assert.True(Now.Subtract(Started).TotalSeconds < 10)
    End Sub

    <Fact>
    Sub NonZeroExitIsARuntimeError()
        Dim Folder As String = NewFolder()
        Compile(Folder, "fail", "c", "int main(){return 3;}")
        ' The program's own exit code 3 becomes Execute.exe's 2.
        Assert.Equal(2, Run("Execute.exe", "fail.exe 1000", Folder))
    End Sub

End Class

Public Class JudgerTests

    <Fact>
    Sub JudgesEveryContestantIntoStatusLog()
        ' Traced through the judger: alice's sum gives 3 and 10, two AC. For sq, input 3 gives
        ' 3*3+1 = 10 against 9, WA, and input 4 loops past 500 ms, TLE. bob's Pascal fails to
        ' compile and he has no sq source, so the total is 2/8.
        Dim Contest As String = NewContest("1",
            {({"Sum", "sum", "2", "1000"}), ({"Square", "sq", "2", "500"})},
            {({"sum", "1", "1 2", "3"}), ({"sum", "2", "5 5", "10"}), ({"sq", "1", "3", "9"}), ({"sq", "2", "4", "16"})})
        AddSource(Contest, "alice", "sum.c", SumC)
        AddSource(Contest, "alice", "sq.cpp", SquareCpp)
        AddSource(Contest, "bob", "sum.pas", "begin oops end.")
        Assert.Equal(0, Run("Judger.exe", """" & Path.Combine(Contest, "Config.ini") & """", Contest))
        Assert.Equal("alice - Sum: AC AC - 2/2 accepted." & vbCrLf &
                     "alice - Square: WA TLE - 0/2 accepted." & vbCrLf &
                     "alice: total 2/4 accepted." & vbCrLf &
                     "bob - Sum: Compile error. - 0/2 accepted." & vbCrLf &
                     "bob - Square: No source. - 0/2 accepted." & vbCrLf &
                     "bob: total 0/4 accepted." & vbCrLf &
                     "Judged 2 contestant(s) on 2 problem(s): 2/8 accepted." & vbCrLf,
                     File.ReadAllText(Path.Combine(Contest, "Status.log")))
        ' Execute.exe's console output reaches Judge.log through the judger's Run.
        Assert.Contains("Time limit exceeded.", File.ReadAllText(Path.Combine(Contest, "Judge.log")))
        ' Sources stay as they were, with nothing compiled beside them.
        Assert.Equal(2, Directory.GetFiles(Path.Combine(Contest, "Src", "alice")).Length)
    End Sub

End Class
