Imports System.Runtime.InteropServices

''' <summary>
''' The shell's SHELLEXECUTEINFO structure, used to ask ShellExecuteEx for a verb on a file.
''' </summary>
<StructLayout(LayoutKind.Sequential)> _
Public Class SHELLEXECUTEINFO
    Public cbSize As Integer
    Public fMask As Integer
    Public hwnd As IntPtr
    Public lpVerb As String
    Public lpFile As String
    Public lpParameters As String
    Public lpDirectory As String
    Public nShow As Integer
    Public hInstApp As IntPtr
    Public lpIDList As IntPtr
    Public lpClass As String
    Public hkeyClass As IntPtr
    Public dwHotKey As Integer
    Public hIcon As IntPtr
    Public hProcess As IntPtr

    Private Declare Function ShellExecuteEx Lib "shell32" Alias "ShellExecuteExA" (ByVal lpExecInfo As SHELLEXECUTEINFO) As Boolean
    Private Const SEE_MASK_INVOKEIDLIST As Integer = &HC
    Private Const SW_SHOW As Integer = 5

    ''' <summary>
    ''' Opens the shell's properties of the file or folder; throws when the shell cannot.
    ''' </summary>
    Public Shared Sub ShowPropertiesDialog(ByVal FilePath As String)
        Dim objInfo As New SHELLEXECUTEINFO
        objInfo.cbSize = Marshal.SizeOf(objInfo)
        objInfo.fMask = SEE_MASK_INVOKEIDLIST
        objInfo.lpVerb = "properties"
        objInfo.lpFile = FilePath
        objInfo.nShow = SW_SHOW
        If Not ShellExecuteEx(objInfo) Then
            Throw New ApplicationException("Cannot show the properties of " & FilePath)
        End If
    End Sub
End Class
