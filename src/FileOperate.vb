''' <summary>
''' File work through the shell's SHFileOperation. The program asks its own confirmation, so the
''' shell asks none. Each call returns SHFileOperation's result, 0 when done.
''' </summary>
Public Class FileOperate
    Private Structure SHFILEOPSTRUCT
        Public hwnd As IntPtr
        Public wFunc As Integer
        Public pFrom As String
        Public pTo As String
        Public fFlags As Short
        Public fAnyOperationsAborted As Boolean
        Public hNameMappings As IntPtr
        Public lpszProgressTitle As String
    End Structure

    Private Declare Function SHFileOperation Lib "shell32" Alias "SHFileOperationA" (ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    Private Const FO_MOVE As Integer = &H1
    Private Const FO_DELETE As Integer = &H3
    Private Const FOF_SILENT As Short = &H4
    Private Const FOF_NOCONFIRMATION As Short = &H10
    Private Const FOF_ALLOWUNDO As Short = &H40
    Private Const FOF_NOCONFIRMMKDIR As Short = &H200
    Private Const FOF_NOERRORUI As Short = &H400

    Private Shared Function ShellOperate(ByVal wFunc As Integer, ByVal FromPath As String, ByVal ToPath As String, ByVal fFlags As Short) As Integer
        Dim objOp As New SHFILEOPSTRUCT
        objOp.wFunc = wFunc
        ' Both are lists of paths, ended by a second null.
        objOp.pFrom = FromPath & vbNullChar & vbNullChar
        objOp.pTo = ToPath & vbNullChar & vbNullChar
        objOp.fFlags = fFlags Or FOF_SILENT Or FOF_NOCONFIRMATION Or FOF_NOCONFIRMMKDIR Or FOF_NOERRORUI
        Return SHFileOperation(objOp)
    End Function

    Public Shared Function ShellDirectDelete(ByVal FilePath As String) As Integer
        Return ShellOperate(FO_DELETE, FilePath, "", 0)
    End Function

    Public Shared Function ShellDelToRecycled(ByVal FilePath As String) As Integer
        Return ShellOperate(FO_DELETE, FilePath, "", FOF_ALLOWUNDO)
    End Function

    Public Shared Function ShellMove(ByVal FilePath As String, ByVal ToFolder As String) As Integer
        Return ShellOperate(FO_MOVE, FilePath, ToFolder, 0)
    End Function
End Class

''' <summary>
''' Empties the Recycle Bin through the shell, with no confirmation of its own.
''' </summary>
Public Class EmptyRecycle
    Private Declare Function SHEmptyRecycleBin Lib "shell32" Alias "SHEmptyRecycleBinA" (ByVal hwnd As IntPtr, ByVal pszRootPath As String, ByVal dwFlags As Integer) As Integer
    Private Const SHERB_NOCONFIRMATION As Integer = &H1
    Private Const SHERB_NOPROGRESSUI As Integer = &H2
    Private Const SHERB_NOSOUND As Integer = &H4

    Public Shared Sub CleanRecycle()
        SHEmptyRecycleBin(IntPtr.Zero, "", SHERB_NOCONFIRMATION Or SHERB_NOPROGRESSUI Or SHERB_NOSOUND)
    End Sub
End Class
