' Runs the main cleaner window. At load it lists each local disk with its size figures, sums their
' total and free space in GB into two fields, and draws a usage pie chart from those sums. Scan
' copies the checked drive roots into the shared objOptionsParameter lists, shows the frmProFiles
' dialog modally (that form is handed this window through objFrmMain at load), and then empties
' the lists. Checked result rows in livScanFile can then be deleted, recycled or moved as
' Config.ini directs, and the chart is redrawn with the megabytes freed. proListView keeps the
' Select All, Deselect All and Delete buttons matched to the row and check counts.
Imports PCL
Imports System.io
Imports System.Windows.Forms.ListViewItem
Imports DevComponents.DotNetBar
Imports System.IntPtr
Imports System.Drawing.PieChart
Imports System.Drawing
Imports System.ComponentModel


Public Class frmMain

    ''' <summary>
    ''' DelJunkFile creates a new progress dialog here on each call and disposes it before each of
    ''' its exits.
    ''' </summary>
    Dim objPD As ProgressDialog

    Public blnRegBackuped As Boolean
    Private i As Integer
    ''' <summary>
    ''' These start at zero and are summed across all local disks by GetDrives at load.
    ''' drawHDPieChart bases every percentage on them, and it subtracts the saved megabytes rather
    ''' than reading the disks again.
    ''' </summary>
    Dim totalSpaceGB As Single
    Dim freeSpaceGB As Single

#Region " Windows Form Designer generated code "
    ''' <summary>
    ''' Entry point. The single-threaded apartment is what Windows Forms and the shell dialogs used
    ''' here require.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmMain)
    End Sub
#End Region

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If SoftExpired.IsExpired Then
            Me.Close()
        End If
        ' This must be set before any scan, because frmProFiles reaches back to this form through
        ' it.
        frmProFiles.objFrmMain = Me
        GetDrives()

        ' Runs after GetDrives has filled the space totals, so the first chart shows current usage
        ' with zero saved.
        Call drawHDPieChart(0, Me.lblUsed, Me.lblFree, Me.lblSaved, Me.PieChartControl1)
        ' These stay disabled until there are results or a selection. proListView and
        ' SelectedIndexChanged turn them back on.
        Me.DotNetBarManager1.GetItem("BISelectAll").Enabled = False
        Me.DotNetBarManager1.GetItem("BIDeselectAll").Enabled = False
        Me.DotNetBarManager1.GetItem("BIDelete").Enabled = False
        Me.DotNetBarManager1.GetItem("BIProperty").Enabled = False
        Me.DotNetBarManager1.GetItem("BIOpenFolder").Enabled = False

        '设置全局变量数组
        Junk_Cleaner.objOptionsParameter.SkipFolders = New ArrayList
        ' The three lists must exist before Scan adds drive roots to them and clears them again.
        Junk_Cleaner.objOptionsParameter.Filter = New ArrayList
        Junk_Cleaner.objOptionsParameter.SelectedDrivesOrFolder = New ArrayList

    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles MyBase.Resize
        If WindowState = FormWindowState.Maximized Then
            Dim i As Byte
            For i = 0 To Me.livScanFile.Columns.Count - 1
                ' A width of -2 auto-sizes each column to fit its header and contents once the
                ' window is maximized.
                Me.livScanFile.Columns(i).Width = -2
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fills livDrive with one checked row per drive that GetADriveType reports as "Local Disk".
    ''' The columns are root, type, total GB, free GB and free percentage. For example, 100 GB total
    ''' with 25 GB free gives "25.0%".
    ''' </summary>
    Private Sub GetDrives()
        Dim itm As ListViewItem
        Dim item(4) As String
        Dim DriveList() As String = System.Environment.GetLogicalDrives()
        For Each s As String In DriveList
            ' The comparison is made in lower case, so a root of "A:\" is skipped whatever its
            ' casing.
            If s.ToLower = "a:\" Then Continue For
            Dim strDriveType As String = GetADriveType(s)
            If strDriveType = "Local Disk" Then
                Try
                    ' A drive whose size cannot be read is listed with its size columns empty.
                    ReDim item(4)
                    ' ReDim gives each row a fresh array, so values from the previous drive never
                    ' carry into a row whose size reads fail.
                    item(0) = s
                    item(1) = strDriveType
                    ' The running sums are updated before the text columns, and they feed
                    ' drawHDPieChart.
                    totalSpaceGB = totalSpaceGB + CType(GetDiskTotalSpaceGB(s), Double)
                    freeSpaceGB = freeSpaceGB + CType(GetDiskFreeSpaceGB(s), Double)
                    item(2) = GetDiskTotalSpaceGB(s) & " GB"
                    item(3) = GetDiskFreeSpaceGB(s) & " GB"
                    item(4) = Format(CType(GetDiskFreeSpaceGB(s), Double) / CType(GetDiskTotalSpaceGB(s), Double), "0.0%")
                Catch
                End Try

                itm = New ListViewItem(item)
                ' Rows start checked, so a scan covers every listed disk unless the user unchecks
                ' some.
                itm.Checked = True
                ilDrive.Images.Add(MyClsIcon.GetDefaultIcon(item(0), MyClsIcon.IconSize.SmallIcon, ""))
                ' The icon is appended just before this, so the last image index pairs the row
                ' with its own icon.
                itm.ImageIndex = ilDrive.Images.Count - 1
                Me.livDrive.Items.Add(itm)

                Application.DoEvents()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dispatches each toolbar or menu click by the item's Name. Unnamed items and system items are
    ''' ignored.
    ''' </summary>
    Private Sub DotNetBarManager1_ItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ItemClick
        Dim bi As BaseItem
        Dim objfrmProFiles As frmProFiles
        Dim i As ListViewItem
        bi = CType(sender, BaseItem)
        If bi Is Nothing Or bi.Name = "" Or bi.SystemItem Then Exit Sub
        Select Case sender.Name

            Case "BIScan"
                ' A scan needs at least one checked drive. Otherwise an error is shown and nothing
                ' else runs.
                If Me.livDrive.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please choose a drive at least!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
                ' The results list stays hidden while the modal scan dialog is open and is shown
                ' again afterwards.
                Me.livScanFile.Visible = False


                For Each j As ListViewItem In Me.livDrive.CheckedItems
                    Try
                        ' Each checked row's text is its drive root, such as "C:\".
                        objOptionsParameter.SelectedDrivesOrFolder.Add(j.Text)
                    Catch ex As Exception
                    End Try
                Next

                objfrmProFiles = New frmProFiles
                ' ShowDialog blocks, so the clearing below runs only after the scan dialog closes.
                objfrmProFiles.ShowDialog()

                ' All three shared lists are emptied so the next Scan starts from empty lists.
                objOptionsParameter.Filter.Clear()
                objOptionsParameter.SkipFolders.Clear()
                objOptionsParameter.SelectedDrivesOrFolder.Clear()

                Call proListView(Me.livScanFile.Items.Count, Me.livScanFile.CheckedItems.Count)
                Me.livScanFile.Visible = True

            Case "BISelectAll"
                For Each i In Me.livScanFile.Items
                    i.Checked = True
                Next
                Call proListView(Me.livScanFile.Items.Count, Me.livScanFile.CheckedItems.Count)

            Case "BIDeselectAll"
                For Each i In Me.livScanFile.Items
                    i.Checked = False
                Next
                Call proListView(Me.livScanFile.Items.Count, Me.livScanFile.CheckedItems.Count)

            Case "BIDelete"
                ' DeleteType and MovePath both come from the JunkDeleteType section. DelJunkFile
                ' acts on "Delete", "Recycle" or "MoveToFolder". Any other value skips straight to
                ' its closing steps, which report zero files and redraw the chart with nothing
                ' saved.
                objOptionsParameter.DeleteType = MyClsAccessINI.INIRead(Application.StartupPath & "\Config.ini", "JunkDeleteType", "Removal")
                objOptionsParameter.MovePath = MyClsAccessINI.INIRead(Application.StartupPath & "\Config.ini", "JunkDeleteType", "MovePath")
                ' For this delete type, an empty MovePath, or one that cannot be created, falls back
                ' to BKJunkCleaner under the startup folder, created before DelJunkFile runs.
                If objOptionsParameter.DeleteType = "MoveToFolder" Then
                    If objOptionsParameter.MovePath = "" Then
                        objOptionsParameter.MovePath = Application.StartupPath & "\BKJunkCleaner"
                    End If
                    If Not System.IO.Directory.Exists(objOptionsParameter.MovePath) Then
                        Try
                            System.IO.Directory.CreateDirectory(objOptionsParameter.MovePath)
                        Catch ex As Exception
                            objOptionsParameter.MovePath = Application.StartupPath & "\BKJunkCleaner"
                            System.IO.Directory.CreateDirectory(objOptionsParameter.MovePath)
                        End Try
                    End If
                End If
                Call DelJunkFile()
                Call proListView(Me.livScanFile.Items.Count, Me.livScanFile.CheckedItems.Count)

            Case "BIProperty"
                Try
                    ' The first selected row's text is the file path. Any failure, such as no
                    ' selection, is shown in a message box.
                    SHELLEXECUTEINFO.ShowPropertiesDialog(Me.livScanFile.SelectedItems(0).Text)
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try

            Case "BIOpenFolder"
                Try
                    ' Explorer's /select switch opens the containing folder with the file
                    ' highlighted. Errors are ignored.
                    System.Diagnostics.Process.Start("explorer", "/e, /select, " & Me.livScanFile.SelectedItems(0).Text)
                Catch ex As Exception
                End Try

            Case "BIOptions"
                Dim objfrmOptions As New frmOptions
                objfrmOptions.ShowDialog()

            Case "BIExit"
                Me.Close()

        End Select

    End Sub

    Private Sub livScanFile_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
    Handles livScanFile.ColumnClick
        Call clsListViewItemSorter.sortListView(Me.livScanFile, e)
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the new state is applied, so CheckedItems.Count still holds the old
    ''' count and is adjusted by one. For example, with 5 rows and 2 checked, unchecking a row
    ''' passes 5 and 1.
    ''' </summary>
    Private Sub livScanFile_ItemCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles livScanFile.ItemCheck
        If e.CurrentValue = CheckState.Checked Then
            proListView(Me.livScanFile.Items.Count, Me.livScanFile.CheckedItems.Count - 1)
        Else
            proListView(Me.livScanFile.Items.Count, Me.livScanFile.CheckedItems.Count + 1)
        End If
    End Sub

    Private Sub livScanFile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livScanFile.SelectedIndexChanged
        ' The Integer count is treated as a Boolean, so any nonzero selection enables both
        ' buttons.
        If Me.livScanFile.SelectedItems.Count Then
            Me.DotNetBarManager1.GetItem("BIProperty").Enabled = True
            Me.DotNetBarManager1.GetItem("BIOpenFolder").Enabled = True
        Else
            Try
                Me.DotNetBarManager1.GetItem("BIProperty").Enabled = False
                Me.DotNetBarManager1.GetItem("BIOpenFolder").Enabled = False
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub livScanFile_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles livScanFile.LostFocus
        If Me.livScanFile.SelectedItems.Count > 0 Then
            ' Deselecting the first selected row raises SelectedIndexChanged, which can disable
            ' Properties and Open Folder once nothing is selected.
            Me.livScanFile.SelectedItems(0).Selected = False
        End If
    End Sub

    Private Sub livScanFile_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
     Handles livScanFile.DoubleClick
        Try
            System.Diagnostics.Process.Start("explorer", "/e, /select, " & Me.livScanFile.SelectedItems(0).Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the three buttons from the counts. With no rows, all three are disabled. With none
    ''' checked, only Select All is enabled. With all checked, Deselect All and Delete are enabled.
    ''' With some checked, all three are enabled. For example, 4 rows and 0 checked enable Select
    ''' All only.
    ''' </summary>
    Private Sub proListView(ByVal itemCounts As Integer, ByVal checkedItemCounts As Integer)
        With Me.DotNetBarManager1
            If itemCounts Then
                If checkedItemCounts = 0 Then
                    .GetItem("BISelectAll").Enabled = True
                    .GetItem("BIDeselectAll").Enabled = False
                    .GetItem("BIDelete").Enabled = False

                ElseIf itemCounts = checkedItemCounts Then
                    .GetItem("BISelectAll").Enabled = False
                    .GetItem("BIDeselectAll").Enabled = True
                    .GetItem("BIDelete").Enabled = True
                ElseIf 0 < checkedItemCounts < itemCounts Then
                    .GetItem("BISelectAll").Enabled = True
                    .GetItem("BIDeselectAll").Enabled = True
                    .GetItem("BIDelete").Enabled = True
                End If
            Else
                .GetItem("BISelectAll").Enabled = False
                .GetItem("BIDeselectAll").Enabled = False
                .GetItem("BIDelete").Enabled = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Processes every checked row with the configured action after a confirmation. A shell call
    ''' that returns 0 counts as a success and adds the row's second column, treated as a byte
    ''' count, to fSize. Each row is removed whatever the outcome. The freed bytes are converted to
    ''' MB for the final chart.
    ''' </summary>
    Private Sub DelJunkFile()
        Dim iCounts, i As Integer
        Dim fSize As Double
        Dim msgValue As DialogResult
        Dim chItem As ListViewItem
        Dim lviChecked As System.Windows.Forms.ListView.CheckedListViewItemCollection
        ' This is the list view's live checked collection, so its Count drops as rows are removed.
        lviChecked = Me.livScanFile.CheckedItems
        objPD = New ProgressDialog
        If objOptionsParameter.DeleteType = "Delete" Then
            msgValue = MessageBox.Show("Strongly recommend to close other applications before removing! Delete the files?", "Confirm files delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            If msgValue = DialogResult.Yes Then
                Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = "Removing, please wait..."
                System.Windows.Forms.Application.DoEvents()

                objPD.ProgressAnimation = ProgressDialog.StandardProgressAnimations.FileCopy
                ' The dialog is owned by this window through its handle as an Int32. The
                ' one-second pause follows before the first update.
                objPD.Show(Me.Handle.ToInt32, "Removing Files", "Advanced System Cleaner is removing files...")
                Threading.Thread.Sleep(1000)

                For Each chItem In lviChecked
                    ' Each pass removes its row, so i plus the rows still checked is the total.
                    ' A True return ends the run. Rows already processed stay removed, and the
                    ' status total and pie chart are not refreshed.
                    If objPD.UpdateProgress(i, i + lviChecked.Count, "Removing " & chItem.Text) Then
                        objPD.Dispose()
                        Exit Sub
                    End If
                    Try
                        ' A nonzero return or an exception leaves the file uncounted and its size
                        ' unadded, but the row is still removed below.
                        If FileOperate.ShellDirectDelete(chItem.Text) = 0 Then
                            iCounts = iCounts + 1
                            fSize = fSize + CType(chItem.SubItems(1).Text, Double)
                        End If
                    Catch
                    End Try
                    chItem.Remove()

                    Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = iCounts & " files deleted."
                    i = i + 1
                    System.Windows.Forms.Application.DoEvents()
                Next
            Else
                objPD.Dispose()
                Exit Sub
            End If

        ElseIf objOptionsParameter.DeleteType = "Recycle" Then
            ' Emptying the Recycle Bin is optional and happens before the recycle confirmation.
            msgValue = MessageBox.Show("Do you want to empty Recycle Bin first?", "Confirm Empty", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgValue = DialogResult.Yes Then
                EmptyRecycle.CleanRecycle()
                Threading.Thread.Sleep(1000)
            End If
            msgValue = MessageBox.Show("Strongly recommend to close other applications before removing! Delete files to Recycle Bin?", "Confirm files delete", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If msgValue = DialogResult.Yes Then
                Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = "Removing files to RecycleBin, please wait..."
                System.Windows.Forms.Application.DoEvents()

                objPD.ProgressAnimation = ProgressDialog.StandardProgressAnimations.FileDelete
                ' This overload also passes the number of checked rows as the dialog's count.
                objPD.Show(Me.Handle.ToInt32, "Removing Files", "Advanced System Cleaner is removing files to RecycleBin...", Me.livScanFile.CheckedItems.Count)
                Threading.Thread.Sleep(1000)

                For Each chItem In lviChecked
                    If objPD.UpdateProgress(i, i + lviChecked.Count, "Removing " & chItem.Text) Then
                        objPD.Dispose()
                        Exit Sub
                    End If
                    Try
                        If FileOperate.ShellDelToRecycled(chItem.Text) = 0 Then
                            iCounts = iCounts + 1
                            fSize = fSize + CType(chItem.SubItems(1).Text, Double)
                        End If
                    Catch
                    End Try
                    chItem.Remove()

                    Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = iCounts & " files deleted."
                    i = i + 1
                    System.Windows.Forms.Application.DoEvents()
                Next
            Else
                objPD.Dispose()
                Exit Sub
            End If

        ElseIf objOptionsParameter.DeleteType = "MoveToFolder" Then


            ' MovePath here has already been resolved and its folder created by the BIDelete case
            ' in ItemClick.
            msgValue = MessageBox.Show("Strongly recommend to close other applications, move files to " & objOptionsParameter.MovePath & " ?", "Confirm files Move", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If msgValue = DialogResult.Yes Then
                Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = "Advanced System Cleaner is removing files to specified directory..."
                System.Windows.Forms.Application.DoEvents()
                objPD.ProgressAnimation = ProgressDialog.StandardProgressAnimations.FileMove
                objPD.Show(Me.Handle.ToInt32, "Moving Files", "Advanced System Cleaner is removing files to specified directory...")
                Threading.Thread.Sleep(1000)


                For Each chItem In lviChecked
                    If objPD.UpdateProgress(i, i + lviChecked.Count, "Moving " & chItem.Text) Then
                        objPD.Dispose()
                        Exit Sub
                    End If

                    Try
                        If FileOperate.ShellMove(chItem.Text, objOptionsParameter.MovePath) = 0 Then
                            iCounts = iCounts + 1
                            fSize = fSize + CType(chItem.SubItems(1).Text, Double)
                        End If
                    Catch
                    End Try
                    chItem.Remove()

                    System.Windows.Forms.Application.DoEvents()

                    Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = iCounts & " files deleted."
                    i = i + 1
                Next
            Else
                objPD.Dispose()
                Exit Sub
            End If
        End If

        objPD.Dispose()

        System.Windows.Forms.Application.DoEvents()
        ' The window is brought to the top and Timer1 is started. On its first tick, Timer1_Tick
        ' clears both, so the window stays on top for one timer interval.
        Me.TopMost = True
        System.Windows.Forms.Application.DoEvents()
        Me.Timer1.Enabled = True
        Me.DotNetBarManager1.Bars.Item("statusBar1").Items.Item("LIStatus").Text = "Total " & iCounts & " files deleted!"
        System.Windows.Forms.Application.DoEvents()

        ' fSize is divided by 1024 twice to turn bytes into MB. For example, 3,145,728 bytes gives
        ' 3 MB.
        Call drawHDPieChart(fSize / 1024 / 1024, Me.lblUsed, Me.lblFree, Me.lblSaved, Me.PieChartControl1)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Timer1.Enabled = False
        Me.TopMost = False
    End Sub

    ''' <summary>
    ''' Draws three slices, each a fraction of the total disk space: used, free after subtracting
    ''' savedMB, and saved. For example, with 100 GB total, 40 GB free and savedMB 2048, Free is
    ''' (40960-2048)/102400 = 0.38, Saved is 2/100 = 0.02 and used is 0.6. The labels then read
    ''' 60.0GB, 38.0GB and 2,048.00MB with matching percentages.
    ''' </summary>
    Public Sub drawHDPieChart(ByVal savedMB As Double, ByVal lblUsed As Label, ByVal lblOldFree As Label, ByVal lblSaved As Label, ByVal PieChartControlName As PieChartControl)
        Dim Free As Single
        Dim Saved As Single
        Dim usedSpacePer As Single

        Free = ((freeSpaceGB * 1024 - savedMB) / (totalSpaceGB * 1024))

        Saved = (savedMB / 1024) / totalSpaceGB
        usedSpacePer = (totalSpaceGB - freeSpaceGB) / totalSpaceGB
        Try
            ' Errors while formatting the label text are swallowed, so the chart below is still
            ' updated.
            lblUsed.Text = "Used " & Format(totalSpaceGB - freeSpaceGB, "###,###,##0.0") & "GB ;  " & Format(usedSpacePer, "0.00%")

            lblOldFree.Text = "Free " & Format(freeSpaceGB - savedMB / 1024, "###,###,##0.0") _
                               & "GB ;  " & Format(Free, "0.00%")

            lblSaved.Text = "Saved " & Format(savedMB, "###,###,##0.00") & "MB ;  " & Format(Saved, "0.0000%")
        Catch
        End Try

        With PieChartControlName
            Try

                ' Slice order matches the colours red, blue and green. Only the used and free
                ' slices are pulled out by 5%.
                .Values = New Decimal() {usedSpacePer, Free, Saved}
                .Colors = New Color() {Color.Red, Color.Blue, Color.Green}
                .SliceRelativeDisplacements = New Single() {0.05F, 0.05F, 0.0F}
                .LeftMargin = 10.0F
                .RightMargin = 10.0F
                .TopMargin = 10.0F
                .BottomMargin = 10.0F
                .SliceRelativeHeight = 0.2F
                .InitialAngle = 90.0F
                .EdgeColorType = EdgeColorType.UseDarkerSliceColor

            Catch
            End Try

        End With
    End Sub

    
End Class
