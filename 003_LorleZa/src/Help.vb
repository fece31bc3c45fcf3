' Shows a read-only help page for a contest judging tool inside a WinForms window, built entirely
' from hard-coded HTML. When the form loads, BuildPage appends the markup line by line to a
' StringBuilder and then hands the finished string to the WebBrowser control in a single
' assignment. The page covers four numbered sections, listed in its table of contents: preparing
' the folders, writing Config.ini by hand, using the separate config editor, and the expected
' directory layout. A fifth contact section follows them. The only other interaction is the menu
' item that closes the window; the remaining two handlers are empty.
Imports System.Text

Public Class Help

    ''' <summary>
    ''' Closing here only dismisses this help form; it holds no state that needs saving, since the
    ''' page is rebuilt from the literals the next time the form loads.
    ''' </summary>
    Private Sub 关闭CToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 关闭CToolStripMenuItem.Click
        Me.Close()
    End Sub
  
    ''' <summary>
    ''' Builds the page once, when the window loads, so coming back to the window keeps the scroll
    ''' position and any followed anchor.
    ''' </summary>
    Private Sub BuildPage(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '在这里创建帮助文档
        Dim _content As New StringBuilder
        ' Doubled quotes are Visual Basic's escape for a literal quote inside a string, so each of
        ' these lines emits ordinary HTML attribute quotes.
        _content.AppendLine("<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">")
        _content.AppendLine("<html xmlns=""http://www.w3.org/1999/xhtml"">")
        _content.AppendLine("<head>")
        ' The markup declares gb2312, but the control receives the page as a .NET string through
        ' DocumentText rather than as bytes from a file.
        _content.AppendLine("<meta http-equiv=""Content-Type"" content=""text/html; charset=gb2312"" />")
        _content.AppendLine("<title>MIRELIA Judger 帮助</title>")
        _content.AppendLine("</head>")
        _content.AppendLine("")
        _content.AppendLine("<body>")
        _content.AppendLine("<h1 align=""center"">欢迎使用SXKDZ Judger</h1>")
        _content.AppendLine("<h1 align=""center"">MIRELIA Judger帮助文档<br />")
        _content.AppendLine("</h1>")
        _content.AppendLine("<h3 align=""center""><em>最后更新:")
        _content.AppendLine("2011年1月28日 版本：1.0 </em></h3>")
        ' The table-of-contents links use fragment targets "#1" to "#4". They only work while the
        ' matching anchors further down keep the same name and id values.
        _content.AppendLine("<p>目录：<br />")
        _content.AppendLine("<a href=""#1"">一、准备工作</a><br />")
        _content.AppendLine("<a href=""#2"">二、编辑Config.ini，配置题目和数据 </a><br /> ")
        _content.AppendLine("<a href=""#3"">三、使用<em>Config Editor for MIRELIA Judger</em>编辑Config.ini</a><br /> ")
        _content.AppendLine("<a href=""#4"">四、目录结构 </a></p>")
        ' Each section anchor sets both name and id to the same value, so the "#n" links resolve
        ' whichever attribute the rendering engine looks up. The in-text cross-reference to
        ' section three depends on this as well.
        _content.AppendLine("<p><a name=""1"" id=""1""></a><br />")
        _content.AppendLine("  一、准备工作<br />")
        _content.AppendLine("<blockquote>")
        _content.AppendLine("  <p>您需要去下载SXKDZ Judger最新版的副本（截止本文更新时间，最新版本是1.0），")
        _content.AppendLine("    请确定SXKDZ Judger包含以下几个文件：</p>")
        _content.AppendLine("  <p><font face=""Courier New, Courier, monospace"">Main.exe Checker.exe Compiler.exe Execute.exe</font><br />")
        _content.AppendLine("  <em>如果您不熟悉SXKDZ Judger的使用，请另外下载Config Editor for MIRELIA Judger。</em></p>")
        _content.AppendLine("  <p>    然后请整理您的数据、选手的程序，放在一个文件夹下。<br />")
        _content.AppendLine("  您需要将每位选手程序统一放在这个文件夹的SRC目录下，将数据统一放在Data目录下。</p>")
        _content.AppendLine("  <p>至此，准备工作就完成了。</p>")
        _content.AppendLine("</blockquote>")
        _content.AppendLine("</p>")
        _content.AppendLine("<p><a name=""2"" id=""2""></a><br />")
        _content.AppendLine("  二、编辑Config.ini，配置题目和数据")
        _content.AppendLine("</p><blockquote>")
        _content.AppendLine("  <p><em>您可以使用Config Editor for MIRELIA Judger来简化本步骤。</em><br />")
        _content.AppendLine("  如果您下载了<em>Config Editor for MIRELIA Judger</em>，请参阅<a href=""#3""><em>三、使用Config Editor for MIRELIA Judger编辑Config.ini</em></a></p>")
        _content.AppendLine("  <p>MIRELIA Judger的所有配置都在config.ini这个文件中，本步骤将指导您创建自己的测试。</p>")
        _content.AppendLine("  <p>首先新建Config.ini。<br />")
        _content.AppendLine("  在文件的开始请键入以下信息：</p>")
        ' The block written in the monospace font is the literal INI skeleton the reader types.
        ' Each key sits on its own line through <br />, because HTML would otherwise run the keys
        ' together on one line.
        _content.AppendLine("  <p><font face=""Courier New, Courier, monospace"">[Settings]<br />")
        _content.AppendLine("    Title=<br />")
        _content.AppendLine("    ProblemNum=<br />")
        _content.AppendLine("  StdIO=</font></p>")
        ' The page documents StdIO as a flag: 1 means standard input and output, and 0 means file
        ' input and output, named as described in section four.
        _content.AppendLine("  <p>在Title=后面填入本次比赛的标题，在ProblemNum=后面填入本次比赛题目的数目，在StdIO=后面填入0或者1来代表是否使用标准输入输出来评测。（1代表使用标准输入输出，0代表使用文件输入输出）<br />")
        _content.AppendLine("  <em>在当前1.0版本中有已知Bug不能评测大规模数据，否则将卡死SXKDZ Judger的Execute模块</em>。</p>")
        _content.AppendLine("  <p>接着，请按照您的实际题目来编辑以下信息：</p>")
        ' "[Problem N]" is a template: N is replaced by 1, 2 and so on, once per problem, up to
        ' the ProblemNum value above.
        _content.AppendLine("  <p><font face=""Courier New, Courier, monospace"">[Problem N]<br />")
        _content.AppendLine("    Name=<br />")
        _content.AppendLine("    ID=<br />")
        _content.AppendLine("    TestCaseNum=<br />")
        _content.AppendLine("  TimeLimit=</font></p>")
        _content.AppendLine("  <p>Name是题目的题目，ID为Judger Main辨别您程序的标识（这这将在四、目录结构说明中为您解释），TestCaseNum为本题的数据点个数，TimeLimit为本题的时间限制（单位为ms，但您不需要键入ms）。<br />")
        _content.AppendLine("  您有多少道题目需要评测就需要将第一行Problem N中间不确定的N替换为题目的编号。</p>")
        _content.AppendLine("</blockquote>")
        _content.AppendLine("</p>")
        _content.AppendLine("<p><a name=""3"" id=""3""></a><br />")
        _content.AppendLine("  三、使用Config Editor for MIRELIA Judger编辑Config.ini")
        _content.AppendLine("</p><blockquote>")
        _content.AppendLine("<p>现在将指导您使用Config Editor for MIRELIA Judger编辑Config.ini。")
        _content.AppendLine("</p>")
        _content.AppendLine("<p>下载 Config Editor for MIRELIA Judger副本，并打开，整个程序非常简单易用，在此不作赘述：</p>")
        _content.AppendLine("<p>请点击比赛&rarr;新建来新建一场比赛。")
        _content.AppendLine("<p>将Config.ini目录放置在比赛的数据、程序根目录下，然后设置比赛名称、比赛题目各项参数。ID为Judger Main辨别您程序的标识。（这将在四、目录结构说明中为您解释）")
        _content.AppendLine("<p>整个过程是自动保存，您不用担心数据丢失。</p></blockquote>")
        ' Section four has no closing </p> before its blockquote, unlike the earlier sections.
        ' Browsers still render it, so edits here should keep the surrounding structure in mind.
        _content.AppendLine("<p><a name=""4"" id=""4""></a><br />")
        _content.AppendLine("  四、目录结构")
        _content.AppendLine("<blockquote>")
        _content.AppendLine("  <p>本节为您解释SXKDZ Judger工作的目录结构。</p>")
        ' The tree is drawn with box-drawing characters inside a monospace font. Leading ASCII
        ' spaces collapse in HTML, so the visible indentation comes from the box characters and,
        ' further down, from full-width ideographic spaces. Those are not HTML whitespace and
        ' therefore survive.
        _content.AppendLine("  <p>一个SXKDZ Judger支持的比赛目录结构应为以下所示：<br /><font face=""Courier New, Courier, monospace"">")
        _content.AppendLine("    │  Config.ini<br />")
        _content.AppendLine("    │  Checker.exe<br />")
        _content.AppendLine("    │  Compiler.exe<br />")
        _content.AppendLine("    │  Execute.exe<br />")
        _content.AppendLine("    │  Main.exe<br />")
        _content.AppendLine("    │ <br />")
        ' Each problem ID has its own folder under Data, holding pairs named ID1.in/.out up to
        ' IDn. The files are listed in plain string order, which is why admin10 comes straight
        ' after admin1.
        _content.AppendLine("    ├─Data<br />")
        _content.AppendLine("    │  ├─admin<br />")
        _content.AppendLine("    │  │      admin1.in<br />")
        _content.AppendLine("    │  │      admin1.out<br />")
        _content.AppendLine("    │  │      admin10.in<br />")
        _content.AppendLine("    │  │      admin10.out<br />")
        _content.AppendLine("    │  │      admin2.in<br />")
        _content.AppendLine("    │  │      admin2.out<br />")
        _content.AppendLine("    │  │      admin3.in<br />")
        _content.AppendLine("    │  │      admin3.out<br />")
        _content.AppendLine("    │  │      admin4.in<br />")
        _content.AppendLine("    │  │      admin4.out<br />")
        _content.AppendLine("    │  │      admin5.in<br />")
        _content.AppendLine("    │  │      admin5.out<br />")
        _content.AppendLine("    │  │      admin6.in<br />")
        _content.AppendLine("    │  │      admin6.out<br />")
        _content.AppendLine("    │  │      admin7.in<br />")
        _content.AppendLine("    │  │      admin7.out<br />")
        _content.AppendLine("    │  │      admin8.in<br />")
        _content.AppendLine("    │  │      admin8.out<br />")
        _content.AppendLine("    │  │      admin9.in<br />")
        _content.AppendLine("    │  │      admin9.out<br />")
        _content.AppendLine("    │  │ <br />")
        _content.AppendLine("    │  ├─count<br />")
        _content.AppendLine("    │  │      count1.in<br />")
        _content.AppendLine("    │  │      count1.out<br />")
        _content.AppendLine("    │  │      count10.in<br />")
        _content.AppendLine("    │  │      count10.out<br />")
        _content.AppendLine("    │  │      count2.in<br />")
        _content.AppendLine("    │  │      count2.out<br />")
        _content.AppendLine("    │  │      count3.in<br />")
        _content.AppendLine("    │  │      count3.out<br />")
        _content.AppendLine("    │  │      count4.in<br />")
        _content.AppendLine("    │  │      count4.out<br />")
        _content.AppendLine("    │  │      count5.in<br />")
        _content.AppendLine("    │  │      count5.out<br />")
        _content.AppendLine("    │  │      count6.in<br />")
        _content.AppendLine("    │  │      count6.out<br />")
        _content.AppendLine("    │  │      count7.in<br />")
        _content.AppendLine("    │  │      count7.out<br />")
        _content.AppendLine("    │  │      count8.in<br />")
        _content.AppendLine("    │  │      count8.out<br />")
        _content.AppendLine("    │  │      count9.in<br />")
        _content.AppendLine("    │  │      count9.out<br />")
        _content.AppendLine("    │  │ <br />")
        _content.AppendLine("    │  ├─street<br />")
        _content.AppendLine("    │  │      street1.in<br />")
        _content.AppendLine("    │  │      street1.out<br />")
        _content.AppendLine("    │  │      street2.in<br />")
        _content.AppendLine("    │  │      street2.out<br />")
        _content.AppendLine("    │  │      street3.in<br />")
        _content.AppendLine("    │  │      street3.out<br />")
        _content.AppendLine("    │  │      street4.in<br />")
        _content.AppendLine("    │  │      street4.out<br />")
        _content.AppendLine("    │  │      street5.in<br />")
        _content.AppendLine("    │  │      street5.out<br />")
        _content.AppendLine("    │  │      street6.in<br />")
        _content.AppendLine("    │  │      street6.out<br />")
        _content.AppendLine("    │  │ <br />")
        ' The transport lines mix full-width and ASCII spaces in different orders. The ASCII runs
        ' collapse to single spaces, so every line still lines up at roughly the same column.
        _content.AppendLine("    │  └─transport<br />")
        _content.AppendLine("    │          　　　　　transport1.in<br />")
        _content.AppendLine("    │          　　　　　transport1.out<br />")
        _content.AppendLine("    │          　　　　　transport10.in<br />")
        _content.AppendLine("    │          　　　　　transport10.out<br />")
        _content.AppendLine("    │　　　　　          transport2.in<br />")
        _content.AppendLine("    │          　　　　　transport2.out<br />")
        _content.AppendLine("    │　　　　　          transport3.in<br />")
        _content.AppendLine("    │          　　　　　transport3.out<br />")
        _content.AppendLine("    │          　　　　　transport4.in<br />")
        _content.AppendLine("    │　　　　　          transport4.out<br />")
        _content.AppendLine("    │　　　　　          transport5.in<br />")
        _content.AppendLine("    │　　　　　          transport5.out<br />")
        _content.AppendLine("    │          　　　　　transport6.in<br />")
        _content.AppendLine("    │          　　　　　transport6.out<br />")
        _content.AppendLine("    │          　　　　　transport7.in<br />")
        _content.AppendLine("    │          　　　　　transport7.out<br />")
        _content.AppendLine("    │          　　　　　transport8.in<br />")
        _content.AppendLine("    │          　　　　　transport8.out<br />")
        _content.AppendLine("    │          　　　　　transport9.in<br />")
        _content.AppendLine("    │　　　　　          transport9.out<br />")
        _content.AppendLine("    │ <br />")
        ' Under Src, each contestant has a folder named after them. It contains one source file
        ' per problem, named by the problem ID plus a .pas, .c or .cpp extension.
        _content.AppendLine("    └─Src<br />")
        _content.AppendLine("　　　└─Mr.MIRELIA<br />")
        _content.AppendLine("　　　　　　　admin.pas<br />")
        _content.AppendLine("　　　　　　　count.cpp<br />")
        _content.AppendLine("　　　　　　　street.pas<br />")
        _content.AppendLine("　　　　　　　transport.pas<br /></font>")
        ' The sample config matches the tree above: ProblemNum=4 with four [Problem k] sections,
        ' and the TestCaseNum values agree with the file pairs shown. For example, street has six
        ' pairs and TestCaseNum=6, while count, transport and admin each have ten. Problem numbers
        ' need not follow folder order; count is Problem 1 and admin is Problem 4.
        _content.AppendLine("而一个标准的Config.ini文件应如下所示：<br />  <font face=""Courier New, Courier, monospace"">")
        _content.AppendLine("[Settings]<br />")
        _content.AppendLine("Title=FlyPOJ New Year Contest<br />")
        _content.AppendLine("ProblemNum=4<br />")
        _content.AppendLine("StdIO=1<br />")
        _content.AppendLine("[Problem 1]<br />")
        _content.AppendLine("Name=Count Red Packets<br />")
        _content.AppendLine("ID=count<br />")
        _content.AppendLine("TestCaseNum=10<br />")
        _content.AppendLine("TimeLimit=1000<br />")
        _content.AppendLine("[Problem 2]<br />")
        _content.AppendLine("Name=Catch in street<br />")
        _content.AppendLine("ID=street<br />")
        _content.AppendLine("TestCaseNum=6<br />")
        _content.AppendLine("TimeLimit=1000<br />")
        _content.AppendLine("[Problem 3]<br />")
        _content.AppendLine("Name=Transport<br />")
        _content.AppendLine("ID=transport<br />")
        _content.AppendLine("TestCaseNum=10<br />")
        _content.AppendLine("TimeLimit=1000<br />")
        _content.AppendLine("[Problem 4]<br />")
        _content.AppendLine("Name=Who is the Best Admin<br />")
        _content.AppendLine("ID=admin<br />")
        _content.AppendLine("TestCaseNum=10<br />")
        _content.AppendLine("TimeLimit=1000</font></p>")
        ' &le; renders as the less-than-or-equal sign, so the range shows as 1≤x≤TestCaseNum. With
        ' TestCaseNum=6 that means files ID1 through ID6.
        _content.AppendLine("  <p>您需要这样放置您的数据，每一题的数据需命名为ID[x].in/out（1&le;x&le;TestCaseNum），整理后将所有文件放置在Data目录下的题目ID文件夹下。每位选手的程序以自己的名字放置在SRC文件夹下，程序文件名需为每一题ID+后缀.pas/c/cpp，其它的程序不予辨识。</p>")
        ' With file input and output (StdIO=0), a contestant's program reads ID.in and writes
        ' ID.out, for example count.in and count.out, instead of the numbered test files.
        _content.AppendLine("  <p>使用文件输入输出的程序的选手输入文件为题目ID.in，输出文件为题目ID.out。</p>")
        ' The page names Status.log as the file where the judging run writes its results.
        _content.AppendLine("  <p>最后执行Main.exe Config.ini即可评测，评测的结果在Status.log文件中。</p></blockquote>")
        ' Section five has an anchor, but no table-of-contents entry points to it.
        _content.AppendLine("   <a name=""5"" id=""5""></a><br />")
        _content.AppendLine("  五、联系")
        _content.AppendLine("  <blockquote>")
        _content.AppendLine("  <p>目前SXKDZ Judger仍然在测试阶段，请联系<a href=""mailto:feedback@mail.example"">Mr.MIRELIA</a>报告bug、提出意见。</p>")
        _content.AppendLine("  <p>最后，感谢您的使用。祝您使用愉快！</p>")
        _content.AppendLine("  <p align=""right"">SXKDZ实验室 @ MIRELIA Corporation<br />")
        _content.AppendLine("  2011年1月28日</p>")
        _content.AppendLine("</blockquote>")
        _content.AppendLine("</p>")
        _content.AppendLine("</body>")
        _content.AppendLine("</html>")
        ' The trailing empty AppendLine only ends the markup with a final line break, which has no
        ' effect on rendering.
        _content.AppendLine("")
        ' Nothing is shown until this assignment.
        WebBrowser1.DocumentText = _content.ToString()
    End Sub

    ''' <summary>
    ''' This handler and BuildPage both handle the form's Load event, so any code added here runs
    ''' alongside the page build. It should not assume the page has already rendered at that point.
    ''' </summary>
    Private Sub Help_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' This is where to add code that must run only after the generated page has fully loaded, such
    ''' as scrolling to an anchor. It currently does nothing.
    ''' </summary>
    Private Sub WebBrowser1_DocumentCompleted(sender As Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

    End Sub
End Class
