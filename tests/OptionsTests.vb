Imports PCL

''' <summary>
''' Checks that OK in the options dialog writes each change to Config.ini and that the next scan
''' follows it, and that Cancel leaves the file byte-for-byte unchanged. A second test drives
''' MyClsAccessINI directly on a scratch file to pin down how writes add, replace and remove lines.
''' </summary>
Public Class OptionsTests
    Inherits ConfigTest

    <Fact>
    Sub OkWritesTheSettingsForTheNextScanAndCancelWritesNothing()
        Dim strRoot As String = NewFolder()
        WriteFile(Path.Combine(strRoot, "a.log"), "log")
        WriteFile(Path.Combine(strRoot, "skip", "b.log"), "log")
        WriteFile(Path.Combine(strRoot, "zero.txt"), "")
        ' With the temporary folder off, only strRoot is scanned.
        Setting("Find files in temporary folder", False)
        Form = OpenMain()
        WithAnswers(Sub() ClickItem(Form, "BIOptions"),
                    Sub(f)
                        Dim o As frmOptions = CType(f, frmOptions)
                        Assert.True(o.rbRecycle.Checked)
                        o.clbFileType.SetItemChecked(o.clbFileType.Items.IndexOf("*.log:Log files"), True)
                        o.txtSkipFolder.Text = "skip"
                        o.btnAdd.PerformClick()
                        ' Removing RECYCLER leaves the shipped System Volume Information entry
                        ' plus the added "skip".
                        o.lstSkipFolder.SelectedItem = "RECYCLER"
                        o.btnRemove.PerformClick()
                        o.chkZeroByte.Checked = False
                        o.rbMoveToFolder.Checked = True
                        o.btnOK.PerformClick()
                    End Sub)
        Assert.Equal("True", MyClsAccessINI.INIRead(ConfigPath, "JunkFileType", "*.log:Log files"))
        ' Reading a section without a key returns every key, each followed by Chr(0).
        Assert.Equal("System Volume Information" & Chr(0) & "skip" & Chr(0), MyClsAccessINI.INIRead(ConfigPath, "JunkSkipFolder"))
        Assert.Equal("False", MyClsAccessINI.INIRead(ConfigPath, "JunkOtherSettings", "Find Zero length(empty) files"))
        Assert.Equal("MoveToFolder", MyClsAccessINI.INIRead(ConfigPath, "JunkDeleteType", "Removal"))
        Scan(Form, strRoot)
        ' Only a.log is expected: skip/b.log is in a skipped folder, and zero.txt is no longer a
        ' junk type once zero-byte finding is off.
        Assert.Equal({"a.log|LOG File"}, Rows(Form))

        Dim strBefore As String = File.ReadAllText(ConfigPath)
        WithAnswers(Sub() ClickItem(Form, "BIOptions"),
                    Sub(f)
                        ' A change made before Cancel must not reach the file.
                        CType(f, frmOptions).rbDelete.Checked = True
                        CType(f, frmOptions).btnCancel.PerformClick()
                    End Sub)
        Assert.Equal(strBefore, File.ReadAllText(ConfigPath))
    End Sub

    <Fact>
    Sub IniWriteAddsReplacesAndRemovesKeepingOtherLines()
        Dim strFile As String = Path.GetTempFileName
        File.WriteAllLines(strFile, {"; settings", "[One]", "a=1", "b=2", "", "[Two]", "c=3"})
        ' Section and key match without regard to case, and the key keeps the new case "A".
        MyClsAccessINI.INIWrite(strFile, "one", "A", "10")
        ' The new key goes after the section's last key, ahead of the blank line.
        MyClsAccessINI.INIWrite(strFile, "One", "d", "4")
        ' Nothing removes the key line and keeps the section header.
        MyClsAccessINI.INIWrite(strFile, "Two", "C", Nothing)
        ' A section not yet present is appended at the end of the file.
        MyClsAccessINI.INIWrite(strFile, "Three", "e", "5")
        Assert.Equal({"; settings", "[One]", "A=10", "b=2", "d=4", "", "[Two]", "[Three]", "e=5"}, File.ReadAllLines(strFile))
        Assert.Equal("A" & Chr(0) & "b" & Chr(0) & "d" & Chr(0), MyClsAccessINI.INIRead(strFile, "ONE"))
        ' A removed key reads back as an empty string.
        Assert.Equal("", MyClsAccessINI.INIRead(strFile, "Two", "c"))
        File.Delete(strFile)
    End Sub
End Class
