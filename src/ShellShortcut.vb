Imports System.IO
Imports System.Text

Namespace Global.clsShortcut
    ''' <summary>
    ''' A Windows shortcut (.lnk), read from the shell link file format. Path is the target's local
    ''' base path and common path suffix from the LinkInfo, or "" when the link holds no local path.
    ''' </summary>
    Public Class ShellShortcut
        Private Const HeaderSize As Integer = &H4C
        Private Const HasLinkTargetIDList As Integer = &H1
        Private Const HasLinkInfo As Integer = &H2
        Private Const VolumeIDAndLocalBasePath As Integer = &H1
        Private strPath As String = ""

        Public Sub New(ByVal LinkFile As String)
            Dim data() As Byte = File.ReadAllBytes(LinkFile)
            If data.Length < HeaderSize OrElse BitConverter.ToInt32(data, 0) <> HeaderSize Then Exit Sub
            Dim intFlags As Integer = BitConverter.ToInt32(data, &H14)
            Dim intPos As Integer = HeaderSize
            ' The ID list, when present, is skipped by its two-byte size.
            If intFlags And HasLinkTargetIDList Then intPos += 2 + BitConverter.ToUInt16(data, intPos)
            If (intFlags And HasLinkInfo) = 0 Then Exit Sub
            If (BitConverter.ToInt32(data, intPos + 8) And VolumeIDAndLocalBasePath) = 0 Then Exit Sub
            strPath = ReadString(data, intPos + BitConverter.ToInt32(data, intPos + 16)) & ReadString(data, intPos + BitConverter.ToInt32(data, intPos + 24))
        End Sub

        Public ReadOnly Property Path() As String
            Get
                Return strPath
            End Get
        End Property

        ''' <summary>
        ''' A null-terminated string in the system code page.
        ''' </summary>
        Private Shared Function ReadString(ByVal data() As Byte, ByVal intStart As Integer) As String
            Dim intEnd As Integer = Array.IndexOf(data, CByte(0), intStart)
            Return Encoding.Default.GetString(data, intStart, intEnd - intStart)
        End Function
    End Class
End Namespace
