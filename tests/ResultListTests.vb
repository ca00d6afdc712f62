Imports System.Reflection

''' <summary>
''' Drives the result list: sorting by column click, the Select All, Deselect All and Delete items
''' following the check state, and the Property and Open Folder actions. The program started by
''' those actions comes from the stubs folder put first on PATH, and the tests read what it prints
''' through CaptureStdout.
''' </summary>
Public Class ResultListTests
    Inherits ConfigTest

    Private strRoot As String = NewFolder()

    Public Sub New()
        Form = OpenMain()
        ' PATH is split on ":" here, and the stubs folder first makes the started programs resolve
        ' to the stubs.
        Environment.SetEnvironmentVariable("PATH", Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs")) & ":" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    ''' <summary>
    ''' Raises one of the result list's own events, as a click on it does.
    ''' </summary>
    Private Sub Raise(ByVal name As String, ByVal e As EventArgs)
        ' The ListView's protected On* methods are invoked through reflection, so the form's own
        ' handlers run.
        GetType(ListView).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.livScanFile, New Object() {e})
    End Sub

    Private Function Enabled() As String
        Return String.Join(",", {"BISelectAll", "BIDeselectAll", "BIDelete"}.Where(Function(n) Form.DotNetBarManager1.GetItem(n).Enabled))
    End Function

    <Fact>
    Sub ColumnClickSortsSizesAsNumbersAndAgainReverses()
        For Each size As String In {"1,200", "90", "15,000"}
            AddRow(Form, "/x/" & size, size)
        Next
        ' A numeric sort orders 90, 1200, 15000. A text sort would give "1,200", "15,000", "90".
        Raise("OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"90", "1,200", "15,000"}, Form.livScanFile.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
        ' A second click on the same column reverses the order.
        Raise("OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal({"15,000", "1,200", "90"}, Form.livScanFile.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text))
    End Sub

    <Fact>
    Sub SelectAllDeselectAllAndTickingSetTheButtons()
        AddRow(Form, "/x/a")
        Dim row As ListViewItem = AddRow(Form, "/x/b")
        ClickItem(Form, "BIDeselectAll")
        Assert.Empty(Form.livScanFile.CheckedItems)
        ' With nothing checked, only Select All stays enabled.
        Assert.Equal("BISelectAll", Enabled())
        ClickItem(Form, "BISelectAll")
        Assert.Equal(2, Form.livScanFile.CheckedItems.Count)
        ' With every row checked, Select All is disabled.
        Assert.Equal("BIDeselectAll,BIDelete", Enabled())
        row.Checked = False
        ' With some rows checked, all three are enabled.
        Assert.Equal("BISelectAll,BIDeselectAll,BIDelete", Enabled())
    End Sub

    <Fact>
    Sub PropertyAsksTheShellForTheSelectedFile()
        Dim strFile As String = Path.Combine(strRoot, "a.tmp")
        WriteFile(strFile, "x")
        AddRow(Form, strFile).Selected = True
        Assert.True(Form.DotNetBarManager1.GetItem("BIProperty").Enabled)
        ' The stub prints "properties: " and the path, and the capture waits until the path
        ' appears.
        Assert.Contains("properties: " & strFile, CaptureStdout(Sub() ClickItem(Form, "BIProperty"), strFile))
    End Sub

    <Fact>
    Sub OpenFolderAndDoubleClickStartExplorerOnTheFile()
        AddRow(Form, "/x/a.tmp").Selected = True
        Assert.True(Form.DotNetBarManager1.GetItem("BIOpenFolder").Enabled)
        Assert.Contains("explorer /e, /select, /x/a.tmp", CaptureStdout(Sub() ClickItem(Form, "BIOpenFolder"), "a.tmp"))
        ' A double-click is expected to start the same command as Open Folder.
        Assert.Contains("explorer /e, /select, /x/a.tmp", CaptureStdout(Sub() Raise("OnDoubleClick", EventArgs.Empty), "a.tmp"))
    End Sub
End Class
