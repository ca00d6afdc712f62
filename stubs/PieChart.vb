' Stand-in for the System.Drawing.PieChart control library, which no registry serves: only the
' members that Junk Cleaner calls. It draws a pie with some height, one slice per value.
Namespace System.Drawing.PieChart

    Public Enum EdgeColorType
        UseDarkerSliceColor
    End Enum

    Public Class PieChartControl
        Inherits Control

        Private decValues() As Decimal
        Private objColors() As Color
        Private sngDisplacements() As Single
        Private sngLeft, sngRight, sngTop, sngBottom, sngHeight, sngAngle As Single
        Private objEdge As EdgeColorType
        ''' <summary>
        ''' This stub stores the tool tips but never shows them. The library control shows a slice's
        ''' tool tip under the mouse.
        ''' </summary>
        Public ToolTips() As String

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        ''' <summary>Stores a property's new value and repaints.</summary>
        Private Sub Change(Of T)(ByRef field As T, ByVal value As T)
            field = value
            Invalidate()
        End Sub

        Public Property Values() As Decimal()
            Get
                Return decValues
            End Get
            Set(ByVal value As Decimal())
                Change(decValues, value)
            End Set
        End Property

        Public Property Colors() As Color()
            Get
                Return objColors
            End Get
            Set(ByVal value As Color())
                Change(objColors, value)
            End Set
        End Property

        Public Property SliceRelativeDisplacements() As Single()
            Get
                Return sngDisplacements
            End Get
            Set(ByVal value As Single())
                Change(sngDisplacements, value)
            End Set
        End Property

        Public Property LeftMargin() As Single
            Get
                Return sngLeft
            End Get
            Set(ByVal value As Single)
                Change(sngLeft, value)
            End Set
        End Property

        Public Property RightMargin() As Single
            Get
                Return sngRight
            End Get
            Set(ByVal value As Single)
                Change(sngRight, value)
            End Set
        End Property

        Public Property TopMargin() As Single
            Get
                Return sngTop
            End Get
            Set(ByVal value As Single)
                Change(sngTop, value)
            End Set
        End Property

        Public Property BottomMargin() As Single
            Get
                Return sngBottom
            End Get
            Set(ByVal value As Single)
                Change(sngBottom, value)
            End Set
        End Property

        Public Property SliceRelativeHeight() As Single
            Get
                Return sngHeight
            End Get
            Set(ByVal value As Single)
                Change(sngHeight, value)
            End Set
        End Property

        Public Property InitialAngle() As Single
            Get
                Return sngAngle
            End Get
            Set(ByVal value As Single)
                Change(sngAngle, value)
            End Set
        End Property

        ''' <summary>
        ''' OnPaint in this stub draws every edge in ControlPaint.Dark of the slice colour whatever
        ''' this holds. In the library this property chooses the edge colour.
        ''' </summary>
        Public Property EdgeColorType() As EdgeColorType
            Get
                Return objEdge
            End Get
            Set(ByVal value As EdgeColorType)
                Change(objEdge, value)
            End Set
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If decValues Is Nothing OrElse objColors Is Nothing Then Return
            Dim total As Decimal = 0
            For Each v As Decimal In decValues
                total += v
            Next
            If total <= 0 Then Return
            Dim maxDisp As Single = 0
            If sngDisplacements IsNot Nothing Then
                For Each d As Single In sngDisplacements
                    maxDisp = Math.Max(maxDisp, d)
                Next
            End If
            ' The pie and its displaced slices fit inside the margins; the lower part is its height.
            Dim areaW As Single = Width - sngLeft - sngRight
            Dim areaH As Single = Height - sngTop - sngBottom
            Dim w As Single = areaW / (1 + 2 * maxDisp)
            Dim h As Single = areaH / (1 + 2 * maxDisp)
            Dim thick As Single = h * sngHeight
            Dim topH As Single = h - thick
            If w < 1 OrElse topH < 1 Then Return
            e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim angle As Single = sngAngle
            For i As Integer = 0 To decValues.Length - 1
                Dim sweep As Single = CSng(decValues(i) / total * 360)
                Dim disp As Single = If(sngDisplacements IsNot Nothing AndAlso i < sngDisplacements.Length, sngDisplacements(i), 0)
                Dim mid As Double = (angle + sweep / 2) * Math.PI / 180
                Dim r As New RectangleF(sngLeft + (areaW - w) / 2 + CSng(Math.Cos(mid) * w * disp), sngTop + (areaH - h) / 2 + CSng(Math.Sin(mid) * topH * disp), w, topH)
                Dim c As Color = objColors(i Mod objColors.Length)
                Dim edge As Color = ControlPaint.Dark(c)
                If sweep > 0 Then
                    Using side As New SolidBrush(edge), face As New SolidBrush(c), p As New Pen(edge)
                        For z As Integer = CInt(thick) To 1 Step -1
                            e.Graphics.FillPie(side, r.X, r.Y + z, r.Width, r.Height, angle, sweep)
                        Next
                        e.Graphics.FillPie(face, r.X, r.Y, r.Width, r.Height, angle, sweep)
                        e.Graphics.DrawPie(p, r.X, r.Y, r.Width, r.Height, angle, sweep)
                    End Using
                End If
                angle += sweep
            Next
        End Sub
    End Class

End Namespace
