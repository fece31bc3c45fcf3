Imports System.IO
Imports System.Windows.Forms
Imports Xunit
Imports LorleZa

' Form1 is driven through its controls, under a display (xvfb-run). Form1 opens "Config.ini" in
' the current folder until a dialog names another file, so each test works in its own folder.
Public Class Form1Tests

    ' Types a value into a box and moves the focus on, as a user leaving the box does.
    Private Sub Enter(ByVal Form As Form1, ByVal Box As TextBox, ByVal Value As String)
        Box.Focus()
        Box.Text = Value
        Form.ListBox1.Focus()
        Application.DoEvents()
    End Sub

    <Fact>
    Sub EditorAddsFillsAndDeletesProblems()
        Dim Folder As String = NewFolder()
        File.WriteAllText(Path.Combine(Folder, "Config.ini"), "")
        Directory.SetCurrentDirectory(Folder)
        Using Form As New Form1()
            Form.Show()
            Form.LoadIni()
            Enter(Form, Form.TextBox1, "Contest")
            Assert.Equal("Contest - MIRELIA Judger控制台", Form.Text)
            Form.CheckBox1.Checked = True
            For Each Problem As String() In {({"First", "a", "1", "100"}), ({"Second", "b", "2", "200"})}
                Form.Button2.PerformClick()
                Enter(Form, Form.ProbName, Problem(0))
                Enter(Form, Form.ProbID, Problem(1))
                Enter(Form, Form.ProbTestCase, Problem(2))
                Enter(Form, Form.ProbTL, Problem(3))
            Next
            Assert.Equal({"First", "Second"}, Form.ListBox1.Items.Cast(Of String)())
            Form.ListBox1.SelectedIndex = 0
            Assert.Equal("a", Form.ProbID.Text)
            Form.Button3.PerformClick()
            Assert.Equal("1", Form.Label3.Text)
            Assert.Equal("", Form.ProbName.Text)
        End Using
        Dim Ini As New ConfigEditor(Path.Combine(Folder, "Config.ini"))
        Assert.Equal({"Contest", "1", "1"}, {Ini("Settings", "Title"), Ini("Settings", "StdIO"), Ini("Settings", "ProblemNum")})
        Assert.Equal({"Second", "b", "2", "200"}, {Ini("Problem 1", "Name"), Ini("Problem 1", "ID"), Ini("Problem 1", "TestCaseNum"), Ini("Problem 1", "TimeLimit")})
        Assert.False(Ini.DomainExists("Problem 2"))
    End Sub

    <Fact>
    Sub JudgingListsStatusLogAndRemovesTheTools()
        ' File input/output: the program reads sum.in and writes sum.out in its working folder.
        Dim Contest As String = NewContest("0", {({"Sum", "sum", "1", "1000"})}, {({"sum", "1", "1 2", "3"})})
        AddSource(Contest, "carol", "sum.c", "#include <stdio.h>" & vbLf &
            "int main(){int a,b;FILE*i=fopen(""sum.in"",""r""),*o=fopen(""sum.out"",""w"");fscanf(i,""%d %d"",&a,&b);fprintf(o,""%d\n"",a+b);return 0;}" & vbLf)
        Directory.SetCurrentDirectory(Contest)
        Using Form As New Form1()
            Form.Show()
            Form.LoadIni()
            Dim Width As Integer = Form.Width
            Form.Button1.PerformClick()
            Assert.Equal({"carol - Sum: AC - 1/1 accepted.", "carol: total 1/1 accepted.", "Judged 1 contestant(s) on 1 problem(s): 1/1 accepted."},
                         Form.Result.Items.Cast(Of String)())
            Assert.Equal(2, Form.Result.SelectedIndex)
            Assert.True(Form.Width > Width)
        End Using
        For Each Tool As String In {"Judger.exe", "Checker.exe", "Compiler.exe", "Execute.exe"}
            Assert.False(File.Exists(Path.Combine(Contest, Tool)))
        Next
    End Sub

End Class
