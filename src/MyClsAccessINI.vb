Imports System.IO

Namespace Global.PCL
    ''' <summary>
    ''' Reads and writes INI files of [section] headers and key=value lines. Section and key names
    ''' match without regard to case, as in Windows INI files.
    ''' </summary>
    Public Class MyClsAccessINI

        ''' <summary>
        ''' The section's key names, each followed by Chr(0); "" when the file or section is missing.
        ''' </summary>
        Public Shared Function INIRead(ByVal INIFile As String, ByVal Section As String) As String
            Dim lines As List(Of String) = ReadLines(INIFile)
            Dim strKeys As String = ""
            Dim intStart As Integer = SectionStart(lines, Section)
            If intStart < 0 Then Return ""
            For i As Integer = intStart + 1 To SectionEnd(lines, intStart) - 1
                If KeyOf(lines(i)) IsNot Nothing Then strKeys &= KeyOf(lines(i)) & Chr(0)
            Next
            Return strKeys
        End Function

        ''' <summary>
        ''' The key's value; "" when the file, section or key is missing.
        ''' </summary>
        Public Shared Function INIRead(ByVal INIFile As String, ByVal Section As String, ByVal Key As String) As String
            Dim lines As List(Of String) = ReadLines(INIFile)
            Dim intLine As Integer = KeyLine(lines, Section, Key)
            If intLine < 0 Then Return ""
            Return lines(intLine).Substring(lines(intLine).IndexOf("="c) + 1).Trim
        End Function

        ''' <summary>
        ''' Writes the key's value, adding the section or key where missing; a value of Nothing
        ''' removes the key. Every other line stays as it was.
        ''' </summary>
        Public Shared Sub INIWrite(ByVal INIFile As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
            Dim lines As List(Of String) = ReadLines(INIFile)
            Dim intLine As Integer = KeyLine(lines, Section, Key)
            Dim intStart As Integer = SectionStart(lines, Section)
            If Value Is Nothing Then
                If intLine < 0 Then Return
                lines.RemoveAt(intLine)
            ElseIf intLine >= 0 Then
                lines(intLine) = Key & "=" & Value
            ElseIf intStart >= 0 Then
                ' The new key goes after the section's last line that is not blank.
                Dim intEnd As Integer = SectionEnd(lines, intStart)
                While intEnd - 1 > intStart AndAlso lines(intEnd - 1).Trim = ""
                    intEnd -= 1
                End While
                lines.Insert(intEnd, Key & "=" & Value)
            Else
                lines.Add("[" & Section & "]")
                lines.Add(Key & "=" & Value)
            End If
            File.WriteAllLines(INIFile, lines.ToArray)
        End Sub

        Private Shared Function ReadLines(ByVal INIFile As String) As List(Of String)
            If Not File.Exists(INIFile) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(INIFile))
        End Function

        ''' <summary>
        ''' The index of the section's header line, or -1.
        ''' </summary>
        Private Shared Function SectionStart(ByVal lines As List(Of String), ByVal Section As String) As Integer
            For i As Integer = 0 To lines.Count - 1
                Dim strLine As String = lines(i).Trim
                If strLine.StartsWith("[") AndAlso strLine.EndsWith("]") AndAlso String.Compare(strLine.Trim("["c, "]"c).Trim, Section, True) = 0 Then Return i
            Next
            Return -1
        End Function

        ''' <summary>
        ''' The index of the next section's header, or the line count.
        ''' </summary>
        Private Shared Function SectionEnd(ByVal lines As List(Of String), ByVal intStart As Integer) As Integer
            Dim i As Integer = intStart + 1
            While i < lines.Count AndAlso Not lines(i).Trim.StartsWith("[")
                i += 1
            End While
            Return i
        End Function

        ''' <summary>
        ''' The key name of a key=value line; Nothing for a blank, comment or other line.
        ''' </summary>
        Private Shared Function KeyOf(ByVal strLine As String) As String
            If strLine.Trim.StartsWith(";") OrElse strLine.IndexOf("="c) < 0 Then Return Nothing
            Return strLine.Substring(0, strLine.IndexOf("="c)).Trim
        End Function

        Private Shared Function KeyLine(ByVal lines As List(Of String), ByVal Section As String, ByVal Key As String) As Integer
            Dim intStart As Integer = SectionStart(lines, Section)
            If intStart < 0 Then Return -1
            For i As Integer = intStart + 1 To SectionEnd(lines, intStart) - 1
                If String.Compare(KeyOf(lines(i)), Key, True) = 0 Then Return i
            Next
            Return -1
        End Function
    End Class
End Namespace
