' Stand-in for DevExpress.XtraBars and XtraBars.Ribbon: bar items as plain components, and a ribbon control that holds its pages.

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

    ''' <summary>Docks at the top and holds its items and pages.</summary>
    Public Class RibbonControl
        Inherits Control
        Implements ISupportInitialize
        Public ReadOnly Property ExpandCollapseItem As New BarItem With {.Name = "ExpandCollapseItem"}
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property Pages As New List(Of RibbonPage)
        Public Property MaxItemId As Integer

        ''' <summary>
        ''' This control only docks at the top. It paints none of its pages or items, which the
        ''' library's ribbon draws as tabs and buttons, and BeginInit and EndInit do nothing.
        ''' </summary>
        Public Sub New()
            Dock = DockStyle.Top
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
