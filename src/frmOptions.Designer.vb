<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents grpFileType As System.Windows.Forms.GroupBox
    Friend WithEvents clbFileType As System.Windows.Forms.CheckedListBox
    Friend WithEvents grpSkipFolder As System.Windows.Forms.GroupBox
    Friend WithEvents lstSkipFolder As System.Windows.Forms.ListBox
    Friend WithEvents txtSkipFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grpOtherSettings As System.Windows.Forms.GroupBox
    Friend WithEvents chkProgramGroup As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvalidShortcut As System.Windows.Forms.CheckBox
    Friend WithEvents chkEmptyFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkProgramFiles As System.Windows.Forms.CheckBox
    Friend WithEvents chkTempFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvalidFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkZeroByte As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipSystem As System.Windows.Forms.CheckBox
    Friend WithEvents chkSkipReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents grpDeleteType As System.Windows.Forms.GroupBox
    Friend WithEvents rbDelete As System.Windows.Forms.RadioButton
    Friend WithEvents rbRecycle As System.Windows.Forms.RadioButton
    Friend WithEvents rbMoveToFolder As System.Windows.Forms.RadioButton
    Friend WithEvents txtMovePath As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpFileType = New System.Windows.Forms.GroupBox
        Me.clbFileType = New System.Windows.Forms.CheckedListBox
        Me.grpSkipFolder = New System.Windows.Forms.GroupBox
        Me.lstSkipFolder = New System.Windows.Forms.ListBox
        Me.txtSkipFolder = New System.Windows.Forms.TextBox
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnRemove = New System.Windows.Forms.Button
        Me.grpOtherSettings = New System.Windows.Forms.GroupBox
        Me.chkProgramGroup = New System.Windows.Forms.CheckBox
        Me.chkInvalidShortcut = New System.Windows.Forms.CheckBox
        Me.chkEmptyFolder = New System.Windows.Forms.CheckBox
        Me.chkProgramFiles = New System.Windows.Forms.CheckBox
        Me.chkTempFolder = New System.Windows.Forms.CheckBox
        Me.chkInvalidFolder = New System.Windows.Forms.CheckBox
        Me.chkZeroByte = New System.Windows.Forms.CheckBox
        Me.chkSkipSystem = New System.Windows.Forms.CheckBox
        Me.chkSkipReadOnly = New System.Windows.Forms.CheckBox
        Me.grpDeleteType = New System.Windows.Forms.GroupBox
        Me.rbDelete = New System.Windows.Forms.RadioButton
        Me.rbRecycle = New System.Windows.Forms.RadioButton
        Me.rbMoveToFolder = New System.Windows.Forms.RadioButton
        Me.txtMovePath = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpFileType.SuspendLayout()
        Me.grpSkipFolder.SuspendLayout()
        Me.grpOtherSettings.SuspendLayout()
        Me.grpDeleteType.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpFileType
        '
        Me.grpFileType.Controls.Add(Me.clbFileType)
        Me.grpFileType.Location = New System.Drawing.Point(8, 8)
        Me.grpFileType.Name = "grpFileType"
        Me.grpFileType.Size = New System.Drawing.Size(250, 200)
        Me.grpFileType.TabIndex = 0
        Me.grpFileType.TabStop = False
        Me.grpFileType.Text = "Junk file types"
        '
        'clbFileType
        '
        Me.clbFileType.CheckOnClick = True
        Me.clbFileType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clbFileType.Name = "clbFileType"
        Me.clbFileType.TabIndex = 0
        '
        'grpSkipFolder
        '
        Me.grpSkipFolder.Controls.Add(Me.lstSkipFolder)
        Me.grpSkipFolder.Controls.Add(Me.txtSkipFolder)
        Me.grpSkipFolder.Controls.Add(Me.btnAdd)
        Me.grpSkipFolder.Controls.Add(Me.btnRemove)
        Me.grpSkipFolder.Location = New System.Drawing.Point(266, 8)
        Me.grpSkipFolder.Name = "grpSkipFolder"
        Me.grpSkipFolder.Size = New System.Drawing.Size(250, 200)
        Me.grpSkipFolder.TabIndex = 1
        Me.grpSkipFolder.TabStop = False
        Me.grpSkipFolder.Text = "Skip folders"
        '
        'lstSkipFolder
        '
        Me.lstSkipFolder.Location = New System.Drawing.Point(8, 20)
        Me.lstSkipFolder.Name = "lstSkipFolder"
        Me.lstSkipFolder.Size = New System.Drawing.Size(234, 108)
        Me.lstSkipFolder.TabIndex = 0
        '
        'txtSkipFolder
        '
        Me.txtSkipFolder.Location = New System.Drawing.Point(8, 136)
        Me.txtSkipFolder.Name = "txtSkipFolder"
        Me.txtSkipFolder.Size = New System.Drawing.Size(234, 22)
        Me.txtSkipFolder.TabIndex = 1
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(8, 166)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(112, 26)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "Add"
        '
        'btnRemove
        '
        Me.btnRemove.Location = New System.Drawing.Point(130, 166)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(112, 26)
        Me.btnRemove.TabIndex = 3
        Me.btnRemove.Text = "Remove"
        '
        'grpOtherSettings
        '
        Me.grpOtherSettings.Controls.Add(Me.chkProgramGroup)
        Me.grpOtherSettings.Controls.Add(Me.chkInvalidShortcut)
        Me.grpOtherSettings.Controls.Add(Me.chkEmptyFolder)
        Me.grpOtherSettings.Controls.Add(Me.chkProgramFiles)
        Me.grpOtherSettings.Controls.Add(Me.chkTempFolder)
        Me.grpOtherSettings.Controls.Add(Me.chkInvalidFolder)
        Me.grpOtherSettings.Controls.Add(Me.chkZeroByte)
        Me.grpOtherSettings.Controls.Add(Me.chkSkipSystem)
        Me.grpOtherSettings.Controls.Add(Me.chkSkipReadOnly)
        Me.grpOtherSettings.Location = New System.Drawing.Point(8, 214)
        Me.grpOtherSettings.Name = "grpOtherSettings"
        Me.grpOtherSettings.Size = New System.Drawing.Size(508, 150)
        Me.grpOtherSettings.TabIndex = 2
        Me.grpOtherSettings.TabStop = False
        Me.grpOtherSettings.Text = "Other settings"
        '
        'chkProgramGroup
        '
        Me.chkProgramGroup.Location = New System.Drawing.Point(8, 20)
        Me.chkProgramGroup.Size = New System.Drawing.Size(244, 22)
        Me.chkProgramGroup.Name = "chkProgramGroup"
        Me.chkProgramGroup.TabIndex = 0
        Me.chkProgramGroup.Text = "Find invalid Program Group"
        '
        'chkInvalidShortcut
        '
        Me.chkInvalidShortcut.Location = New System.Drawing.Point(8, 44)
        Me.chkInvalidShortcut.Size = New System.Drawing.Size(244, 22)
        Me.chkInvalidShortcut.Name = "chkInvalidShortcut"
        Me.chkInvalidShortcut.TabIndex = 1
        Me.chkInvalidShortcut.Text = "Find shortcuts that do not point to valid target"
        '
        'chkEmptyFolder
        '
        Me.chkEmptyFolder.Location = New System.Drawing.Point(8, 68)
        Me.chkEmptyFolder.Size = New System.Drawing.Size(244, 22)
        Me.chkEmptyFolder.Name = "chkEmptyFolder"
        Me.chkEmptyFolder.TabIndex = 2
        Me.chkEmptyFolder.Text = "Find empty folder"
        '
        'chkProgramFiles
        '
        Me.chkProgramFiles.Location = New System.Drawing.Point(8, 92)
        Me.chkProgramFiles.Size = New System.Drawing.Size(244, 22)
        Me.chkProgramFiles.Name = "chkProgramFiles"
        Me.chkProgramFiles.TabIndex = 3
        Me.chkProgramFiles.Text = "Find invalid Program Files Directory"
        '
        'chkTempFolder
        '
        Me.chkTempFolder.Location = New System.Drawing.Point(8, 116)
        Me.chkTempFolder.Size = New System.Drawing.Size(244, 22)
        Me.chkTempFolder.Name = "chkTempFolder"
        Me.chkTempFolder.TabIndex = 4
        Me.chkTempFolder.Text = "Find files in temporary folder"
        '
        'chkInvalidFolder
        '
        Me.chkInvalidFolder.Location = New System.Drawing.Point(256, 20)
        Me.chkInvalidFolder.Size = New System.Drawing.Size(244, 22)
        Me.chkInvalidFolder.Name = "chkInvalidFolder"
        Me.chkInvalidFolder.TabIndex = 5
        Me.chkInvalidFolder.Text = "Find invalid folder"
        '
        'chkZeroByte
        '
        Me.chkZeroByte.Location = New System.Drawing.Point(256, 44)
        Me.chkZeroByte.Size = New System.Drawing.Size(244, 22)
        Me.chkZeroByte.Name = "chkZeroByte"
        Me.chkZeroByte.TabIndex = 6
        Me.chkZeroByte.Text = "Find Zero length(empty) files"
        '
        'chkSkipSystem
        '
        Me.chkSkipSystem.Location = New System.Drawing.Point(256, 68)
        Me.chkSkipSystem.Size = New System.Drawing.Size(244, 22)
        Me.chkSkipSystem.Name = "chkSkipSystem"
        Me.chkSkipSystem.TabIndex = 7
        Me.chkSkipSystem.Text = "Skip System attribute files"
        '
        'chkSkipReadOnly
        '
        Me.chkSkipReadOnly.Location = New System.Drawing.Point(256, 92)
        Me.chkSkipReadOnly.Size = New System.Drawing.Size(244, 22)
        Me.chkSkipReadOnly.Name = "chkSkipReadOnly"
        Me.chkSkipReadOnly.TabIndex = 8
        Me.chkSkipReadOnly.Text = "Skip Read Only attribute files"
        '
        'grpDeleteType
        '
        Me.grpDeleteType.Controls.Add(Me.rbDelete)
        Me.grpDeleteType.Controls.Add(Me.rbRecycle)
        Me.grpDeleteType.Controls.Add(Me.rbMoveToFolder)
        Me.grpDeleteType.Controls.Add(Me.txtMovePath)
        Me.grpDeleteType.Location = New System.Drawing.Point(8, 370)
        Me.grpDeleteType.Name = "grpDeleteType"
        Me.grpDeleteType.Size = New System.Drawing.Size(508, 76)
        Me.grpDeleteType.TabIndex = 3
        Me.grpDeleteType.TabStop = False
        Me.grpDeleteType.Text = "Removal"
        '
        'rbDelete
        '
        Me.rbDelete.AutoSize = True
        Me.rbDelete.Location = New System.Drawing.Point(8, 20)
        Me.rbDelete.Name = "rbDelete"
        Me.rbDelete.TabIndex = 0
        Me.rbDelete.Text = "Delete"
        '
        'rbRecycle
        '
        Me.rbRecycle.AutoSize = True
        Me.rbRecycle.Location = New System.Drawing.Point(120, 20)
        Me.rbRecycle.Name = "rbRecycle"
        Me.rbRecycle.TabIndex = 1
        Me.rbRecycle.Text = "Recycle"
        '
        'rbMoveToFolder
        '
        Me.rbMoveToFolder.AutoSize = True
        Me.rbMoveToFolder.Location = New System.Drawing.Point(232, 20)
        Me.rbMoveToFolder.Name = "rbMoveToFolder"
        Me.rbMoveToFolder.TabIndex = 2
        Me.rbMoveToFolder.Text = "Move to folder"
        '
        'txtMovePath
        '
        Me.txtMovePath.Location = New System.Drawing.Point(8, 46)
        Me.txtMovePath.Name = "txtMovePath"
        Me.txtMovePath.Size = New System.Drawing.Size(492, 22)
        Me.txtMovePath.TabIndex = 3
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(320, 454)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(92, 26)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(424, 454)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(92, 26)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(524, 488)
        Me.Controls.Add(Me.grpFileType)
        Me.Controls.Add(Me.grpSkipFolder)
        Me.Controls.Add(Me.grpOtherSettings)
        Me.Controls.Add(Me.grpDeleteType)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Options"
        Me.grpFileType.ResumeLayout(False)
        Me.grpSkipFolder.ResumeLayout(False)
        Me.grpSkipFolder.PerformLayout()
        Me.grpOtherSettings.ResumeLayout(False)
        Me.grpOtherSettings.PerformLayout()
        Me.grpDeleteType.ResumeLayout(False)
        Me.grpDeleteType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
