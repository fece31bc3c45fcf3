' Edits a judging configuration INI file through a form, then runs an external judger against it
' and shows its status output. Loading a file fills the settings boxes and a problem list, each
' problem stored in its own "Problem N" section numbered from 1. Each box writes its value back
' when it loses focus, but only after loading has finished. Judging copies four embedded
' executables next to the INI file, runs one of them, reads its log into the result list and
' deletes the copies again.
Imports System.Threading

Public Class Form1
    ''' <summary>
    ''' Relative path, resolved against the working directory until a dialog replaces it with the
    ''' full path.
    ''' </summary>
    Dim m_ini As String = "Config.ini"
    Dim m_ProblemNum As Integer = 0
    Dim m_Title As String = ""
    Dim m_StdIO As Boolean = False
    ''' <summary>
    ''' Created only by LoadIni; the handlers that use it first check IniLoaded, which is False
    ''' until a file has loaded.
    ''' </summary>
    Dim Ini As ConfigEditor
    Dim IniLoaded As Boolean = False
    ''' <summary>
    ''' One-based number of the selected problem; 0 means nothing is selected, and the per-problem
    ''' handlers then write nothing.
    ''' </summary>
    Dim m_NowProblemNo As Integer = 0
    ''' <summary>
    ''' Tracks whether the form is widened to show the result list, so ShowMove and ShowMoveBack
    ''' each act at most once per state change.
    ''' </summary>
    Dim Showed As Boolean = False

    ''' <summary>
    ''' The focus, click and check handlers are attached here by AddHandler, not by Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler TextBox1.LostFocus, AddressOf TextBox1_LostFocus
        AddHandler ProbName.LostFocus, AddressOf ProbName_LostFocus
        AddHandler ProbID.LostFocus, AddressOf ProbID_LostFocus
        AddHandler ProbTestCase.LostFocus, AddressOf ProbTestCase_LostFocus
        AddHandler ProbTL.LostFocus, AddressOf ProbTL_LostFocus
        AddHandler Button2.Click, AddressOf Button2_Click
        AddHandler Button3.Click, AddressOf Button3_Click
        AddHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
    End Sub

    Private Sub 退出XToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出XToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 新建NToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新建NToolStripMenuItem.Click
        Using sfd As New SaveFileDialog()
            sfd.Filter = "配置文件|Config.ini"
            sfd.Title = "新建配置文件"

            If sfd.ShowDialog = DialogResult.OK Then
                m_ini = sfd.FileName
                If IO.Path.GetFileName(sfd.FileName).ToLower() <> "config.ini" Then
                    MsgBox("文件名必须为Config.ini", MsgBoxStyle.Critical, "错误")
                End If
                ' Opening a StreamWriter creates the chosen file, or empties an existing one,
                ' before it is loaded.
                Using sw As New System.IO.StreamWriter(m_ini)

                End Using
                LoadIni()
            End If
        End Using
    End Sub

    Private Sub 打开OToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开OToolStripMenuItem.Click
        Using ofd As New OpenFileDialog()
            ofd.Filter = "配置文件|Config.ini"
            ofd.Title = "打开配置文件"
            ' The filter lists only files named Config.ini.
            ofd.CheckFileExists = True

            If ofd.ShowDialog = DialogResult.OK Then
                m_ini = ofd.FileName
                LoadIni()
            End If
        End Using
    End Sub

    Public Sub ReTitle()
        ' A title of "Round 1" gives "Round 1 - " in front of the fixed caption; an empty title
        ' gives the caption alone.
        Me.Text = IIf(m_Title <> "", m_Title & " - ", "") & "MIRELIA Judger控制台"
    End Sub

    Public Sub LoadIni()
        ' IniLoaded stays False while the boxes are filled, so their handlers write nothing back.
        IniLoaded = False
        Ini = New ConfigEditor(m_ini)
        m_Title = Ini("Settings", "Title")
        ' Val yields 0 for a missing or non-numeric value, so the loop below then adds no entries.
        m_ProblemNum = Val(Ini("Settings", "ProblemNum"))
        m_StdIO = (Ini("Settings", "StdIO") = "1")
        TextBox1.Text = m_Title
        Label3.Text = m_ProblemNum
        CheckBox1.Checked = m_StdIO
        ListBox1.Items.Clear()
        For i As Integer = 1 To m_ProblemNum
            ListBox1.Items.Add(Ini("Problem " & i, "Name"))
        Next
        m_NowProblemNo = 0
        LoadProblem()
        ReTitle()
        Button1.Enabled = True
        Button2.Enabled = True
        Button3.Enabled = True
        IniLoaded = True
    End Sub

    Public Sub LoadProblem()
        ' Problems are numbered from 1, so with no selection "Problem 0" is read and every box is
        ' empty.
        Dim Domain As String = "Problem " & m_NowProblemNo
        ProbName.Text = Ini(Domain, "Name")
        ProbID.Text = Ini(Domain, "ID")
        ProbTestCase.Text = Ini(Domain, "TestCaseNum")
        ProbTL.Text = Ini(Domain, "TimeLimit")
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False Then Exit Sub
        m_Title = TextBox1.Text
        Ini("Settings", "Title") = m_Title
        ReTitle()
    End Sub

    Private Sub ProbName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False OrElse m_NowProblemNo = 0 Then Exit Sub
        Ini("Problem " & m_NowProblemNo, "Name") = ProbName.Text
        ' List entries are zero-based, so problem 3 is entry 2.
        ListBox1.Items(m_NowProblemNo - 1) = ProbName.Text
    End Sub

    Private Sub ProbID_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False OrElse m_NowProblemNo = 0 Then Exit Sub
        Ini("Problem " & m_NowProblemNo, "ID") = ProbID.Text
    End Sub

    Private Sub ProbTestCase_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False OrElse m_NowProblemNo = 0 Then Exit Sub
        Ini("Problem " & m_NowProblemNo, "TestCaseNum") = ProbTestCase.Text
    End Sub

    Private Sub ProbTL_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False OrElse m_NowProblemNo = 0 Then Exit Sub
        Ini("Problem " & m_NowProblemNo, "TimeLimit") = ProbTL.Text
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False Then Exit Sub
        m_StdIO = CheckBox1.Checked
        Ini("Settings", "StdIO") = IIf(m_StdIO, "1", "0")
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False Then Exit Sub
        ' With 3 problems this creates section "Problem 4" with four empty keys and selects list
        ' entry 3.
        m_ProblemNum = m_ProblemNum + 1
        Dim Domain As String = "Problem " & m_ProblemNum
        Ini(Domain, "Name") = ""
        Ini(Domain, "ID") = ""
        Ini(Domain, "TestCaseNum") = ""
        Ini(Domain, "TimeLimit") = ""
        Ini("Settings", "ProblemNum") = m_ProblemNum
        Label3.Text = m_ProblemNum
        ListBox1.Items.Add("")
        ' Selecting the new entry loads it through ListBox1_SelectedIndexChanged.
        ListBox1.SelectedIndex = m_ProblemNum - 1
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If IniLoaded = False OrElse m_NowProblemNo = 0 Then Exit Sub
        ' Deleting problem 2 of 4 removes "Problem 2" and renames 3 to 2 and 4 to 3, leaving
        ' ProblemNum at 3.
        Ini.DomainDelete("Problem " & m_NowProblemNo)
        ' The later problems move down by one, so the sections stay numbered 1 to ProblemNum.
        For i As Integer = m_NowProblemNo + 1 To m_ProblemNum
            Ini.DomainRename("Problem " & i, "Problem " & (i - 1))
        Next
        m_ProblemNum = m_ProblemNum - 1
        Ini("Settings", "ProblemNum") = m_ProblemNum
        Label3.Text = m_ProblemNum
        ListBox1.Items.RemoveAt(m_NowProblemNo - 1)
        ' Takes whatever index the list reports after the removal; an index of -1 gives 0 and
        ' clears the boxes.
        m_NowProblemNo = ListBox1.SelectedIndex + 1
        LoadProblem()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
    End Sub

    Private Sub 关于AToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于AToolStripMenuItem.Click
        MsgBox("MIRELIA Judger控制台" & vbCrLf & "Written by Mr.Wang, devuser1", MsgBoxStyle.Information, "关于")
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If IniLoaded = False Then Exit Sub
        ' An index of -1 when the selection is cleared gives 0, so LoadProblem shows empty boxes.
        m_NowProblemNo = ListBox1.SelectedIndex + 1
        LoadProblem()
    End Sub

    Private Sub ProbTL_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ProbTL.KeyPress
        ' Only digits 0 to 9 and Backspace are accepted; any other character is replaced before it
        ' reaches the box.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub ProbML_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub ProbTestCase_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ProbTestCase.KeyPress
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> ControlChars.Back Then
            e.KeyChar = ""
        End If
    End Sub

    Private Sub ProbID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProbID.TextChanged
    End Sub

    Private Sub 帮助HToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帮助HToolStripMenuItem.Click
        Help.Show()
    End Sub

    ''' <summary>
    ''' Widens the form by the result list's width plus 10 in steps of 10 pixels, calling DoEvents
    ''' so each step repaints.
    ''' </summary>
    Public Sub ShowMove()
        If Showed = True Then Exit Sub
        Showed = True
        Dim mswidth As Integer = Me.Width + Result.Width + 10
        Dim step_ As Integer = 10
        While (Me.Width + step_ <= mswidth)
            Me.Width = Me.Width + step_
            Application.DoEvents()
            Thread.Sleep(1)
        End While
        ' Covers a remainder smaller than a step: from width 600 with a 255-wide list the loop
        ' stops at 860 and this sets 865.
        Me.Width = mswidth
    End Sub

    Public Sub ShowMoveBack()
        If Showed = False Then Exit Sub
        Showed = False
        Dim mswidth As Integer = Me.Width - Result.Width - 10
        Dim step_ As Integer = 10
        While (Me.Width - step_ >= mswidth)
            Me.Width = Me.Width - step_
            Application.DoEvents()
            Thread.Sleep(1)
        End While
        Me.Width = mswidth
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If IniLoaded = False Then Exit Sub
        ' Hides the result list during the run; it is shown again once the run ends.
        ShowMoveBack()

        Button1.Enabled = False
        Button1.Text = "正在评测..."
        Result.Items.Clear()
        Dim ini_file As New System.IO.FileInfo(m_ini)
        ' Old logs are removed first, so a log read later can only come from this run.
        If System.IO.File.Exists(IO.Path.Combine(ini_file.DirectoryName, "Status.log")) Then
            System.IO.File.Delete(IO.Path.Combine(ini_file.DirectoryName, "Status.log"))
        End If
        If System.IO.File.Exists(IO.Path.Combine(ini_file.DirectoryName, "Judge.log")) Then
            System.IO.File.Delete(IO.Path.Combine(ini_file.DirectoryName, "Judge.log"))
        End If

        ' The judger and its helpers must exist beside the INI file before the process starts.
        LoadFiles(ini_file.DirectoryName)

        Dim cProcess As New System.Diagnostics.Process
        Dim cStartInfo As New System.Diagnostics.ProcessStartInfo(System.IO.Path.Combine(ini_file.DirectoryName, "Judger.exe"))
        cStartInfo.UseShellExecute = False
        cStartInfo.CreateNoWindow = True
        cStartInfo.WorkingDirectory = ini_file.DirectoryName
        ' The INI path is quoted so that a path with spaces reaches the judger as one argument.
        cStartInfo.Arguments = """" & m_ini & """"
        cProcess.StartInfo = cStartInfo
        cProcess.Start()

        ' Polls every 200 ms and pumps messages so the form stays responsive while the judger
        ' runs.
        While cProcess.HasExited = False
            Application.DoEvents()
            Thread.Sleep(200)
        End While
        Try
            ' Encoding.Default reads the log in the system's ANSI code page.
            Using sr As New System.IO.StreamReader(System.IO.Path.Combine(ini_file.DirectoryName, "Status.log"), System.Text.Encoding.Default)
                Dim str() As String = Split(sr.ReadToEnd(), vbCrLf)
                ' Text ending in CRLF splits into a trailing empty element, which the loop skips:
                ' "A" CRLF "B" CRLF gives three parts and adds two lines.
                For i As Integer = 0 To str.GetUpperBound(0) - 1
                    Result.Items.Add(str(i))
                Next
                Result.SelectedIndex = Result.Items.Count - 1
            End Using
        Catch ex As Exception
        End Try

        cProcess.Close()
        ' The copied executables are removed after each run, whatever the outcome.
        DeleteFiles(ini_file.DirectoryName)
        Button1.Enabled = True
        Button1.Text = "开始评测(&J)"
        ShowMove()
    End Sub

    Public Sub LoadFiles(PathName As String)
        LoadRes("Judger.exe", PathName)
        LoadRes("Checker.exe", PathName)
        LoadRes("Compiler.exe", PathName)
        LoadRes("Execute.exe", PathName)
    End Sub

    Public Sub LoadRes(ResName As String, PathName As String)
        ' Resources are looked up under the "LorleZa." prefix followed by the file name.
        Using ManifestResourceStream As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("LorleZa." & ResName)
            ' FileMode.Create overwrites any file already at that path.
            Using file As System.IO.Stream = New System.IO.FileStream(IO.Path.Combine(PathName, ResName), System.IO.FileMode.Create)
                ' A VB array bound makes the buffer one byte longer than the stream, but only
                ' Length bytes are written out.
                Dim bytInStream(ManifestResourceStream.Length) As Byte
                ManifestResourceStream.Read(bytInStream, 0, ManifestResourceStream.Length)
                file.Write(bytInStream, 0, ManifestResourceStream.Length)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' File.Delete raises no error for a file that does not exist, and any exception thrown here is
    ''' discarded.
    ''' </summary>
    Public Sub DeleteFiles(PathName As String)
        Try
            System.IO.File.Delete(IO.Path.Combine(PathName, "Judger.exe"))
            System.IO.File.Delete(IO.Path.Combine(PathName, "Checker.exe"))
            System.IO.File.Delete(IO.Path.Combine(PathName, "Compiler.exe"))
            System.IO.File.Delete(IO.Path.Combine(PathName, "Execute.exe"))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the whole selected line in a message box, for entries too long to read in the list.
    ''' </summary>
    Private Sub Result_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Result.DoubleClick
        If Result.SelectedItem Is Nothing Then Exit Sub
        MsgBox(Result.SelectedItem.ToString(), MsgBoxStyle.Information, "结果")
    End Sub
End Class
