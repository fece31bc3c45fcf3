' Reads and edits an INI-style text file of bracketed section headers, each followed by Item=value
' lines. Every public member first calls Load to reread the whole file into Lines, and every
' change ends with Save, so the file on disk is the only lasting state. Deletion works by blanking
' entries in Lines, because Save drops empty lines. A section ends at the next line holding a '['
' followed later by a ']'.
Imports System.IO

Public Class ConfigEditor
    Dim m_ConfigName As String
    ''' <summary>
    ''' Holds the file as last loaded, one entry per line. It is Nothing until Load runs, so
    ''' constructing the object alone leaves it unset.
    ''' </summary>
    Dim Lines() As String

    Sub New(ByVal ConfigFileName As String)
        m_ConfigName = ConfigFileName
    End Sub

    Sub Load()
        Using sr As New StreamReader(m_ConfigName)
            ' CRLF and bare LF line endings split alike; Save writes whichever the OS uses.
            Lines = Split(Replace(sr.ReadToEnd, vbCrLf, vbLf), vbLf)
        End Using
    End Sub

    Sub Save()
        Using sw As New StreamWriter(m_ConfigName)
            Dim i As Integer
            For i = 0 To Lines.GetUpperBound(0)
                ' Empty entries are skipped, which is how the delete methods remove lines and why
                ' blank lines in the file disappear after any save.
                If Lines(i) <> "" Then sw.WriteLine(Lines(i))
            Next i
            sw.Flush()
        End Using
    End Sub

    Default Property Key(ByVal Domain As String, ByVal Item As String) As String
        Get
            Load()
            Dim DomainFound As Boolean = False
            For i = 0 To Lines.GetUpperBound(0)
                If Lines(i) = "[" & Domain & "]" Then
                    DomainFound = True
                Else
                    If (DomainFound) Then
                        ' Another bracket pair after the domain header marks the next section, so
                        ' the item was not in this domain and an empty string comes back.
                        If InStr(Lines(i), "[") > 0 AndAlso InStr(Lines(i), "]") > InStr(Lines(i), "[") Then Return ""
                    End If
                End If

                Dim temp() As String = Split(Lines(i), "=")
                ' For the line Port=80 under [Net], Key("Net", "Port") splits it into {"Port",
                ' "80"} and returns "80"; a line without '=' never matches.
                If DomainFound AndAlso temp.First = Item AndAlso temp.GetUpperBound(0) >= 1 Then
                    Return temp(1)
                End If
            Next
            Return ""
        End Get
        Set(ByVal value As String)
            Load()
            Dim i As Integer
            If Not DomainExists(Domain) Then
                ' Appends the new header as the last line, then saves and reloads so the item
                ' search below can see it.
                ReDim Preserve Lines(Lines.GetUpperBound(0) + 1)
                Lines(Lines.GetUpperBound(0)) = "[" & Domain & "]"
                Save()
                Load()
            End If
            If Not ItemExists(Domain, Item) Then
                For i = 0 To Lines.GetUpperBound(0)
                    If Lines(i) = "[" & Domain & "]" Then
                        ' The item is appended to the header entry with an embedded newline. Save
                        ' writes it out and Load splits it back into its own line, leaving Item=
                        ' ready for the assignment loop below.
                        Lines(i) += vbNewLine & Item & "="
                        Exit For
                    End If
                Next
                Save()
                Load()
            End If

            Dim DomainFound As Boolean = False
            For i = 0 To Lines.GetUpperBound(0)
                If Lines(i) = "[" & Domain & "]" Then DomainFound = True
                ' Matching starts at the domain header, and only the first line whose key equals
                ' Item is replaced.
                If DomainFound AndAlso Split(Lines(i), "=").First() = Item Then
                    Lines(i) = Item & "=" & value
                    Exit For
                End If
            Next
            Save()
        End Set
    End Property

    Function DomainExists(ByVal Domain As String) As Boolean
        Load()
        For i = 0 To Lines.GetUpperBound(0)
            If Lines(i) = "[" & Domain & "]" Then Return True
        Next
        Return False
    End Function

    Function ItemExists(ByVal Domain As String, ByVal Item As String) As Boolean
        Load()
        Dim DomainFound As Boolean = False
        For i = 0 To Lines.GetUpperBound(0)
            If Lines(i) = "[" & Domain & "]" Then
                DomainFound = True
            Else
                If DomainFound Then
                    If (InStr(Lines(i), "[") > 0 AndAlso InStr(Lines(i), "]") > InStr(Lines(i), "[")) Then Return False
                End If
            End If
            Dim temp() As String = Split(Lines(i), "=")
            If DomainFound AndAlso temp.First = Item AndAlso temp.GetUpperBound(0) >= 1 Then Return True
        Next
        Return False
    End Function

    Sub ItemDelete(ByVal Domain As String, ByVal Item As String)
        Load()
        Dim DomainFound As Boolean = False
        For i = 0 To Lines.GetUpperBound(0)
            If Lines(i) = "[" & Domain & "]" Then
                DomainFound = True
            Else
                If (DomainFound) Then
                    If InStr(Lines(i), "[") > 0 AndAlso InStr(Lines(i), "]") > InStr(Lines(i), "[") Then
                        Save()
                        Exit Sub
                    End If
                End If
            End If
            Dim temp() As String = Split(Lines(i), "=")
            If DomainFound AndAlso temp.First = Item AndAlso temp.GetUpperBound(0) >= 1 Then
                ' Blanks every matching line in the section so that Save drops it. Reaching the
                ' next section header saves early.
                Lines(i) = ""
            End If
        Next
        Save()
    End Sub

    Sub DomainDelete(ByVal Domain As String)
        Load()
        Dim DomainFound As Boolean = False
        For i = 0 To Lines.GetUpperBound(0)
            If Lines(i) = "[" & Domain & "]" Then
                DomainFound = True
                Lines(i) = ""
            Else
                If (DomainFound) Then
                    If InStr(Lines(i), "[") > 0 AndAlso InStr(Lines(i), "]") > InStr(Lines(i), "[") Then
                        Save()
                        Exit Sub
                    End If
                End If
            End If
            ' Blanks the header and every line after it, up to but not including the next section
            ' header.
            If DomainFound Then Lines(i) = ""
        Next
        Save()
    End Sub

    Sub DomainRename(ByVal Domain As String, ByVal NewName As String)
        Load()

        For i = 0 To Lines.GetUpperBound(0)
            ' Only the first matching header is renamed. The file is saved whether or not a match
            ' was found.
            If Lines(i) = "[" & Domain & "]" Then
                Lines(i) = "[" & NewName & "]"
                Save()
                Exit Sub
            End If
        Next
        Save()
    End Sub

End Class
