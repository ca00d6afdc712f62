''' <summary>
''' A progress window for long file work: a line of text, the item at hand, a progress bar and
''' Cancel. UpdateProgress returns True once Cancel has been pressed; Dispose closes the window.
''' </summary>
Public Class ProgressDialog
    Inherits Form

    Public Enum StandardProgressAnimations
        FileCopy
        FileDelete
        FileMove
    End Enum

    ''' <summary>
    ''' The animation for the kind of work; its art is a blank placeholder.
    ''' </summary>
    Public ProgressAnimation As StandardProgressAnimations
    Private blnCancelled As Boolean
    Private lblText As New Label With {.Dock = DockStyle.Top, .Height = 24}
    Private lblLine As New Label With {.Dock = DockStyle.Top, .Height = 24, .AutoEllipsis = True}
    Private pbProgress As New ProgressBar With {.Dock = DockStyle.Top}
    Private WithEvents btnCancel As New Button With {.Text = "Cancel", .Dock = DockStyle.Bottom, .Height = 30}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(420, 110)
        Controls.AddRange(New Control() {pbProgress, lblLine, lblText, btnCancel})
    End Sub

    Public Overloads Sub Show(ByVal ownerHandle As Integer, ByVal title As String, ByVal text As String)
        Me.Text = title
        lblText.Text = text
        Show(Control.FromHandle(New IntPtr(ownerHandle)))
        Application.DoEvents()
    End Sub

    Public Overloads Sub Show(ByVal ownerHandle As Integer, ByVal title As String, ByVal text As String, ByVal itemCount As Integer)
        pbProgress.Maximum = itemCount
        Show(ownerHandle, title, text)
    End Sub

    Public Function UpdateProgress(ByVal done As Integer, ByVal total As Integer, ByVal line As String) As Boolean
        pbProgress.Maximum = total
        pbProgress.Value = Math.Min(done, total)
        lblLine.Text = line
        Application.DoEvents()
        Return blnCancelled
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        blnCancelled = True
    End Sub
End Class
