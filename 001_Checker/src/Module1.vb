' Compares two texts line by line and character by character, printing each pair of lines with a
' marker row below where "-" flags a differing or missing position. It then prints a mismatch
' count for each line and a total. Main reads the texts either from two files named as arguments
' or from two console lines, and passes them to Compare. In file mode, Compare's total becomes the
' exit code.
Imports System
Imports System.Text

Module Module1

    Public Function Main(args() As String) As Integer
        Try
            Dim Encoding As Encoding = Encoding.Default
            ' GetUpperBound(0) = 1 means exactly two arguments were given; any other count uses
            ' console mode, which always returns -1.
            If args.GetUpperBound(0) = 1 Then
                Return Compare(System.IO.File.ReadAllText(args(0), Encoding), System.IO.File.ReadAllText(args(1), Encoding))
            Else
                Compare(Console.ReadLine(), Console.ReadLine())
                Console.ReadKey()
                Return -1
            End If
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
            Return -1
        End Try
    End Function
    Public Function Compare(ByVal String1 As String, ByVal String2 As String) As Integer
        ' Line feeds become carriage returns and one doubled pair collapses, so a CRLF ending
        ' splits once: "a" & vbCrLf & "b" gives {"a", "b"}.
        Dim CurrentLineTextArray1() As String = Split(Replace(Replace(String1, vbLf, vbCr), vbCr & vbCr, vbCr), vbCr)
        Dim CurrentLineTextArray2() As String = Split(Replace(Replace(String2, vbLf, vbCr), vbCr & vbCr, vbCr), vbCr)
        Dim WrongWords As Integer = 0
        For IndexArray = 0 To Math.Max(CurrentLineTextArray1.GetUpperBound(0), CurrentLineTextArray2.GetUpperBound(0))
            Dim IndexString As Integer
            Dim WrongWordsLine As Integer = 0
            Dim CurrentLine1 As String = ""
            Dim CurrentLine2 As String = ""
            If IndexArray > CurrentLineTextArray1.GetUpperBound(0) Then
                Console.WriteLine()
            Else
                CurrentLine1 = CurrentLineTextArray1(IndexArray)
                Console.WriteLine(CurrentLineTextArray1(IndexArray))
            End If
            If IndexArray > CurrentLineTextArray2.GetUpperBound(0) Then
                Console.WriteLine()
            Else
                CurrentLine2 = CurrentLineTextArray2(IndexArray)
                Console.WriteLine(CurrentLineTextArray2(IndexArray))
            End If
            ' Trailing spaces are trimmed only for the comparison, after the raw lines have
            ' already been printed.
            CurrentLine1 = RTrim(CurrentLine1)
            CurrentLine2 = RTrim(CurrentLine2)
            For IndexString = 0 To Math.Max(CurrentLine1.Length, CurrentLine2.Length) - 1
                ' Positions beyond the shorter line count as wrong, so "abc" against "ab" gives
                ' one mismatch.
                If IndexString > CurrentLine1.Length - 1 OrElse IndexString > CurrentLine2.Length - 1 OrElse CurrentLine1.Chars(IndexString) <> CurrentLine2.Chars(IndexString) Then
                    Console.Write("-")
                    WrongWordsLine = WrongWordsLine + 1
                Else
                    Console.Write(" ")
                End If
            Next IndexString
            WrongWords = WrongWords + WrongWordsLine
            Console.WriteLine("    - " & WrongWordsLine.ToString() & " Wrong(s)")
        Next IndexArray
        Console.WriteLine("*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*~*")
        Console.WriteLine()
        Console.WriteLine(WrongWords.ToString() & " Wrong(s)")
        Return WrongWords
    End Function

End Module
