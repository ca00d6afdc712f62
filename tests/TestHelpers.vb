Imports PCL

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real forms as a user does: the toolbar's own items, and a timer that answers each
''' dialog that opens while an action runs.
''' </summary>
Module TestHelpers
    Public ReadOnly ConfigPath As String = Path.Combine(Application.StartupPath, "Config.ini")

    ''' <summary>
    ''' Opens the main window through its own Load.
    ''' </summary>
    Function OpenMain() As frmMain
        Dim form As New frmMain
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Sub ClickItem(ByVal form As frmMain, ByVal name As String)
        Dim item As ToolStripItem = CType(form.barTopDockSite.Controls(0), ToolStrip).Items(name)
        Assert.True(item.Enabled, name & " is disabled")
        item.PerformClick()
    End Sub

    ''' <summary>
    ''' Runs the action while each dialog that opens, other than the scan dialog, is handed in turn
    ''' to the next answer. Returns the captions of the dialogs answered.
    ''' </summary>
    Function WithAnswers(ByVal action As Action, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim seen As New List(Of String)
        Dim answered As New HashSet(Of Form)
        Dim t As New Timer With {.Interval = 50}
        Dim started As Date = Now
        Dim hung As Boolean
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                   ' A scan dialog still open after a minute has hung: it is
                                   ' closed, and the test fails.
                                   If TypeOf f Is frmProFiles AndAlso (Now - started).TotalMinutes > 1 Then
                                       hung = True
                                       f.Close()
                                   End If
                                   If f.Modal AndAlso f.Visible AndAlso TypeOf f IsNot frmProFiles AndAlso pending.Count > 0 AndAlso answered.Add(f) Then
                                       seen.Add(f.Text)
                                       pending.Dequeue()(f)
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Dispose()
        End Try
        Assert.False(hung, "The scan dialog hung")
        Return seen
    End Function

    Function Reply(ByVal result As DialogResult) As Action(Of Form)
        Return Sub(f) f.DialogResult = result
    End Function

    ''' <summary>
    ''' Scans the folder through frmMain's Scan, with the folder as the one checked drive.
    ''' </summary>
    Function Scan(ByVal form As frmMain, ByVal folder As String, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        form.livDrive.Items.Clear()
        form.livDrive.Items.Add(folder).Checked = True
        Return WithAnswers(Sub() ClickItem(form, "BIScan"), answers)
    End Function

    ''' <summary>
    ''' The result rows, each as "file name|type".
    ''' </summary>
    Function Rows(ByVal form As frmMain) As List(Of String)
        Return form.livScanFile.Items.Cast(Of ListViewItem).Select(Function(i) Path.GetFileName(i.Text) & "|" & i.SubItems(2).Text).OrderBy(Function(s) s, StringComparer.Ordinal).ToList
    End Function

    ''' <summary>
    ''' Lists the file in the result list as the scan does, then ticks it.
    ''' </summary>
    Function AddRow(ByVal form As frmMain, ByVal file As String, Optional ByVal size As String = "0") As ListViewItem
        Dim item As ListViewItem = form.livScanFile.Items.Add(New ListViewItem(New String() {file, size, "TMP File", Now.ToString}))
        item.Checked = True
        Return item
    End Function

    Function Status(ByVal form As frmMain) As String
        Return form.DotNetBarManager1.Bars("statusBar1").Items("LIStatus").Text
    End Function

    Function NewFolder() As String
        Dim strPath As String = Path.Combine(Path.GetTempPath, "jc-test-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    Sub WriteFile(ByVal file As String, ByVal text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
    End Sub

    Sub Setting(ByVal key As String, ByVal value As Boolean)
        MyClsAccessINI.INIWrite(ConfigPath, "JunkOtherSettings", key, value.ToString)
    End Sub

    ''' <summary>
    ''' Writes a shell link (.lnk) with an ID list and, when a base path is given, a LinkInfo holding
    ''' that local base path and the common path suffix.
    ''' </summary>
    Sub WriteLink(ByVal file As String, ByVal basePath As String, Optional ByVal suffix As String = "")
        Dim data As New List(Of Byte)
        data.AddRange(BitConverter.GetBytes(&H4C))
        data.AddRange(New Guid("00021401-0000-0000-C000-000000000046").ToByteArray)
        data.AddRange(BitConverter.GetBytes(If(basePath Is Nothing, 1, 3)))
        data.AddRange(New Byte(&H4C - 25) {})
        data.AddRange(BitConverter.GetBytes(CShort(4)))
        data.AddRange(New Byte() {1, 2, 3, 4})
        If basePath IsNot Nothing Then
            Dim base() As Byte = Text.Encoding.UTF8.GetBytes(basePath & Chr(0))
            Dim tail() As Byte = Text.Encoding.UTF8.GetBytes(suffix & Chr(0))
            For Each n As Integer In {28 + base.Length + tail.Length, 28, 1, 28, 28, 0, 28 + base.Length}
                data.AddRange(BitConverter.GetBytes(n))
            Next
            data.AddRange(base)
            data.AddRange(tail)
        End If
        IO.File.WriteAllBytes(file, data.ToArray)
    End Sub

    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer

    ''' <summary>
    ''' What the action and the programs it starts write on the process's standard output.
    ''' </summary>
    Function CaptureStdout(ByVal action As Action, ByVal expected As String) As String
        Dim strFile As String = Path.GetTempFileName
        Dim saved As Integer = dup(1)
        Using fs As New FileStream(strFile, FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            dup2(fs.SafeFileHandle.DangerousGetHandle.ToInt32, 1)
            Try
                action()
                ' A started program writes in its own time.
                Dim started As Date = Now
                While Not IO.File.ReadAllText(strFile).Contains(expected) AndAlso (Now - started).TotalSeconds < 5
                    Threading.Thread.Sleep(50)
                End While
            Finally
                dup2(saved, 1)
            End Try
        End Using
        Return IO.File.ReadAllText(strFile)
    End Function
End Module

''' <summary>
''' Each test works on the Config.ini beside the executable and gets the shipped one back after.
''' </summary>
' (Under dotnet test the executable is the test host, so Config.ini goes beside it.)
Public MustInherit Class ConfigTest
    Implements IDisposable
    Private strSaved As String = If(File.Exists(ConfigPath), File.ReadAllText(ConfigPath), Nothing)
    Protected Form As frmMain

    Public Sub New()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config.ini"), ConfigPath, True)
        ' As on Windows under a debugger, a control touched from a thread other than its own throws.
        Control.CheckForIllegalCrossThreadCalls = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing Then Form.Dispose()
        If strSaved Is Nothing Then File.Delete(ConfigPath) Else File.WriteAllText(ConfigPath, strSaved)
    End Sub
End Class
