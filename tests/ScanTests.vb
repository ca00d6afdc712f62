Public Class ScanTests
    Inherits ConfigTest

    Private strRoot As String = NewFolder()

    Public Sub New()
        Setting("Find files in temporary folder", False)
    End Sub

    <Fact>
    Sub ScanListsEachRuleFindAndReportsTheTotal()
        WriteFile(Path.Combine(strRoot, "a.tmp"), "junk")
        WriteFile(Path.Combine(strRoot, "keep.txt"), "keep")
        WriteFile(Path.Combine(strRoot, "zero.txt"), "")
        Directory.CreateDirectory(Path.Combine(strRoot, "empty"))
        Directory.CreateDirectory(Path.Combine(strRoot, "found.000"))
        WriteFile(Path.Combine(strRoot, "sub", "b.TMP"), "junk!")
        Form = OpenMain()
        Scan(Form, strRoot)
        Assert.Equal({"a.tmp|TMP File", "b.TMP|TMP File", "empty|Empty folder", "found.000|Invalid folder", "zero.txt|0 Byte file"}, Rows(Form))
        Assert.Equal("Scan completed! 5 junk files found, you will save 0.01KB disk space!", Status(Form))
    End Sub
End Class
