' Finds junk on disk and lists each hit as a checked row in a ListView, while updating a count
' label and a label that shows the current path. The owner calls StartScanFileorFolder for each
' root to walk, which applies the file-pattern, invalid-shortcut, zero-byte, useless-folder and
' empty-folder options. It calls StartScanOther for the temp folders, empty Start Menu program
' groups and Program Files folders that hold no files. Options are read from the shared
' objOptionsParameter when each check runs, except the thumbs.db rule, which is fixed in the
' constructor. UI changes go through Invoke on the passed controls, and every row is added by
' AddListViewItem, which shares one item buffer and the running count.
Option Strict Off
Option Explicit On 

Imports clsShortcut
Imports System.Windows.Forms.ListView
Module ScanDirAndFile
    Public Class MyClsScanDirAndFile
        ''' <summary>
        ''' True only while AddListViewItem is building and adding a row; it is reset after the Try
        ''' even when adding fails, so callers can poll it to see whether a row is in progress.
        ''' </summary>
        Public blnAdding As Boolean
        ''' <summary>
        ''' Running number of rows added across all scans on this instance; it is never reset, so
        ''' the "Found" label keeps counting across roots.
        ''' </summary>
        Dim JunkFileCounts As Integer
        Dim JunkFileLabel As Label
        Dim TipLabelName As Label
        Dim objShellShortcut As ShellShortcut
        Dim JunkListView As ListView
        Dim JunkImageList As ImageList
        Dim objLVI As ListViewItem
        ''' <summary>
        ''' Reused for every row: column 0 is the path, 1 the size, 2 the type text and 3 the last
        ''' access time. ListViewItem is built from it before the next row overwrites it.
        ''' </summary>
        Dim arrItem(3) As String
        Dim ScanedFileWithoutExtension As String
        Dim ScanedFileExtension As String
        ''' <summary>
        ''' Fixed once in the constructor, so changing the filter list later does not change how
        ''' thumbs.db is treated.
        ''' </summary>
        Dim AllowThumbs As Boolean
        ''' <summary>
        ''' Like-patterns matched against a folder's own name, e.g. "~backup" matches "~*" and
        ''' "FOUND.003" matches "found.00?" once both sides are lowercased.
        ''' </summary>
        Dim UselessDirTypes As New ArrayList
        ''' <summary>
        ''' Keeps references to the caller's controls: listViewName gets the rows, LabelName shows
        ''' the path being scanned, imageListName receives file icons and JunkCountsLabelName shows
        ''' the count.
        ''' </summary>
        Public Sub New(ByVal listViewName As ListView, ByVal LabelName As Label, ByVal imageListName As ImageList, ByVal JunkCountsLabelName As Label)
            UselessDirTypes.Add("~*")
            UselessDirTypes.Add("FOUND.00?")
            JunkListView = listViewName
            TipLabelName = LabelName
            JunkImageList = imageListName
            JunkFileLabel = JunkCountsLabelName
            AllowThumbs = AllowScanThumbs()
        End Sub
        ''' <summary>
        ''' True only if some filter entry is exactly "thumbs.db" (case ignored); with no match the
        ''' function falls through and returns False.
        ''' </summary>
        Private Function AllowScanThumbs() As Boolean
            For Each strItem As String In objOptionsParameter.Filter
                If strItem.ToLower = "thumbs.db" Then Return True
            Next
        End Function
        Public Sub StartScanFileorFolder(ByVal ScanedDirName As String)
            ' With every option off there is nothing to do, so the user is told through the list
            ' view's thread and no scan starts.
            If objOptionsParameter.Filter.Count = 0 AndAlso Not objOptionsParameter.ScanInvalidProgramsGroups AndAlso Not objOptionsParameter.ScanInvalidShortcut AndAlso Not objOptionsParameter.ScanNullDir AndAlso Not objOptionsParameter.ScanProgramFiles AndAlso Not objOptionsParameter.ScanTempDir AndAlso Not objOptionsParameter.ScanUselessDir AndAlso Not objOptionsParameter.ScanZeroByte Then
                JunkListView.Invoke(New MethodInvoker(Sub() MessageBox.Show("Please choose a scan option at least!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)))
                Exit Sub
            End If
            ' Only the options checked per file or per folder start the directory walk; temp
            ' folders, program groups and Program Files are handled by StartScanOther.
            If objOptionsParameter.Filter.Count > 0 OrElse objOptionsParameter.ScanInvalidShortcut OrElse objOptionsParameter.ScanNullDir OrElse objOptionsParameter.ScanUselessDir OrElse objOptionsParameter.ScanZeroByte Then
                ScanEachFile(ScanedDirName)
            End If
        End Sub
        ''' <summary>
        ''' Each part runs only when its option is set; the second temp folder is the "temp" folder
        ''' beside the system directory's parent, e.g. "C:\Windows\System32" gives
        ''' "C:\Windows\temp".
        ''' </summary>
        Public Sub StartScanOther()
            If objOptionsParameter.ScanTempDir Then
                StartScanFile(System.IO.Path.GetTempPath)
                StartScanFile(System.IO.Directory.GetParent(Environment.SystemDirectory).ToString & "\temp")
            End If
            If objOptionsParameter.ScanInvalidProgramsGroups Then ScanProgramItems()
            If objOptionsParameter.ScanProgramFiles Then StartScanProgramFile()
        End Sub
        Private Sub AddListViewItem(ByVal IsFile As Boolean, ByVal FileOrDirectoryName As String, ByVal FileSize As String, ByVal FileType As String, Optional ByVal IsProgramGroup As Boolean = False)
            Try
                blnAdding = True
                arrItem(0) = FileOrDirectoryName
                arrItem(1) = FileSize
                arrItem(2) = FileType
                ' Column 3 comes from the path, so the same helper serves files and folders.
                arrItem(3) = MyClsGetFileDirInfo.GetFileLastAccessTime(FileOrDirectoryName)
                objLVI = New ListViewItem(arrItem)
                objLVI.Checked = True
                ' Folder rows use image 0 and program groups image 1, so the image list needs
                ' those two images before any file icon is appended.
                objLVI.ImageIndex = 0
                If IsFile Then
                    Dim objIcon As Icon = PCL.MyClsIcon.GetDefaultIcon(FileOrDirectoryName, PCL.MyClsIcon.IconSize.Small, "")
                    If Not objIcon Is Nothing Then
                        JunkListView.Invoke(New MethodInvoker(Sub() JunkImageList.Images.Add(objIcon)))
                        ' The image list keeps its own copy.
                        objIcon.Dispose()
                        ' The icon was appended last, so its index is the new count minus one,
                        ' e.g. two preset images plus one icon gives index 2.
                        objLVI.ImageIndex = JunkImageList.Images.Count - 1
                    Else
                        objLVI.ImageIndex = -1
                    End If
                Else
                    If IsProgramGroup Then
                        objLVI.ImageIndex = 1
                    Else
                        objLVI.ImageIndex = 0
                    End If
                End If
                JunkListView.Invoke(New MethodInvoker(Sub() JunkListView.Items.Add(objLVI).EnsureVisible()))
                JunkFileCounts += 1
                JunkFileLabel.Invoke(New MethodInvoker(Sub() JunkFileLabel.Text = "Found " & JunkFileCounts))
                ' Lets queued UI messages run between rows so the form keeps repainting during a
                ' long scan.
                Application.DoEvents()
            Catch ex As Exception

            End Try
            blnAdding = False
        End Sub
        ''' <summary>
        ''' Files in the root are checked before any subfolder is entered.
        ''' </summary>
        Private Sub ScanEachFile(ByVal ScanedDirName As String)
            ScanCurrentDirectoryFile(ScanedDirName)
            ScanSubDirectory(ScanedDirName)
        End Sub
        Private Sub ScanCurrentDirectoryFile(ByVal strCurrentDirName As String)
            Try
                Dim ScanedFile As String
                ' An error listing the folder ends this method with nothing added; an error on one
                ' file only skips that file.
                For Each ScanedFile In System.IO.Directory.GetFiles(strCurrentDirName, "*.*")
                    Try
                        TipLabelName.Invoke(New MethodInvoker(Sub() TipLabelName.Text = ScanedFile))
                        Application.DoEvents()
                        ' AllowScan applies the system and read-only skip options, so a skipped
                        ' file is never matched by any check below.
                        If AllowScan(ScanedFile) Then
                            ' The checks are tried in order and the first match wins, so a file
                            ' gives at most one row: a filter match beats an invalid shortcut,
                            ' which beats a zero-byte file.
                            If IsJunkFileType(ScanedFile) Then
                                ' The type column comes from the extension, e.g. "C:\a\b.tmp"
                                ' gives "TMP File"; a name without an extension gives "File".
                                AddListViewItem(True, ScanedFile, MyClsGetFileDirInfo.GetFileSize(ScanedFile), LTrim(System.IO.Path.GetExtension(ScanedFile).ToUpper.TrimStart("."c) & " File"))
                            ElseIf objOptionsParameter.ScanInvalidShortcut AndAlso IsInvalidShortcut(ScanedFile) Then
                                    AddListViewItem(True, ScanedFile, MyClsGetFileDirInfo.GetFileSize(ScanedFile), "Invalid Link file")
                            ElseIf objOptionsParameter.ScanZeroByte AndAlso CDbl(MyClsGetFileDirInfo.GetFileSize(ScanedFile)) = 0 AndAlso InStr(ScanedFile.ToLower, "sendto") = 0 Then
                                    AddListViewItem(True, ScanedFile, "0", "0 Byte file")
                            End If
                            JunkFileLabel.Invoke(New MethodInvoker(Sub() JunkFileLabel.Text = "Found " & JunkFileCounts))
                            Application.DoEvents()
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Walks depth first: each folder is checked, then its files, then its own subfolders,
        ''' through mutual calls with ScanCurrentDirectoryFile.
        ''' </summary>
        Private Sub ScanSubDirectory(ByVal strCurrentDir As String)
            Try
                Dim ScanedDirectory As String
                For Each ScanedDirectory In System.IO.Directory.GetDirectories(strCurrentDir)
                    Try
                        ' System folders and folders matching the skip list or the temp folders
                        ' are passed over with all their contents.
                        If Not MyClsGetFileDirInfo.IsSysDir(ScanedDirectory) AndAlso Not IsSkipDirectory(ScanedDirectory) Then
                            Dim blnListed As Boolean = False
                            If objOptionsParameter.ScanUselessDir Then
                                Try
                                    If IsUselessDirectory(ScanedDirectory) Then
                                        AddListViewItem(False, ScanedDirectory, MyClsGetFileDirInfo.GetDirSize(ScanedDirectory), "Invalid folder")
                                        blnListed = True
                                    End If
                                Catch ex As Exception

                                End Try
                            End If
                            ' A folder already listed as useless is not tested again, and the
                            ' empty test only runs where AllowScanNullDir permits it.
                            If Not blnListed AndAlso objOptionsParameter.ScanNullDir AndAlso AllowScanNullDir(ScanedDirectory) Then
                                Try
                                    If System.IO.Directory.GetFileSystemEntries(ScanedDirectory).Length = 0 Then
                                        AddListViewItem(False, ScanedDirectory, "0", "Empty folder")
                                        blnListed = True
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            ' A listed folder is not entered, so nothing inside a useless folder
                            ' gets its own row; an empty folder has nothing inside anyway.
                            If Not blnListed Then
                                JunkFileLabel.Invoke(New MethodInvoker(Sub() JunkFileLabel.Text = "Found " & JunkFileCounts))
                                Application.DoEvents()
                                ScanCurrentDirectoryFile(ScanedDirectory)
                                ScanSubDirectory(ScanedDirectory)
                            End If
                        End If
                    Catch ex As Exception

                    End Try
                    Application.DoEvents()
                Next
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Each filter entry is a Like pattern matched against the lowercased file name only, e.g.
        ''' "*.tmp" matches "C:\x\A.TMP". With no filter entries no file counts as junk.
        ''' </summary>
        Private Function IsJunkFileType(ByVal FileName As String) As Boolean
            If objOptionsParameter.Filter.Count = 0 Then
                Return False
            Else
                Try
                    For Each JunkFileExtension As String In objOptionsParameter.Filter
                        Try
                            If System.IO.Path.GetFileName(FileName).ToLower Like JunkFileExtension.ToLower Then
                                Return True
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                Catch ex As Exception

                End Try
            End If
        End Function
        ''' <summary>
        ''' Any skip entry found anywhere in the path, case ignored, skips the folder, so "cache"
        ''' would also skip "C:\mycache\x".
        ''' </summary>
        Private Function IsSkipDirectory(ByVal DirectoryName As String) As Boolean
            Try
                For Each DirectoryType As String In objOptionsParameter.SkipFolders
                    Try
                        If InStr(DirectoryName.ToLower, DirectoryType.ToLower) > 0 Then
                            Return True
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
            ' When temp scanning is on, both temp folders are left out of the general walk because
            ' StartScanOther lists their contents separately.
            If objOptionsParameter.ScanTempDir Then
                Try
                    ' The temp path ends with a separator, so the folder's own name gets one too.
                    If InStr(DirectoryName.ToLower & System.IO.Path.DirectorySeparatorChar, System.IO.Path.GetTempPath.ToLower) > 0 OrElse InStr(DirectoryName.ToLower, (System.IO.Directory.GetParent(Environment.SystemDirectory).ToString & "\temp").ToLower) > 0 Then
                        Return True
                    End If
                Catch ex As Exception

                End Try
            End If
        End Function
        ''' <summary>
        ''' Only ".lnk" files are checked. The target is read through ShellShortcut, and a target
        ''' whose file name starts with "_" is never reported. A shortcut whose target cannot be
        ''' read or checked ends in the Catch and counts as valid.
        ''' </summary>
        Private Function IsInvalidShortcut(ByVal FileName As String) As Boolean
            Try
                If System.IO.Path.GetExtension(FileName).ToLower = ".lnk" Then
                    objShellShortcut = New ShellShortcut(FileName)
                    If System.IO.Path.GetFileNameWithoutExtension(objShellShortcut.Path).Chars(0) <> "_" Then
                        If Not System.IO.File.Exists(objShellShortcut.Path) AndAlso Not System.IO.Directory.Exists(objShellShortcut.Path) Then
                            ' Before reporting, the target is retried on the shortcut's own drive,
                            ' e.g. a link on "D:\" pointing to "C:\app\a.exe" also checks
                            ' "D:\app\a.exe", so links that moved with their drive are kept.
                            If Not System.IO.File.Exists(FileName.Chars(0) & objShellShortcut.Path.Remove(0, 1)) AndAlso Not System.IO.Directory.Exists(FileName.Chars(0) & objShellShortcut.Path.Remove(0, 1)) Then
                                Return True
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception

            End Try
        End Function
        ''' <summary>
        ''' Empty folders are only reported outside system and hidden folders and outside any path
        ''' containing the listed folder names, case ignored; an error reading attributes gives
        ''' False.
        ''' </summary>
        Private Function AllowScanNullDir(ByVal strDirectory As String) As Boolean
            Try
                If Not MyClsGetFileDirInfo.IsSysDir(strDirectory) AndAlso Not MyClsGetFileDirInfo.IsHiddenDir(strDirectory) AndAlso InStr(strDirectory.ToLower, "documents and settings") = 0 AndAlso InStr(strDirectory.ToLower, "windows") = 0 AndAlso InStr(strDirectory.ToLower, "common files") = 0 AndAlso InStr(strDirectory.ToLower, "microsoft office") = 0 Then
                    Return True
                End If
            Catch ex As Exception

            End Try
        End Function
        ''' <summary>
        ''' Returns whether a file may be checked at all. thumbs.db passes without any attribute
        ''' check when the filter lists it, "data.bak" and "wpa.bak" never pass, and other files
        ''' pass unless a set skip option matches one of their attributes. An error gives False.
        ''' </summary>
        Private Function AllowScan(ByVal FilePath As String) As Boolean
            Try
                Dim strFileName As String
                Dim blnISSysFile As Boolean
                Dim blnISReadonlyFile As Boolean
                strFileName = System.IO.Path.GetFileName(FilePath).ToLower
                If strFileName = "thumbs.db" AndAlso AllowThumbs Then
                    Return True
                ElseIf strFileName = "data.bak" OrElse strFileName = "wpa.bak" Then
                    Return False
                Else
                    blnISSysFile = MyClsGetFileDirInfo.IsSysFile(FilePath)
                    blnISReadonlyFile = MyClsGetFileDirInfo.IsReadOnlyFile(FilePath)
                    ' The four branches cover every pairing of the two options, e.g. with both set
                    ' a read-only but non-system file is rejected.
                    If objOptionsParameter.SkipSysFiles And Not objOptionsParameter.SkipReadOnly Then
                        If Not blnISSysFile Then
                            Return True
                        End If
                    ElseIf Not objOptionsParameter.SkipSysFiles And objOptionsParameter.SkipReadOnly Then
                        If Not blnISReadonlyFile Then
                            Return True
                        End If
                    ElseIf objOptionsParameter.SkipSysFiles And objOptionsParameter.SkipReadOnly Then
                        If Not blnISSysFile And Not blnISReadonlyFile Then
                            Return True
                        End If
                    ElseIf Not objOptionsParameter.SkipSysFiles And Not objOptionsParameter.SkipReadOnly Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception

            End Try
        End Function
        ''' <summary>
        ''' Matches only the folder's own name, not its full path, against UselessDirTypes.
        ''' </summary>
        Private Function IsUselessDirectory(ByVal DirectoryName As String) As Boolean
            Try
                For Each UselessDirType As String In UselessDirTypes
                    Try
                        If System.IO.Path.GetFileName(DirectoryName).ToLower Like UselessDirType.ToLower Then
                            Return True
                        End If
                    Catch ex As Exception

                    End Try
                Next
            Catch ex As Exception

            End Try
        End Function
        ''' <summary>
        ''' Used for the temp folders: every file that passes AllowScan is listed with no pattern
        ''' check, and all subfolders are walked except those whose path contains "temporary
        ''' internet files".
        ''' </summary>
        Private Sub StartScanFile(ByVal strScanedDirName As String)
            TipLabelName.Invoke(New MethodInvoker(Sub() TipLabelName.Text = strScanedDirName))
            Application.DoEvents()
            ScanCurrentDirFile(strScanedDirName)
            ScanChildDir(strScanedDirName)
        End Sub

        Private Sub ScanCurrentDirFile(ByVal strCurrentDirName As String)
            Try
                Dim strScanedFile As String
                For Each strScanedFile In System.IO.Directory.GetFiles(strCurrentDirName)
                    TipLabelName.Invoke(New MethodInvoker(Sub() TipLabelName.Text = strScanedFile))
                    Application.DoEvents()
                    Try
                        If AllowScan(strScanedFile) Then
                            ' The type text is built the same way as for filter matches, e.g.
                            ' "x.log" gives "LOG File".
                            AddListViewItem(True, strScanedFile, MyClsGetFileDirInfo.GetFileSize(strScanedFile), LTrim(System.IO.Path.GetExtension(strScanedFile).ToUpper.TrimStart("."c) & " File"))
                        End If
                    Catch
                    End Try
                    Application.DoEvents()
                Next
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' The walk recurses without a depth limit; an error in one subfolder only skips that
        ''' subfolder.
        ''' </summary>
        Private Sub ScanChildDir(ByVal strCurrentDir As String)
            Try
                Dim strScanedDirectory As String
                For Each strScanedDirectory In System.IO.Directory.GetDirectories(strCurrentDir)
                    If InStr(strScanedDirectory.ToLower, "temporary internet files") = 0 Then
                        Try
                            ScanCurrentDirFile(strScanedDirectory)
                            ScanChildDir(strScanedDirectory)
                        Catch
                        End Try
                    End If
                    Application.DoEvents()
                Next
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Checks the current user's Start Menu Programs folder, then the matching "All Users"
        ''' folder.
        ''' </summary>
        Private Sub ScanProgramItems()
            Try
                Dim strStartMenu As String = System.Environment.GetFolderPath(Environment.SpecialFolder.Programs)
                Dim strSubItemList() As String = System.IO.Directory.GetDirectories(strStartMenu)
                Dim strProgramDirectory As String
                getInvalidPrograms(strSubItemList)
                Dim strCurrentStartMenu As String
                ' If the path has the user name as a whole segment, every occurrence of the name
                ' is replaced, e.g. "C:\Documents and Settings\bob\Start Menu\Programs" becomes
                ' "C:\Documents and Settings\All Users\Start Menu\Programs".
                If InStr(strStartMenu, "\" & Environment.UserName & "\") > 0 Then
                    strCurrentStartMenu = strStartMenu.Replace(Environment.UserName, "All Users")
                Else
                    ' Otherwise the path is rebuilt segment by segment, replacing each segment
                    ' that contains the user name with "All Users" and ending with a trailing "\".
                    Dim StartMenuDirSplit() As String = strStartMenu.Split("\")
                    Dim intSegment As Int16
                    For intSegment = 0 To StartMenuDirSplit.Length - 1
                        Try
                            If InStr(StartMenuDirSplit(intSegment), Environment.UserName) > 0 Then
                                strProgramDirectory = strProgramDirectory & "All Users\"
                            Else
                                strProgramDirectory = strProgramDirectory & StartMenuDirSplit(intSegment) & "\"
                            End If
                        Catch ex As Exception

                        End Try
                    Next
                    strCurrentStartMenu = strProgramDirectory
                End If
                Dim strSubItemList1() As String = System.IO.Directory.GetDirectories(strCurrentStartMenu)
                getInvalidPrograms(strSubItemList1)
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' Lists each given folder that has no subfolders and no files, except the four startup
        ''' folder names in the condition. Only the top level of each Programs folder is checked.
        ''' </summary>
        Private Sub getInvalidPrograms(ByVal arrDirectory() As String)
            Try
                Dim strDirectoryName As String
                For Each strDirectoryName In arrDirectory
                    Try
                        If System.IO.Directory.GetDirectories(strDirectoryName).Length = 0 AndAlso System.IO.Directory.GetFiles(strDirectoryName).Length = 0 AndAlso System.IO.Path.GetFileName(strDirectoryName).ToLower <> "启动" AndAlso System.IO.Path.GetFileName(strDirectoryName).ToLower <> "startup" AndAlso System.IO.Path.GetFileName(strDirectoryName).ToLower <> "已禁用的启动项目" AndAlso System.IO.Path.GetFileName(strDirectoryName).ToLower <> "disablestartup" Then
                            AddListViewItem(False, strDirectoryName, "0", "Invalid Program Group", True)
                        End If
                    Catch
                    End Try
                    Application.DoEvents()
                Next
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' Shared with ScanCurrentProgramFileDir across its recursion: after that walk it is True
        ''' only if no visited folder held a file.
        ''' </summary>
        Dim blnISNullProgramFiles As Boolean = True
        ''' <summary>
        ''' Top-level Program Files folders are checked one by one, except the three names in the
        ''' condition. A folder is listed when its whole tree holds no files.
        ''' </summary>
        Private Sub StartScanProgramFile()
            Dim strProgramFileFolder As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            Try
                Dim strSubitemList() As String = System.IO.Directory.GetDirectories(strProgramFileFolder)
                Dim strProgramDirectory As String
                For Each strProgramDirectory In strSubitemList
                    Try
                        If System.IO.Path.GetFileName(strProgramDirectory).ToLower <> "common files" AndAlso System.IO.Path.GetFileName(strProgramDirectory).ToLower <> "xerox" AndAlso System.IO.Path.GetFileName(strProgramDirectory).ToLower <> "microsoft frontpage" Then
                            TipLabelName.Invoke(New MethodInvoker(Sub() TipLabelName.Text = strProgramDirectory))
                            Application.DoEvents()
                            ScanCurrentProgramFileDir(strProgramDirectory)
                            If blnISNullProgramFiles Then AddListViewItem(False, strProgramDirectory, "0", "Invalid Program Files Directory")
                        End If
                    Catch
                    End Try
                Next
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' Sets the flag from this folder's own files, then recurses into subfolders. Once any
        ''' folder has a file the flag turns False and every level stops, so the walk ends at the
        ''' first file found.
        ''' </summary>
        Private Sub ScanCurrentProgramFileDir(ByVal strCurrentDirName As String)
            Try
                If System.IO.Directory.GetFiles(strCurrentDirName).Length > 0 Then
                    blnISNullProgramFiles = False
                Else
                    blnISNullProgramFiles = True
                End If
            Catch ex As Exception

            End Try
            Try
                Dim strScanedDirectory As String
                For Each strScanedDirectory In System.IO.Directory.GetDirectories(strCurrentDirName)
                    Try
                        If Not blnISNullProgramFiles Then Exit Sub
                        ScanCurrentProgramFileDir(strScanedDirectory)
                    Catch
                    End Try
                Next
            Catch ex As Exception

            End Try
        End Sub


    End Class

End Module
