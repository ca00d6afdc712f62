Imports Microsoft.Win32

''' <summary>
''' Checks the main window at start-up: the first drive's row with its sizes and check state, which
''' toolbar items are enabled, the used-space label and the pie chart. It also checks that Exit
''' closes the window and that a FirstStart registry value 31 days old makes the window close on
''' start.
''' </summary>
Public Class MainWindowTests
    Inherits ConfigTest

    <Fact>
    Sub StartListsLocalDisksAndDisablesTheResultButtons()
        Form = OpenMain()
        Assert.True(Form.Visible)
        Dim drive As ListViewItem = Form.livDrive.Items(0)
        Dim info As New DriveInfo(drive.Text)
        Assert.Equal("Local Disk", drive.SubItems(1).Text)
        Assert.True(drive.Checked)
        Assert.True(drive.ImageIndex >= 0)
        ' Sizes are bytes divided by 1024 three times with one decimal, e.g. 107374182400 bytes
        ' gives "100.0 GB".
        Assert.Equal(Format(info.TotalSize / 1024 / 1024 / 1024, "###,###,##0.0") & " GB", drive.SubItems(2).Text)
        Assert.Equal(Format(info.TotalFreeSpace / 1024 / 1024 / 1024, "###,###,##0.0") & " GB", drive.SubItems(3).Text)
        ' A drive that cannot be read gives an error, not the sizes of the one read before it.
        Assert.Throws(Of IOException)(Function() GetDiskTotalSpaceGB(Path.Combine(drive.Text, "no-such-folder")))
        ' No scan has run yet, so every item that acts on results is expected to be disabled.
        For Each name As String In {"BISelectAll", "BIDeselectAll", "BIDelete", "BIProperty", "BIOpenFolder"}
            Assert.False(Form.DotNetBarManager1.GetItem(name).Enabled, name)
        Next
        Assert.True(Form.DotNetBarManager1.GetItem("BIScan").Enabled)
        Assert.StartsWith("Used ", Form.lblUsed.Text)
        Assert.Equal(3, Form.PieChartControl1.Values.Length)
    End Sub

    <Fact>
    Sub ExitClosesTheWindow()
        Form = OpenMain()
        ClickItem(Form, "BIExit")
        Assert.True(Form.IsDisposed OrElse Not Form.Visible)
    End Sub

    <Fact>
    Sub StartClosesTheWindowOnceTheTrialHasRunOut()
        Const KeyName As String = "HKEY_CURRENT_USER\Software\JunkCleaner"
        SoftExpired.IsExpired()
        Dim found As Object = Registry.GetValue(KeyName, "FirstStart", Nothing)
        Try
            ' The value is stored as ticks in a QWord, and 31 days back puts it past the trial.
            Registry.SetValue(KeyName, "FirstStart", Now.AddDays(-31).Ticks, RegistryValueKind.QWord)
            Form = OpenMain()
            Assert.True(Form.IsDisposed OrElse Not Form.Visible)
        Finally
            ' The earlier value is written back so later starts are unaffected.
            Registry.SetValue(KeyName, "FirstStart", found, RegistryValueKind.QWord)
        End Try
    End Sub
End Class
