Imports PCL

''' <summary>
''' Scans a temporary folder as the only checked drive and checks the rows each junk rule produces,
''' with the status line's count and size. ScanRuleTests covers single rules: shortcuts, skipped
''' folders, read-only files, tilde folders, the error shown when there is no drive or no rule, and
''' stopping a scan. Each constructor turns off the temporary-folder setting so only the test folder
''' is scanned.
''' </summary>
Public Class ScanTests
    Inherits ConfigTest

    Private strRoot As String = NewFolder()

    Public Sub New()
        ' Without this, the system's temporary folder would add rows.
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
        ' keep.txt and the non-empty sub are not listed, b.TMP matches regardless of case, and the
        ' ".000" folder is invalid rather than empty.
        Assert.Equal({"a.tmp|TMP File", "b.TMP|TMP File", "empty|Empty folder", "found.000|Invalid folder", "zero.txt|0 Byte file"}, Rows(Form))
        ' Five rows. The sizes 4 + 5 = 9 bytes are 0.0088 KB, which rounds to 0.01 KB.
        Assert.Equal("Scan completed! 5 junk files found, you will save 0.01KB disk space!", Status(Form))
    End Sub
End Class

''' <summary>
''' Each test scans strRoot through the shared Scan helper on a window opened in the constructor.
''' </summary>
Public Class ScanRuleTests
    Inherits ConfigTest

    Private strRoot As String = NewFolder()

    Public Sub New()
        Setting("Find files in temporary folder", False)
        Form = OpenMain()
    End Sub

    <Fact>
    Sub ShortcutIsListedOnlyWhenItsTargetIsMissing()
        WriteFile(Path.Combine(strRoot, "app", "run.exe"), "exe")
        ' The base path ends in "/" so base path plus suffix gives the existing run.exe.
        WriteLink(Path.Combine(strRoot, "good.lnk"), Path.Combine(strRoot, "app") & "/", "run.exe")
        WriteLink(Path.Combine(strRoot, "broken.lnk"), Path.Combine(strRoot, "gone", "run.exe"))
        ' A link to an existing folder counts as a present target.
        WriteLink(Path.Combine(strRoot, "folder.lnk"), Path.Combine(strRoot, "app"))
        Scan(Form, strRoot)
        ' Only the link whose target does not exist is listed.
        Assert.Equal({"broken.lnk|Invalid Link file"}, Rows(Form))
    End Sub

    <Fact>
    Sub SkippedFolderIsNotScanned()
        ' "Private" matches the folder "private" regardless of case.
        MyClsAccessINI.INIWrite(ConfigPath, "JunkSkipFolder", "Private", "")
        WriteFile(Path.Combine(strRoot, "private", "a.tmp"), "x")
        WriteFile(Path.Combine(strRoot, "public", "b.tmp"), "x")
        Scan(Form, strRoot)
        Assert.Equal({"b.tmp|TMP File"}, Rows(Form))
    End Sub

    <Fact>
    Sub ReadOnlyFilesFollowTheSkipSettings()
        WriteFile(Path.Combine(strRoot, "ro.tmp"), "x")
        File.SetAttributes(Path.Combine(strRoot, "ro.tmp"), FileAttributes.ReadOnly)
        WriteFile(Path.Combine(strRoot, "rw.tmp"), "x")
        Scan(Form, strRoot)
        ' With the shipped settings, read-only files are skipped.
        Assert.Equal({"rw.tmp|TMP File"}, Rows(Form))
        ' Skipping system files alone keeps read-only ones.
        Setting("Skip Read Only attribute files", False)
        Scan(Form, strRoot)
        Assert.Equal({"ro.tmp|TMP File", "rw.tmp|TMP File"}, Rows(Form))
    End Sub

    <Fact>
    Sub TildeFolderIsInvalidNotEmptyAndNotEntered()
        Directory.CreateDirectory(Path.Combine(strRoot, "~empty"))
        WriteFile(Path.Combine(strRoot, "~full", "a.tmp"), "x")
        Directory.CreateDirectory(Path.Combine(strRoot, "plain"))
        Scan(Form, strRoot)
        ' A folder starting with "~" is invalid even when empty, and its contents are not scanned,
        ' so ~full's a.tmp is missing. Ordinal order puts "plain" first.
        Assert.Equal({"plain|Empty folder", "~empty|Invalid folder", "~full|Invalid folder"}, Rows(Form))
    End Sub

    <Fact>
    Sub ScanNeedsADriveAndARule()
        WriteFile(Path.Combine(strRoot, "a.tmp"), "x")
        Form.livDrive.Items.Clear()
        ' With no drive, one Error dialog is expected, and the status stays "Ready".
        Assert.Equal({"Error"}, WithAnswers(Sub() ClickItem(Form, "BIScan"), Reply(DialogResult.OK)))
        Assert.Equal("Ready", Status(Form))
        ' Every rule is turned off, so the next scan has a drive but nothing to look for.
        For Each key As String In MyClsAccessINI.INIRead(ConfigPath, "JunkFileType").Split(Chr(0))
            If key <> "" Then MyClsAccessINI.INIWrite(ConfigPath, "JunkFileType", key, "False")
        Next
        For Each key As String In MyClsAccessINI.INIRead(ConfigPath, "JunkOtherSettings").Split(Chr(0))
            If key <> "" Then Setting(key, False)
        Next
        Assert.Equal({"Error"}, Scan(Form, strRoot, Reply(DialogResult.OK)))
        Assert.Empty(Rows(Form))
    End Sub

    <Fact>
    Sub StopEndsTheScanAndSaysSo()
        For i As Integer = 1 To 300
            WriteFile(Path.Combine(strRoot, i & ".tmp"), "x")
        Next
        ' Three hundred files keep the scan running long enough for the timer to act once "Found"
        ' appears.
        Dim t As New Timer With {.Interval = 20}
        AddHandler t.Tick, Sub()
                               For Each f As frmProFiles In Application.OpenForms.OfType(Of frmProFiles).ToList
                                   If f.lblJunkCounts.Text.StartsWith("Found") Then
                                       t.Stop()
                                       f.btnPause.PerformClick()
                                       Assert.Equal("Paused...", f.lblJunkCounts.Text)
                                       ' Cancel follows Pause, so pausing must not block
                                       ' cancelling.
                                       f.btnCancel.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        Scan(Form, strRoot)
        t.Dispose()
        Assert.StartsWith("Scan stopped! ", Status(Form))
        ' Some rows were found, but not all 300.
        Assert.InRange(Form.livScanFile.Items.Count, 1, 299)
    End Sub
End Class
