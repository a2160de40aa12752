' Stand-in for DevExpress.Utils: the super tooltip that a bar item carries (a title line and text lines).
Namespace Utils

    Public MustInherit Class BaseToolTipItem
        Public Property Text As String
    End Class

    Public Class ToolTipTitleItem
        Inherits BaseToolTipItem
    End Class

    Public Class ToolTipItem
        Inherits BaseToolTipItem
        Public Property LeftIndent As Integer
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of BaseToolTipItem)
        Public Overrides Function ToString() As String
            Dim lines As New List(Of String)
            For Each item As BaseToolTipItem In Items
                lines.Add(New String(" "c, If(TypeOf item Is ToolTipItem, CType(item, ToolTipItem).LeftIndent, 0)) & item.Text)
            Next
            Return String.Join(Environment.NewLine, lines)
        End Function
    End Class

End Namespace
