' Runs a junk-file scan on a background thread and reports the result on the main form. A timer
' starts the thread, which first marshals a start-up reset onto the UI thread. It then loads the
' filter, skip-folder and rule settings from Config.ini into the shared options object, and scans
' each selected drive or folder. Finally it marshals the completion summary back to the UI thread,
' which closes the form. The Pause and Cancel buttons act on the same thread. The scanner is
' created on the worker thread but is read by StopScan on the UI thread.
Imports PCL.MyClsAccessINI

Public Class frmProFiles

    ''' <summary>
    ''' Must be set before this form loads, because the status bar, list view and image list it
    ''' updates all belong to this main form.
    ''' </summary>
    Public Shared objFrmMain As frmMain

    Private ScanThread As Threading.Thread


    Private ObjMyClsScanDirAndFile As ScanDirAndFile.MyClsScanDirAndFile

    Private Sub frmProFiles_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Timer1.Enabled = True
    End Sub


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disposed on its first tick, so the scan thread starts once, about a second
        ' after the form loads (or after Resume, when Pause was pressed before then).
        Timer1.Dispose()
        ScanThread = New Threading.Thread(AddressOf StartScanJunkFiles)
        ScanThread.IsBackground = True
        ScanThread.Start()

    End Sub
   
    Public Sub StartScanJunkFiles()
        ' The worker thread cannot touch controls directly, so the reset runs through Invoke and
        ' blocks until the UI thread has done it.
        Me.Invoke(New MethodInvoker(Sub() proScanState(True, False, False)))
        ReadConfig()
        ScanFiles()
    End Sub
    Private Sub ReadConfig()
        Try
            ' Reading a section without a key gives its key names separated by null characters.
            ' The loop stops at Length-2, so the last piece after the final null is skipped.
            Dim strKeys() As String = INIRead(Application.StartupPath + "\Config.ini", "JunkFileType").Split(Chr(0))

            For i As Short = 0 To strKeys.Length - 2
                Try
                    If INIRead(Application.StartupPath + "\Config.ini", "JunkFileType", strKeys(i)) = "True" Then
                        ' Only the part before the first colon is kept, lowercased, so an enabled
                        ' key "TMP:Temp files" adds "tmp" to the filter.
                        objOptionsParameter.Filter.Add(strKeys(i).Split(":"c)(0).ToLower)
                    End If
                Catch ex As Exception
                End Try
            Next

            strKeys = INIRead(Application.StartupPath + "\Config.ini", "JunkSkipFolder").Split(Chr(0))
            For i As Short = 0 To strKeys.Length - 2
                Try
                    ' Folders are stored lowercased, matching the lowercased filter entries.
                    objOptionsParameter.SkipFolders.Add(strKeys(i).ToLower)
                Catch ex As Exception
                End Try
            Next

            ' A missing or non-boolean value leaves that rule off; the settings after it are still
            ' read.
            objOptionsParameter.ScanInvalidProgramsGroups = ReadSetting("Find invalid Program Group")
            objOptionsParameter.ScanInvalidShortcut = ReadSetting("Find shortcuts that do not point to valid target")

            objOptionsParameter.ScanNullDir = ReadSetting("Find empty folder")
            objOptionsParameter.ScanProgramFiles = ReadSetting("Find invalid Program Files Directory")
            objOptionsParameter.ScanTempDir = ReadSetting("Find files in temporary folder")
            objOptionsParameter.ScanUselessDir = ReadSetting("Find invalid folder")
            objOptionsParameter.ScanZeroByte = ReadSetting("Find Zero length(empty) files")
            objOptionsParameter.SkipSysFiles = ReadSetting("Skip System attribute files")
            objOptionsParameter.SkipReadOnly = ReadSetting("Skip Read Only attribute files")


        Catch ex As Exception
        End Try

    End Sub
    Private Function ReadSetting(ByVal Key As String) As Boolean
        Try
            ' CBool accepts "True" or "False". Any other value throws, and the function then falls
            ' through and returns the default False.
            Return CBool(INIRead(Application.StartupPath + "\Config.ini", "JunkOtherSettings", Key))
        Catch ex As Exception
        End Try
    End Function
    Private Sub ScanFiles()
        ' The scanner writes its results straight into the main form's list view and image list,
        ' and its progress into this form's two labels.
        ObjMyClsScanDirAndFile = New ScanDirAndFile.MyClsScanDirAndFile(objFrmMain.livScanFile, lblTip, objFrmMain.ilListView, lblJunkCounts)

        For Each strDriveOrFolder As String In objOptionsParameter.SelectedDrivesOrFolder
            Try
                ' Each target is wrapped separately, so one failing drive or folder does not stop
                ' the rest.
                ObjMyClsScanDirAndFile.StartScanFileorFolder(strDriveOrFolder)
            Catch ex As Exception
            End Try
        Next
        Try
            ObjMyClsScanDirAndFile.StartScanOther()
        Catch ex As Exception
        End Try

        ' Completion is reported only after every target and the extra scan have returned, thrown
        ' or been skipped.
        Me.Invoke(New MethodInvoker(Sub() proScanState(False, False, True)))
    End Sub

    Public Sub StopScan()
        ' A scan that the timer has not started yet never starts.
        Timer1.Dispose()
        objFrmMain.DotNetBarManager1.Bars("statusBar1").Items("LIStatus").Text = "Aborting the scan thread..."
        Application.DoEvents()
        ' Waits until the scanner has finished adding an item before aborting. DoEvents keeps the
        ' UI pumping while it waits.
        If ObjMyClsScanDirAndFile IsNot Nothing AndAlso ObjMyClsScanDirAndFile.blnAdding Then
            While ObjMyClsScanDirAndFile.blnAdding
                Application.DoEvents()
            End While
        End If

        Try
            ' If no thread was ever started, ScanThread is Nothing and the resulting exception is
            ' swallowed. Join gives the aborted thread up to five seconds to end.
            ScanThread.Abort()
            ScanThread.Join(5000)
        Catch ex As Exception
        End Try

        proScanState(False, True, False)
    End Sub

    Public Sub PauseScan(ByVal Pause As Boolean)
        ' Before the first tick there is no thread yet: pausing holds back the timer that starts it.
        If ScanThread Is Nothing Then
            Timer1.Enabled = Not Pause
        ElseIf Pause Then
            ScanThread.Suspend()
        Else
            ScanThread.Resume()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' A suspended thread must be resumed before it can be aborted.
            PauseScan(False)
        Catch ex As Exception
        End Try

        StopScan()
        Me.Close()
    End Sub

    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPause.Click
        ' The button's caption doubles as the paused/running state.
        If btnPause.Text = "Pause" Then
            lblJunkCounts.Text = "Paused..."
            btnPause.Text = "Resume"
            PauseScan(True)
        Else
            lblJunkCounts.Text = "Resumed..."
            btnPause.Text = "Pause"
            PauseScan(False)
        End If

    End Sub

    Private Sub proScanState(ByVal blnStart As Boolean, ByVal blnStop As Boolean, ByVal blnCompleted As Boolean)
        With objFrmMain
            If blnStart Then
                .DotNetBarManager1.Bars("statusBar1").Items("LIStatus").Text = "Scanning junk files, please wait..."
                .livScanFile.Items.Clear()
                ' Removes images from the end until only the first two remain, clearing icons left
                ' from an earlier scan.
                While .ilListView.Images.Count <> 2
                    Try
                        .ilListView.Images.RemoveAt(.ilListView.Images.Count - 1)
                    Catch ex As Exception
                    End Try
                End While
                blnStart = False
            ElseIf blnStop Then
                .DotNetBarManager1.Bars("statusBar1").Items("LIStatus").Text = "Scan stopped! " + CalResultShow()
                Application.DoEvents()
                blnStart = True
            ElseIf blnCompleted Then
                .DotNetBarManager1.Bars("statusBar1").Items("LIStatus").Text = "Scan completed! " + CalResultShow()
                Application.DoEvents()
                blnCompleted = False
                Me.Close()
            End If
        End With

    End Sub

    Protected Function CalResultShow() As String

        Dim dblTotal As Double
        For i As Integer = 0 To objFrmMain.livScanFile.Items.Count - 1
            Try
                dblTotal += CDbl(objFrmMain.livScanFile.Items(i).SubItems.Item(1).Text)
            Catch ex As Exception
            End Try
        Next

        ' Column 1 is summed as a byte count and shown in KB. For example, rows of 2048 and 1024
        ' give "2 junk files found, you will save 3.00KB disk space!". Rows whose text does not
        ' convert are left out of the total but still counted.
        CalResultShow = CStr(objFrmMain.livScanFile.Items.Count) + " junk files found, you will save " + Format(dblTotal / 1024, "###,###,##0.00") + "KB disk space!"
    End Function

End Class
