' Reads drive capacity and free space through kernel32 calls and formats them as gigabyte strings,
' and names a drive's type. A nested class reports file and folder sizes, timestamps and attribute
' flags. Two public module fields hold an INI accessor and a set of scan options that the rest of
' the program can reach directly. The space functions fill three shared fields, and the file and
' folder helpers rebuild their shared FileInfo or DirectoryInfo fields on each call.
Imports System.IO
Imports System.Runtime.InteropServices
Module Module1
#Region "GetFreeAndUsedSpace"

    ''' <summary>
    ''' The "A" alias is the ANSI entry point, so the path is marshaled as an ANSI string. ByRef
    ''' Long parameters receive the 64-bit byte counts, and a return of zero means failure.
    ''' </summary>
    Private Declare Function GetDiskFreeSpaceEx Lib "kernel32" Alias "GetDiskFreeSpaceExA" (ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailableToCaller As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Integer
    ''' <summary>
    ''' Both space functions refill these shared fields on every call, so each result reflects only
    ''' its own call; a failed call throws rather than report the values of an earlier one.
    ''' </summary>
    Private BytesFreeToCaller, TotalBytes, TotalFreeBytes As Long

    ''' <summary>
    ''' Returns a numeric drive code, and the constants below are the values matched in
    ''' GetADriveType.
    ''' </summary>
    Private Declare Function GetDriveType Lib "kernel32.dll" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer
    Private Const DRIVE_CDROM As Integer = 5
    Private Const DRIVE_FIXED As Integer = 3
    Private Const DRIVE_RAMDISK As Integer = 6
    Private Const DRIVE_REMOTE As Integer = 4
    Private Const DRIVE_REMOVABLE As Integer = 2

    ''' <summary>
    ''' Divides by 1024 three times and formats to one decimal with group separators. For example,
    ''' 500,107,862,016 bytes gives 465.76, shown as "465.8".
    ''' </summary>
    Public Function GetDiskTotalSpaceGB(ByVal RootPathName As String) As String
        If GetDiskFreeSpaceEx(RootPathName, BytesFreeToCaller, TotalBytes, TotalFreeBytes) = 0 Then Throw New IOException("Cannot read the disk space of " & RootPathName)
        Return Format(TotalBytes / 1024 / 1024 / 1024, "###,###,##0.0")
    End Function

    ''' <summary>
    ''' Uses TotalFreeBytes, the free space of the whole volume, rather than BytesFreeToCaller,
    ''' which can be smaller when quotas apply.
    ''' </summary>
    Public Function GetDiskFreeSpaceGB(ByVal RootPathName As String) As String
        If GetDiskFreeSpaceEx(RootPathName, BytesFreeToCaller, TotalBytes, TotalFreeBytes) = 0 Then Throw New IOException("Cannot read the disk space of " & RootPathName)
        Return Format(TotalFreeBytes / 1024 / 1024 / 1024, "###,###,##0.0")
    End Function

    ''' <summary>
    ''' Any code other than the five listed leaves strType unassigned, so the function returns
    ''' Nothing.
    ''' </summary>
    Public Function GetADriveType(ByVal DriveName As String) As String
        Dim strType As String
        Select Case GetDriveType(DriveName)
            Case DRIVE_CDROM
                strType = "Compact Disk"
            Case DRIVE_FIXED
                strType = "Local Disk"
            Case DRIVE_RAMDISK
                strType = "Ram Disk"
            Case DRIVE_REMOTE
                strType = "Network Drive"
            Case DRIVE_REMOVABLE
                strType = "Removeable Disk"
        End Select
        Return strType
    End Function

#End Region

    ''' <summary>
    ''' Public fields in a module are shared across the project and are created once, when the
    ''' module is first used.
    ''' </summary>
    Public ObjMyClsAccessINI As New PCL.MyClsAccessINI
    ''' <summary>
    ''' OptionsParameter is a structure, so its ArrayList fields are Nothing until something assigns
    ''' them.
    ''' </summary>
    Public objOptionsParameter As New OptionsParameter

#Region "GetFileDirInfo"
    Public Class MyClsGetFileDirInfo
        ''' <summary>
        ''' These are overwritten by every call, and each method reads them only right after
        ''' assigning them.
        ''' </summary>
        Private Shared objFI As FileInfo
        Private Shared objDI As DirectoryInfo

        ''' <summary>
        ''' Formats the byte length with group separators and no decimals, so 1234567 becomes
        ''' "1,234,567". FileInfo.Length throws if the file does not exist.
        ''' </summary>
        Public Shared Function GetFileSize(ByVal FilePath As String) As String
            objFI = New FileInfo(FilePath)
            Return Format(objFI.Length, "###,###,##0")
        End Function

        Public Shared Function GetFileLastAccessTime(ByVal FilePath As String) As String
            objFI = New FileInfo(FilePath)
            ' The Date is converted to String implicitly, using the current culture's format.
            Return objFI.LastAccessTime
        End Function

        Public Shared Function GetFileLastWriteTime(ByVal FilePath As String) As String
            objFI = New FileInfo(FilePath)
            Return objFI.LastWriteTime
        End Function

        Public Shared Function IsSysFile(ByVal FilePath As String) As Boolean
            ' The attribute flags' ToString gives comma-separated names such as "ReadOnly,
            ' System". InStr returns a position, and any nonzero position converts to True.
            If InStr(File.GetAttributes(FilePath).ToString, "System", CompareMethod.Text) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Function IsReadOnlyFile(ByVal FilePath As String) As Boolean
            If InStr(File.GetAttributes(FilePath).ToString, "ReadOnly", CompareMethod.Text) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Function IsSysDir(ByVal DirPath As String) As Boolean
            ' Names such as "found.000" and names starting with "~" return False before attributes
            ' are read, even when they carry the System flag.
            If Path.GetFileName(DirPath).ToLower Like "found.00?" Then
                Return False
            End If
            If Path.GetFileName(DirPath).ToLower Like "~*" Then
                Return False
            End If
            objDI = New DirectoryInfo(DirPath)
            If InStr(objDI.Attributes.ToString, "System", CompareMethod.Text) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Function IsHiddenDir(ByVal DirPath As String) As Boolean
            objDI = New DirectoryInfo(DirPath)
            If InStr(objDI.Attributes.ToString, "Hidden", CompareMethod.Text) Then
                Return True
            Else
                Return False
            End If
        End Function

        Public Shared Function IsReadOnlyDir(ByVal DirPath As String) As Boolean
            objDI = New DirectoryInfo(DirPath)
            If InStr(objDI.Attributes.ToString, "ReadOnly", CompareMethod.Text) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Only the last path segment without its extension is compared, and the comparison is
        ''' case-sensitive. For example, "C:\Users\x\Desktop" matches, but "desktop" does not.
        ''' </summary>
        Public Shared Function isSpecialFolderName(ByVal DirName As String) As Boolean
            Dim strFN As String = Path.GetFileNameWithoutExtension(DirName)
            If strFN = "Favorites" Or strFN = "Cookies" Or strFN = "Desktop" Or strFN = "My Documents" Or strFN = "Start Menu" Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Wraps the recursive Long overload and formats its total with group separators.
        ''' </summary>
        Public Overloads Shared Function GetDirSize(ByVal DirPath As String) As String
            objDI = New DirectoryInfo(DirPath)
            Return Format(GetDirSize(objDI), "###,###,##0")
        End Function

        Public Shared Function GetDirLastAccessTime(ByVal DirPath As String) As String
            objDI = New DirectoryInfo(DirPath)
            Return objDI.LastAccessTime
        End Function

        Public Shared Function GetDirLastWriteTime(ByVal DirPath As String) As String
            objDI = New DirectoryInfo(DirPath)
            Return objDI.LastWriteTime
        End Function

        ''' <summary>
        ''' Recursively adds every file length in the tree. The local objFI and objDI shadow the
        ''' shared fields, so recursion leaves them untouched. An access error from GetFiles or
        ''' GetDirectories at any depth aborts the whole total.
        ''' </summary>
        Private Overloads Shared Function GetDirSize(ByVal dirInfo As DirectoryInfo) As Long
            Dim ResSize As Long = 0
            Dim objFI As FileInfo
            For Each objFI In dirInfo.GetFiles
                ResSize = ResSize + objFI.Length
            Next
            Dim objDI As DirectoryInfo
            For Each objDI In dirInfo.GetDirectories
                ResSize = ResSize + GetDirSize(objDI)
            Next
            Return ResSize
        End Function
    End Class
#End Region

    ''' <summary>
    ''' Holds the selections and switches for a scan. The ArrayList fields hold the chosen roots,
    ''' filters and folders to skip, and the Boolean flags switch individual scan categories and
    ''' skip rules on or off.
    ''' </summary>
    Public Structure OptionsParameter
        Public SelectedDrivesOrFolder As ArrayList
        Public Filter As ArrayList
        Public SkipFolders As ArrayList
        Public ScanInvalidShortcut As Boolean
        Public ScanZeroByte As Boolean
        Public ScanTempDir As Boolean
        Public ScanUselessDir As Boolean
        Public ScanNullDir As Boolean
        Public ScanInvalidProgramsGroups As Boolean
        Public ScanProgramFiles As Boolean
        Public SkipSysFiles As Boolean
        Public SkipReadOnly As Boolean
        Public DeleteType As String
        Public MovePath As String
    End Structure
End Module
