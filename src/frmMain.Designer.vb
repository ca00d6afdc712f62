<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.barBottomDockSite = New DevComponents.DotNetBar.DockSite
        Me.barLeftDockSite = New DevComponents.DotNetBar.DockSite
        Me.barRightDockSite = New DevComponents.DotNetBar.DockSite
        Me.barTopDockSite = New DevComponents.DotNetBar.DockSite
        Me.livScanFile = New System.Windows.Forms.ListView
        Me.CHScanFile = New System.Windows.Forms.ColumnHeader
        Me.CHFileSize = New System.Windows.Forms.ColumnHeader
        Me.CHScanType = New System.Windows.Forms.ColumnHeader
        Me.CHLastAccessTime = New System.Windows.Forms.ColumnHeader
        Me.ilListView = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ilDrive = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PanelEx4 = New DevComponents.DotNetBar.PanelEx
        Me.lblSaved = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblFree = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblUsed = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.PieChartControl1 = New System.Drawing.PieChart.PieChartControl
        Me.PanelEx2 = New DevComponents.DotNetBar.PanelEx
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.livDrive = New System.Windows.Forms.ListView
        Me.CHDirveName = New System.Windows.Forms.ColumnHeader
        Me.CHDriveType = New System.Windows.Forms.ColumnHeader
        Me.CHCapacity = New System.Windows.Forms.ColumnHeader
        Me.CHFree = New System.Windows.Forms.ColumnHeader
        Me.CHFreePer = New System.Windows.Forms.ColumnHeader
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx
        Me.PanelEx3 = New DevComponents.DotNetBar.PanelEx
        Me.Panel1.SuspendLayout()
        Me.PanelEx4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'DotNetBarManager1
        '
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.DotNetBarManager1.BottomDockSite = Me.barBottomDockSite
        Me.DotNetBarManager1.DefinitionName = "frmMain.DotNetBarManager1.xml"
        Me.DotNetBarManager1.LeftDockSite = Me.barLeftDockSite
        Me.DotNetBarManager1.ParentForm = Me
        Me.DotNetBarManager1.RightDockSite = Me.barRightDockSite
        Me.DotNetBarManager1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.DotNetBarManager1.TopDockSite = Me.barTopDockSite
        '
        'barBottomDockSite
        '
        Me.barBottomDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barBottomDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barBottomDockSite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barBottomDockSite.Location = New System.Drawing.Point(0, 453)
        Me.barBottomDockSite.Name = "barBottomDockSite"
        Me.barBottomDockSite.Size = New System.Drawing.Size(703, 22)
        Me.barBottomDockSite.TabIndex = 3
        Me.barBottomDockSite.TabStop = False
        '
        'barLeftDockSite
        '
        Me.barLeftDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barLeftDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barLeftDockSite.Dock = System.Windows.Forms.DockStyle.Left
        Me.barLeftDockSite.Location = New System.Drawing.Point(0, 33)
        Me.barLeftDockSite.Name = "barLeftDockSite"
        Me.barLeftDockSite.Size = New System.Drawing.Size(0, 420)
        Me.barLeftDockSite.TabIndex = 0
        Me.barLeftDockSite.TabStop = False
        '
        'barRightDockSite
        '
        Me.barRightDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barRightDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barRightDockSite.Dock = System.Windows.Forms.DockStyle.Right
        Me.barRightDockSite.Location = New System.Drawing.Point(703, 33)
        Me.barRightDockSite.Name = "barRightDockSite"
        Me.barRightDockSite.Size = New System.Drawing.Size(0, 420)
        Me.barRightDockSite.TabIndex = 1
        Me.barRightDockSite.TabStop = False
        '
        'barTopDockSite
        '
        Me.barTopDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barTopDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barTopDockSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.barTopDockSite.Location = New System.Drawing.Point(0, 0)
        Me.barTopDockSite.Name = "barTopDockSite"
        Me.barTopDockSite.Size = New System.Drawing.Size(703, 33)
        Me.barTopDockSite.TabIndex = 2
        Me.barTopDockSite.TabStop = False
        '
        'livScanFile
        '
        Me.livScanFile.CheckBoxes = True
        Me.livScanFile.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHScanFile, Me.CHFileSize, Me.CHScanType, Me.CHLastAccessTime})
        Me.DotNetBarManager1.SetContextMenuEx(Me.livScanFile, "ContextMenu")
        Me.livScanFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livScanFile.FullRowSelect = True
        Me.livScanFile.Location = New System.Drawing.Point(0, 206)
        Me.livScanFile.MultiSelect = False
        Me.livScanFile.Name = "livScanFile"
        Me.livScanFile.Size = New System.Drawing.Size(703, 247)
        Me.livScanFile.SmallImageList = Me.ilListView
        Me.livScanFile.TabIndex = 6
        Me.livScanFile.View = System.Windows.Forms.View.Details
        '
        'CHScanFile
        '
        Me.CHScanFile.Text = "File"
        Me.CHScanFile.Width = 350
        '
        'CHFileSize
        '
        Me.CHFileSize.Text = "Size(Byte)"
        Me.CHFileSize.Width = 90
        '
        'CHScanType
        '
        Me.CHScanType.Text = "Type"
        Me.CHScanType.Width = 100
        '
        'CHLastAccessTime
        '
        Me.CHLastAccessTime.Text = "Last Access Time"
        Me.CHLastAccessTime.Width = 130
        '
        'ilListView
        '
        Me.ilListView.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilListView.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilListView.ImageStream = CType(resources.GetObject("ilListView.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilListView.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilDrive
        '
        Me.ilDrive.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilDrive.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilDrive.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.PanelEx4)
        Me.Panel1.Controls.Add(Me.PanelEx2)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(703, 151)
        Me.Panel1.TabIndex = 4
        '
        'PanelEx4
        '
        Me.PanelEx4.AntiAlias = True
        Me.PanelEx4.Controls.Add(Me.lblSaved)
        Me.PanelEx4.Controls.Add(Me.Label9)
        Me.PanelEx4.Controls.Add(Me.lblFree)
        Me.PanelEx4.Controls.Add(Me.Label7)
        Me.PanelEx4.Controls.Add(Me.lblUsed)
        Me.PanelEx4.Controls.Add(Me.Label5)
        Me.PanelEx4.Controls.Add(Me.PieChartControl1)
        Me.PanelEx4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelEx4.Location = New System.Drawing.Point(415, 22)
        Me.PanelEx4.Name = "PanelEx4"
        Me.PanelEx4.Size = New System.Drawing.Size(288, 129)
        Me.PanelEx4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx4.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground
        Me.PanelEx4.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarBackground2
        Me.PanelEx4.Style.BackgroundImagePosition = DevComponents.DotNetBar.eBackgroundImagePosition.Tile
        Me.PanelEx4.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.PanelEx4.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.PanelEx4.Style.GradientAngle = 90
        Me.PanelEx4.TabIndex = 2
        '
        'lblSaved
        '
        Me.lblSaved.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSaved.AutoSize = True
        Me.lblSaved.BackColor = System.Drawing.Color.Transparent
        Me.lblSaved.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSaved.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSaved.Location = New System.Drawing.Point(150, 96)
        Me.lblSaved.Name = "lblSaved"
        Me.lblSaved.Size = New System.Drawing.Size(36, 16)
        Me.lblSaved.TabIndex = 21
        Me.lblSaved.Text = "Saved"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.BackColor = System.Drawing.Color.Green
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Location = New System.Drawing.Point(134, 96)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(16, 16)
        Me.Label9.TabIndex = 20
        '
        'lblFree
        '
        Me.lblFree.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblFree.AutoSize = True
        Me.lblFree.BackColor = System.Drawing.Color.Transparent
        Me.lblFree.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFree.Location = New System.Drawing.Point(150, 56)
        Me.lblFree.Name = "lblFree"
        Me.lblFree.Size = New System.Drawing.Size(27, 16)
        Me.lblFree.TabIndex = 19
        Me.lblFree.Text = "Free"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.BackColor = System.Drawing.Color.Blue
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label7.Location = New System.Drawing.Point(134, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(16, 16)
        Me.Label7.TabIndex = 18
        '
        'lblUsed
        '
        Me.lblUsed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblUsed.AutoSize = True
        Me.lblUsed.BackColor = System.Drawing.Color.Transparent
        Me.lblUsed.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUsed.Location = New System.Drawing.Point(150, 16)
        Me.lblUsed.Name = "lblUsed"
        Me.lblUsed.Size = New System.Drawing.Size(31, 16)
        Me.lblUsed.TabIndex = 17
        Me.lblUsed.Text = "Used"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.BackColor = System.Drawing.Color.Red
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Location = New System.Drawing.Point(134, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 16
        '
        'PieChartControl1
        '
        Me.PieChartControl1.BackColor = System.Drawing.Color.Transparent
        Me.PieChartControl1.Location = New System.Drawing.Point(6, 12)
        Me.PieChartControl1.Name = "PieChartControl1"
        Me.PieChartControl1.Size = New System.Drawing.Size(120, 104)
        Me.PieChartControl1.TabIndex = 15
        Me.PieChartControl1.ToolTips = Nothing
        '
        'PanelEx2
        '
        Me.PanelEx2.AntiAlias = True
        Me.PanelEx2.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx2.Location = New System.Drawing.Point(415, 0)
        Me.PanelEx2.Name = "PanelEx2"
        Me.PanelEx2.Size = New System.Drawing.Size(288, 22)
        Me.PanelEx2.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx2.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx2.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx2.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx2.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx2.Style.GradientAngle = 90
        Me.PanelEx2.TabIndex = 1
        Me.PanelEx2.Text = "The sketch map of hard disk space"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.livDrive)
        Me.Panel2.Controls.Add(Me.PanelEx1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(415, 151)
        Me.Panel2.TabIndex = 0
        '
        'livDrive
        '
        Me.livDrive.CheckBoxes = True
        Me.livDrive.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.CHDirveName, Me.CHDriveType, Me.CHCapacity, Me.CHFree, Me.CHFreePer})
        Me.livDrive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.livDrive.FullRowSelect = True
        Me.livDrive.Location = New System.Drawing.Point(0, 22)
        Me.livDrive.Name = "livDrive"
        Me.livDrive.Size = New System.Drawing.Size(415, 129)
        Me.livDrive.SmallImageList = Me.ilDrive
        Me.livDrive.TabIndex = 4
        Me.livDrive.View = System.Windows.Forms.View.Details
        '
        'CHDirveName
        '
        Me.CHDirveName.Text = "Name"
        Me.CHDirveName.Width = 80
        '
        'CHDriveType
        '
        Me.CHDriveType.Text = "Type"
        Me.CHDriveType.Width = 80
        '
        'CHCapacity
        '
        Me.CHCapacity.Text = "Capacity"
        Me.CHCapacity.Width = 85
        '
        'CHFree
        '
        Me.CHFree.Text = "Free"
        Me.CHFree.Width = 85
        '
        'CHFreePer
        '
        Me.CHFreePer.Text = "% Free"
        '
        'PanelEx1
        '
        Me.PanelEx1.AntiAlias = True
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(415, 22)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx1.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx1.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 0
        Me.PanelEx1.Text = "Drive Choice"
        '
        'PanelEx3
        '
        Me.PanelEx3.AntiAlias = True
        Me.PanelEx3.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx3.Location = New System.Drawing.Point(0, 184)
        Me.PanelEx3.Name = "PanelEx3"
        Me.PanelEx3.Size = New System.Drawing.Size(703, 22)
        Me.PanelEx3.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx3.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.PanelEx3.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.PanelEx3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx3.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.PanelEx3.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.PanelEx3.Style.GradientAngle = 90
        Me.PanelEx3.TabIndex = 5
        Me.PanelEx3.Text = "Scan Result"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(703, 475)
        Me.Controls.Add(Me.livScanFile)
        Me.Controls.Add(Me.PanelEx3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.barLeftDockSite)
        Me.Controls.Add(Me.barRightDockSite)
        Me.Controls.Add(Me.barTopDockSite)
        Me.Controls.Add(Me.barBottomDockSite)
        Me.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced System Cleaner - Junk File Cleaner v3.1"
        Me.Panel1.ResumeLayout(False)
        Me.PanelEx4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DotNetBarManager1 As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents barLeftDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barRightDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barTopDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barBottomDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents ilListView As System.Windows.Forms.ImageList
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ilDrive As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PanelEx3 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents livScanFile As System.Windows.Forms.ListView
    Friend WithEvents CHScanFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFileSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHScanType As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHLastAccessTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelEx1 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents livDrive As System.Windows.Forms.ListView
    Friend WithEvents CHDirveName As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHDriveType As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHCapacity As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFree As System.Windows.Forms.ColumnHeader
    Friend WithEvents CHFreePer As System.Windows.Forms.ColumnHeader
    Friend WithEvents PanelEx2 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents PanelEx4 As DevComponents.DotNetBar.PanelEx
    Friend WithEvents lblSaved As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblFree As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblUsed As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PieChartControl1 As System.Drawing.PieChart.PieChartControl
End Class
