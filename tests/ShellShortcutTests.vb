Imports clsShortcut

''' <summary>
''' Checks that a link's Path is its base path joined to its suffix, or "" when there is no
''' LinkInfo.
''' </summary>
Public Class ShellShortcutTests
    <Fact>
    Sub PathJoinsBasePathAndSuffixOrIsEmpty()
        Dim strFile As String = Path.GetTempFileName
        WriteLink(strFile, "/opt/app/", "bin/run.exe")
        Assert.Equal("/opt/app/bin/run.exe", New ShellShortcut(strFile).Path)
        WriteLink(strFile, Nothing)
        Assert.Equal("", New ShellShortcut(strFile).Path)
        File.Delete(strFile)
    End Sub
End Class
