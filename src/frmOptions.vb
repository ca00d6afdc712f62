Imports PCL.MyClsAccessINI

''' <summary>
''' Shows the settings that Config.ini beside the executable holds. OK writes every value back, so
''' the next Scan and Delete use them; Cancel writes nothing.
''' </summary>
Public Class frmOptions

    ''' <summary>
    ''' Every read and write on this form goes through MyClsAccessINI with this path, and each
    ''' INIWrite reads the whole file and writes it back.
    ''' </summary>
    Private strConfig As String = Application.StartupPath & "\Config.ini"

    ''' <summary>
    ''' A missing Config.ini or key reads as "". So a file type or check box then starts unchecked,
    ''' and a missing Removal value falls to Case Else and selects rbRecycle.
    ''' </summary>
    Private Sub frmOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each strKey As String In SectionKeys("JunkFileType")
            ' An item is checked only when its value is exactly "True". The comparison is
            ' case-sensitive, so "true" leaves it unchecked; btnOK writes Boolean.ToString, which
            ' gives "True" or "False".
            clbFileType.Items.Add(strKey, INIRead(strConfig, "JunkFileType", strKey) = "True")
        Next
        ' Skip folders are stored as key names only, with empty values, so only the keys are
        ' loaded.
        lstSkipFolder.Items.AddRange(SectionKeys("JunkSkipFolder"))
        ' Each check box's text is its key in [JunkOtherSettings].
        For Each chk As CheckBox In grpOtherSettings.Controls
            chk.Checked = INIRead(strConfig, "JunkOtherSettings", chk.Text) = "True"
        Next
        Select Case INIRead(strConfig, "JunkDeleteType", "Removal")
            Case "Delete"
                rbDelete.Checked = True
            Case "MoveToFolder"
                rbMoveToFolder.Checked = True
            Case Else
                rbRecycle.Checked = True
        End Select
        txtMovePath.Text = INIRead(strConfig, "JunkDeleteType", "MovePath")
    End Sub

    Private Function SectionKeys(ByVal Section As String) As String()
        ' INIRead gives each key name followed by Chr(0), so "a" Chr(0) "b" Chr(0) splits to {"a",
        ' "b"}. RemoveEmptyEntries drops the trailing empty piece, and a missing section gives an
        ' empty array.
        Return INIRead(strConfig, Section).Split(New Char() {Chr(0)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The trimmed text is added only when it is not blank and not already listed. Contains
        ' compares exactly, so folders differing only in case are both kept.
        If txtSkipFolder.Text.Trim <> "" AndAlso Not lstSkipFolder.Items.Contains(txtSkipFolder.Text.Trim) Then
            lstSkipFolder.Items.Add(txtSkipFolder.Text.Trim)
        End If
        txtSkipFolder.Clear()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If lstSkipFolder.SelectedIndex >= 0 Then lstSkipFolder.Items.RemoveAt(lstSkipFolder.SelectedIndex)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        For i As Integer = 0 To clbFileType.Items.Count - 1
            INIWrite(strConfig, "JunkFileType", clbFileType.Items(i), clbFileType.GetItemChecked(i).ToString)
        Next
        ' Folders removed from the list lose their key; the others keep or get one.
        For Each strFolder As String In SectionKeys("JunkSkipFolder")
            If Not lstSkipFolder.Items.Contains(strFolder) Then INIWrite(strConfig, "JunkSkipFolder", strFolder, Nothing)
        Next
        For Each strFolder As String In lstSkipFolder.Items
            INIWrite(strConfig, "JunkSkipFolder", strFolder, "")
        Next
        For Each chk As CheckBox In grpOtherSettings.Controls
            INIWrite(strConfig, "JunkOtherSettings", chk.Text, chk.Checked.ToString)
        Next
        ' Load reads back exactly these three strings. When neither rbDelete nor rbMoveToFolder is
        ' checked, "Recycle" is stored, which matches Load's Case Else.
        INIWrite(strConfig, "JunkDeleteType", "Removal", If(rbDelete.Checked, "Delete", If(rbMoveToFolder.Checked, "MoveToFolder", "Recycle")))
        INIWrite(strConfig, "JunkDeleteType", "MovePath", txtMovePath.Text)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is written, so list and check changes made on the form are lost.
        Me.Close()
    End Sub

End Class
