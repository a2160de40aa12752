' Stand-in for DevExpress.XtraBars and XtraBars.Ribbon: bar items as plain components, and a ribbon control that shows the captions of its pages' items.

Namespace XtraBars

    Public Class BarItemImageOptions
        Public Property Image As Image
        Public Property LargeImage As Image
    End Class

    Public Class BarItem
        Inherits Component
        Public Property Caption As String
        Public Property Id As Integer
        Public Property Name As String
        Public Property SuperTip As Utils.SuperToolTip
        Public ReadOnly Property ImageOptions As New BarItemImageOptions
    End Class

End Namespace

Namespace XtraBars.Ribbon

    Public Class RibbonPageGroup
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property ItemLinks As New List(Of BarItem)
    End Class

    Public Class RibbonPage
        Inherits Component
        Public Property Name As String
        Public Property Text As String
        Public Property Visible As Boolean = True
        Public ReadOnly Property Groups As New List(Of RibbonPageGroup)
    End Class

    ''' <summary>Docks at the top and draws the item captions of its visible pages, group by group.</summary>
    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize
        Public ReadOnly Property ExpandCollapseItem As New BarItem With {.Name = "ExpandCollapseItem"}
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public Property MaxItemId As Integer

        Public Sub New()
            Dock = DockStyle.Top
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim x As Integer = 4
            For Each page As RibbonPage In Pages
                If Not page.Visible Then Continue For
                For Each group As RibbonPageGroup In page.Groups
                    Dim y As Integer = 4
                    Dim width As Integer = 0
                    For Each item As BarItem In group.ItemLinks
                        e.Graphics.DrawString(item.Caption, Font, SystemBrushes.ControlText, x, y)
                        width = Math.Max(width, CInt(e.Graphics.MeasureString(item.Caption, Font).Width))
                        y += Font.Height + 2
                    Next
                    x += width + 12
                    e.Graphics.DrawLine(SystemPens.ControlDark, x - 6, 2, x - 6, Height - 2)
                Next
            Next
        End Sub
    End Class

End Namespace
