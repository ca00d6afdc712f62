' Stand-in for the DevComponents.DotNetBar control library, which no registry serves: only the
' members that Junk Cleaner calls, drawn with plain Windows Forms tool strips and panels.
Imports System.ComponentModel
Imports System.Xml

Namespace DevComponents.DotNetBar

    Public Enum eShortcut
        F1
        CtrlA
        CtrlC
        CtrlV
        CtrlX
        CtrlZ
        Del
        Ins
    End Enum

    Public Enum eDotNetBarStyle
        Office2003
    End Enum

    Public Enum eColorSchemePart
        BarBackground
        BarBackground2
        BarDockedBorder
        ItemText
        PanelBackground
        PanelBackground2
        PanelBorder
        PanelText
    End Enum

    Public Enum eBorderType
        None
        SingleLine
    End Enum

    Public Enum eBackgroundImagePosition
        Tile
    End Enum

    ''' <summary>
    ''' One named command. It may show in several bars (toolbar and popup); Text and Enabled apply
    ''' to every place it shows.
    ''' </summary>
    Public Class BaseItem
        Public Name As String
        Public SystemItem As Boolean
        Friend Views As New List(Of ToolStripItem)
        Private strText As String
        Private blnEnabled As Boolean = True

        Public Property Text() As String
            Get
                Return strText
            End Get
            Set(ByVal value As String)
                strText = value
                For Each v As ToolStripItem In Views
                    v.Text = value
                Next
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return blnEnabled
            End Get
            Set(ByVal value As Boolean)
                blnEnabled = value
                For Each v As ToolStripItem In Views
                    v.Enabled = value
                Next
            End Set
        End Property
    End Class

    Public Class Bar
        Public Items As New Dictionary(Of String, BaseItem)
    End Class

    Public Class DockSite
        Inherits Panel
        ''' <summary>
        ''' In this stub the value is only stored and never applied. DotNetBar's dock site draws its
        ''' background image with this alpha.
        ''' </summary>
        Public Property BackgroundImageAlpha() As Byte
    End Class

    ''' <summary>
    ''' Builds its bars from the definition that DefinitionName names, an XML resource of the parent
    ''' form's assembly: &lt;bar name dock="Top|Bottom|Popup"&gt; holding &lt;item name text [label]&gt;.
    ''' </summary>
    Public Class DotNetBarManager
        Inherits Component

        Public Event ItemClick(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>
        ''' This stub holds the list but never reads it. DotNetBar's manager dispatches the listed
        ''' shortcuts to the focused control.
        ''' </summary>
        Public AutoDispatchShortcuts As New List(Of eShortcut)
        Public TopDockSite, BottomDockSite, LeftDockSite, RightDockSite As DockSite
        Public DefinitionName As String
        ''' <summary>
        ''' The style is stored but never read in this stub. The DotNetBar manager uses it to set
        ''' the look of its bars.
        ''' </summary>
        Public Style As eDotNetBarStyle
        Private frmParent As Form
        Private objBars As Dictionary(Of String, Bar)
        Private objItems As New Dictionary(Of String, BaseItem)
        Private objMenus As New Dictionary(Of Control, String)

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property ParentForm() As Form
            Get
                Return frmParent
            End Get
            Set(ByVal value As Form)
                frmParent = value
                AddHandler frmParent.Load, Sub() EnsureLoaded()
            End Set
        End Property

        Public Sub SetContextMenuEx(ByVal ctl As Control, ByVal name As String)
            objMenus(ctl) = name
        End Sub

        Public Function GetItem(ByVal name As String) As BaseItem
            EnsureLoaded()
            ' A name that appears in no bar throws KeyNotFoundException here, unlike
            ' DotNetBarManager.GetItem, which returns Nothing.
            Return objItems(name)
        End Function

        Public ReadOnly Property Bars() As Dictionary(Of String, Bar)
            Get
                EnsureLoaded()
                Return objBars
            End Get
        End Property

        Private Sub EnsureLoaded()
            If objBars IsNot Nothing Then Return
            objBars = New Dictionary(Of String, Bar)
            Dim doc As New XmlDocument
            doc.Load(frmParent.GetType().Assembly.GetManifestResourceStream(DefinitionName))
            For Each xBar As XmlElement In doc.DocumentElement.SelectNodes("bar")
                Dim b As New Bar
                Dim strip As ToolStrip
                If xBar.GetAttribute("dock") = "Popup" Then
                    strip = New ContextMenuStrip
                    For Each kv As KeyValuePair(Of Control, String) In objMenus
                        If kv.Value = xBar.GetAttribute("name") Then kv.Key.ContextMenuStrip = strip
                    Next
                Else
                    strip = If(xBar.GetAttribute("dock") = "Bottom", New StatusStrip, New ToolStrip)
                    strip.GripStyle = ToolStripGripStyle.Hidden
                    strip.Dock = DockStyle.Fill
                    Dim site As DockSite = If(xBar.GetAttribute("dock") = "Bottom", BottomDockSite, TopDockSite)
                    site.Controls.Add(strip)
                End If
                For Each xItem As XmlElement In xBar.SelectNodes("item")
                    Dim strName As String = xItem.GetAttribute("name")
                    If Not objItems.ContainsKey(strName) Then objItems(strName) = New BaseItem With {.Name = strName}
                    Dim bi As BaseItem = objItems(strName)
                    Dim view As ToolStripItem
                    If xItem.HasAttribute("label") Then
                        view = New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
                    ElseIf TypeOf strip Is ContextMenuStrip Then
                        view = New ToolStripMenuItem
                    Else
                        view = New ToolStripButton
                    End If
                    view.Name = strName
                    view.Enabled = bi.Enabled
                    AddHandler view.Click, Sub() RaiseEvent ItemClick(bi, EventArgs.Empty)
                    strip.Items.Add(view)
                    bi.Views.Add(view)
                    bi.Text = xItem.GetAttribute("text")
                    b.Items(strName) = bi
                Next
                objBars(xBar.GetAttribute("name")) = b
            Next
        End Sub
    End Class

    Public Class ColorEx
        Public ColorSchemePart As eColorSchemePart
    End Class

    Public Class ItemStyle
        Public Alignment As StringAlignment
        Public BackColor1 As New ColorEx
        Public BackColor2 As New ColorEx
        Public BorderColor As New ColorEx
        Public ForeColor As New ColorEx
        Public BackgroundImagePosition As eBackgroundImagePosition
        Public Border As eBorderType
        Public GradientAngle As Integer
    End Class

    ''' <summary>
    ''' A panel painted with a gradient of its colour scheme parts, a border and its Text as caption.
    ''' </summary>
    Public Class PanelEx
        Inherits Panel
        Public AntiAlias As Boolean
        Public Style As New ItemStyle

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Private Shared Function SchemeColor(ByVal part As eColorSchemePart) As Color
            Select Case part
                Case eColorSchemePart.BarBackground, eColorSchemePart.PanelBackground
                    Return SystemColors.ControlLightLight
                Case eColorSchemePart.BarBackground2, eColorSchemePart.PanelBackground2
                    Return SystemColors.Control
                Case eColorSchemePart.BarDockedBorder, eColorSchemePart.PanelBorder
                    Return SystemColors.ControlDark
                Case Else
                    Return SystemColors.ControlText
            End Select
        End Function

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim r As Rectangle = ClientRectangle
            If r.Width = 0 OrElse r.Height = 0 Then Return
            If AntiAlias Then e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            Using br As New Drawing2D.LinearGradientBrush(r, SchemeColor(Style.BackColor1.ColorSchemePart), SchemeColor(Style.BackColor2.ColorSchemePart), Style.GradientAngle)
                e.Graphics.FillRectangle(br, r)
            End Using
            If Style.Border = eBorderType.SingleLine Then
                Using p As New Pen(SchemeColor(Style.BorderColor.ColorSchemePart))
                    e.Graphics.DrawRectangle(p, 0, 0, r.Width - 1, r.Height - 1)
                End Using
            End If
            Using sf As New StringFormat With {.Alignment = Style.Alignment, .LineAlignment = StringAlignment.Center}, br As New SolidBrush(SchemeColor(Style.ForeColor.ColorSchemePart))
                e.Graphics.DrawString(Text, Font, br, r, sf)
            End Using
            MyBase.OnPaint(e)
        End Sub
    End Class

End Namespace
