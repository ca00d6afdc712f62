Imports PCL

''' <summary>
''' Tests the toolbar's delete action in each removal mode that Removal writes into Config.ini:
''' plain delete, recycle, move to a folder, and a run cancelled partway. Each test lists junk rows
''' with ListJunk or AddRow, clicks BIDelete inside WithAnswers, and WithAnswers answers the
''' confirmation dialogs in order. The test then checks the result list, the files left on disk and
''' the status bar. The constructor opens a fresh main window, and each test instance gets its own
''' temporary folder.
''' </summary>
Public Class DeleteTests
    Inherits ConfigTest

    ''' <summary>
    ''' A field initializer runs once per instance, so each test starts with a new, empty folder.
    ''' </summary>
    Private strRoot As String = NewFolder()

    Public Sub New()
        Form = OpenMain()
    End Sub

    ''' <summary>
    ''' Both keys are written on every call, so calling with no movePath clears a folder set by an
    ''' earlier call.
    ''' </summary>
    Private Sub Removal(ByVal type As String, Optional ByVal movePath As String = "")
        MyClsAccessINI.INIWrite(ConfigPath, "JunkDeleteType", "Removal", type)
        MyClsAccessINI.INIWrite(ConfigPath, "JunkDeleteType", "MovePath", movePath)
    End Sub

    ''' <summary>
    ''' A file and a folder with a file in it, both listed and checked.
    ''' </summary>
    Private Function ListJunk() As String()
        ' The sizes given to AddRow below match what is written: five bytes for the file, and one
        ' byte for the folder's single file.
        WriteFile(Path.Combine(strRoot, "a.tmp"), "12345")
        WriteFile(Path.Combine(strRoot, "~old", "b.txt"), "x")
        AddRow(Form, Path.Combine(strRoot, "a.tmp"), "5")
        AddRow(Form, Path.Combine(strRoot, "~old"), "1")
        ' Ordinal order puts "a.tmp" (0x61) before "~old" (0x7E), so this array equals what Names
        ' returns for the same entries.
        Return {"a.tmp", "~old"}
    End Function

    Private Function Names(ByVal folder As String) As String()
        ' Ordinal sorting keeps the comparison with ListJunk's array independent of the current
        ' culture.
        Return Directory.GetFileSystemEntries(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray
    End Function

    <Fact>
    Sub DeleteRemovesTheCheckedItemsOnlyOnceConfirmed()
        Removal("Delete")
        ListJunk()
        ' Answering No must leave both rows listed and both entries on disk.
        WithAnswers(Sub() ClickItem(Form, "BIDelete"), Reply(DialogResult.No))
        Assert.Equal(2, Form.livScanFile.Items.Count)
        Assert.Equal(2, Directory.GetFileSystemEntries(strRoot).Length)
        WithAnswers(Sub() ClickItem(Form, "BIDelete"), Reply(DialogResult.Yes))
        Assert.Empty(Form.livScanFile.Items)
        Assert.Empty(Directory.GetFileSystemEntries(strRoot))
        ' The folder counts as one of the two, so "files" here means rows.
        Assert.Equal("Total 2 files deleted!", Status(Form))
        ' Six bytes in all rounds to 0.00 MB.
        Assert.StartsWith("Saved 0.00MB", Form.lblSaved.Text)
    End Sub

    <Fact>
    Sub RecycleEmptiesTheBinFirstThenRecyclesTheItems()
        ' HOME is saved so the Finally block can restore it for later tests.
        Dim strHome As String = Environment.GetEnvironmentVariable("HOME")
        ' The freedesktop trash layout under the redirected HOME.
        Dim strTrash As String = Path.Combine(strRoot, "home/.local/share/Trash/files")
        Environment.SetEnvironmentVariable("HOME", Path.Combine(strRoot, "home"))
        Try
            Removal("Recycle")
            ' This file is already in the bin, so it is gone once the bin is emptied. That leaves
            ' only the listed items in Names below.
            WriteFile(Path.Combine(strTrash, "older.txt"), "x")
            Dim listed() As String = ListJunk()
            ' Two dialogs are expected, in this order: the empty-bin confirmation first, then the
            ' delete confirmation.
            Assert.Equal({"Confirm Empty", "Confirm files delete"}, WithAnswers(Sub() ClickItem(Form, "BIDelete"), Reply(DialogResult.Yes), Reply(DialogResult.Yes)))
            Assert.Equal(listed, Names(strTrash))
            Assert.Equal("Total 2 files deleted!", Status(Form))
        Finally
            Environment.SetEnvironmentVariable("HOME", strHome)
        End Try
    End Sub

    <Fact>
    Sub MoveToFolderFallsBackToBKJunkCleanerBesideTheProgram()
        ' With MovePath empty, the items are expected beside the program, outside the temporary
        ' folder.
        Dim strBackup As String = Path.Combine(Application.StartupPath, "BKJunkCleaner")
        Removal("MoveToFolder")
        Try
            Dim listed() As String = ListJunk()
            WithAnswers(Sub() ClickItem(Form, "BIDelete"), Reply(DialogResult.Yes))
            Assert.Equal(listed, Names(strBackup))
        Finally
            ' Cleanup runs even if the assert fails, because this folder is not removed with the
            ' temporary ones.
            If Directory.Exists(strBackup) Then Directory.Delete(strBackup, True)
        End Try
        ' With an explicit path, both entries land there instead.
        Removal("MoveToFolder", Path.Combine(strRoot, "kept"))
        ListJunk()
        WithAnswers(Sub() ClickItem(Form, "BIDelete"), Reply(DialogResult.Yes))
        Assert.Equal(2, Directory.GetFileSystemEntries(Path.Combine(strRoot, "kept")).Length)
    End Sub

    <Fact>
    Sub CancelStopsTheRunAndKeepsWhatIsDone()
        Removal("Delete")
        ' Two hundred rows keep the run long enough for the 10 ms timer to fire while it is still
        ' going.
        For i As Integer = 1 To 200
            WriteFile(Path.Combine(strRoot, i & ".tmp"), "x")
            AddRow(Form, Path.Combine(strRoot, i & ".tmp"), "1")
        Next
        ' Cancel is pressed once the first row has gone.
        Dim t As New Timer With {.Interval = 10}
        AddHandler t.Tick, Sub()
                               ' A count below 200 means at least one row has been removed. Single
                               ' throws unless exactly one progress dialog with exactly one button
                               ' is open.
                               If Form.livScanFile.Items.Count < 200 Then
                                   t.Stop()
                                   Application.OpenForms.OfType(Of ProgressDialog).Single.Controls.OfType(Of Button).Single.PerformClick()
                               End If
                           End Sub
        t.Start()
        WithAnswers(Sub() ClickItem(Form, "BIDelete"), Reply(DialogResult.Yes))
        t.Dispose()
        ' The range 1 to 199 shows that the run stopped after some rows but before the last.
        Assert.InRange(Form.livScanFile.Items.Count, 1, 199)
        ' Every row still listed still has its file, so the list and the disk agree.
        Assert.Equal(Form.livScanFile.Items.Count, Directory.GetFiles(strRoot).Length)
        Assert.Empty(Application.OpenForms.OfType(Of ProgressDialog))
    End Sub
End Class
