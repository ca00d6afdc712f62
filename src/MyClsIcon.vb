Imports System.IO

Namespace Global.PCL
    Public Class MyClsIcon

        Public Enum IconSize
            Small = 16
            SmallIcon = 16
        End Enum

        ''' <summary>
        ''' A file's associated icon, a stock icon for a folder or drive root (ready or not), and
        ''' Nothing for another path that does not exist. Reserved takes no part and is passed empty.
        ''' </summary>
        Public Shared Function GetDefaultIcon(ByVal FilePath As String, ByVal Size As IconSize, ByVal Reserved As String) As Icon
            If File.Exists(FilePath) Then
                Using objIcon As Icon = Icon.ExtractAssociatedIcon(FilePath)
                    Return New Icon(objIcon, Size, Size)
                End Using
            ElseIf Directory.Exists(FilePath) OrElse Array.IndexOf(Environment.GetLogicalDrives, FilePath) >= 0 Then
                Return New Icon(SystemIcons.WinLogo, Size, Size)
            End If
            Return Nothing
        End Function
    End Class
End Namespace
