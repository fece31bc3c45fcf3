Imports System.IO
Imports Xunit
Imports LorleZa

Public Class ConfigEditorTests

    <Fact>
    Sub ValuesWrittenAreReadBack()
        Dim FileName As String = Path.Combine(NewFolder(), "Config.ini")
        ' The file starts empty, so every value read below comes from the setters.
        File.WriteAllText(FileName, "")
        Dim Ini As New ConfigEditor(FileName)
        Ini("Settings", "Title") = "X"
        Ini("Problem 1", "ID") = "a"
        ' Setting the same key a second time must replace its value, so Y is read back, not X.
        Ini("Settings", "Title") = "Y"
        Assert.Equal("Y", Ini("Settings", "Title"))
        Assert.Equal("a", Ini("Problem 1", "ID"))
        ' A key that no section holds reads back as an empty string.
        Assert.Equal("", Ini("Settings", "ID"))
    End Sub

    <Fact>
    Sub CrlfFileIsReadSectionBySection()
        Dim FileName As String = Path.Combine(NewFolder(), "Config.ini")
        File.WriteAllText(FileName, "[Problem 1]" & vbCrLf & "ID=a" & vbCrLf & "[Problem 2]" & vbCrLf & "ID=b" & vbCrLf & "Name=B" & vbCrLf)
        Dim Ini As New ConfigEditor(FileName)
        Assert.Equal("b", Ini("Problem 2", "ID"))
        ' A key of a later section is not the earlier section's.
        Assert.Equal("", Ini("Problem 1", "Name"))
        Assert.False(Ini.ItemExists("Problem 1", "Name"))
    End Sub

    <Fact>
    Sub SectionsAreDeletedAndRenamed()
        Dim FileName As String = Path.Combine(NewFolder(), "Config.ini")
        File.WriteAllText(FileName, "[Problem 1]" & vbCrLf & "ID=a" & vbCrLf & "[Problem 2]" & vbCrLf & "ID=b" & vbCrLf)
        Dim Ini As New ConfigEditor(FileName)
        ' Deleting Problem 1 and renaming Problem 2 into its name is the renumbering that follows
        ' when the first of two problems is removed.
        Ini.DomainDelete("Problem 1")
        Ini.DomainRename("Problem 2", "Problem 1")
        Assert.False(Ini.DomainExists("Problem 2"))
        Assert.Equal("b", Ini("Problem 1", "ID"))
        Ini.ItemDelete("Problem 1", "ID")
        Assert.False(Ini.ItemExists("Problem 1", "ID"))
    End Sub

End Class
