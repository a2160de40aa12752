' Stands in for the enumerations of the Janus GridEX control (Janus.Windows.GridEX) that UC_Grid uses.

Public Enum GridEXBuiltInText
    ClearFilter
    BeginsWith
    Contains
    EndsWith
    EqualTo
    GreaterThan
    GreaterThanOrEqualTo
    IsEmpty
    IsNotEmpty
    NotEqualTo
    LessThan
    LessThanOrEqualTo
    GroupByBoxInfoText
End Enum

<Flags>
Public Enum SelectableCells
    None = 0
    Cells = 1
    Column = 2
    Record = 4
    Row = 8
    All = 15
End Enum

Public Enum VisualStyle
    [Default]
    Office2003
    Office2007
    Office2010
    Standard
    VS2005
    VS2010
End Enum

Public Enum RowType
    ''' <summary>
    ''' Only Record exists here, while the real GridEX RowType also has values such as GroupHeader
    ''' for the other row kinds; rows of this stub never have any other type.
    ''' </summary>
    Record
End Enum

Public Enum RowHeaderContent
    None
    Text
End Enum

''' <summary>Comparisons of format conditions (and Contains/Equal of the filter row).</summary>
Public Enum ConditionOperator
    Equal
    NotEqual
    GreaterThan
    GreaterThanOrEqualTo
    LessThan
    LessThanOrEqualTo
    Between
    Contains
End Enum

Public Enum AggregateFunction
    None
    ValueCount
    Sum
End Enum

Public Enum InheritableBoolean
    [Default]
    [True]
    [False]
End Enum

Public Enum FilterRowUpdateMode
    WhenValueChanges
    WhenTextChanges
End Enum

Public Enum FilterMode
    None
    Automatic
End Enum

Public Enum CellToolTip
    None
    Text
End Enum

Public Enum GroupTotals
    Never
    ExpandedGroup
End Enum

Public Enum ColumnAutoSizeMode
    FitColumns
    FitHeader
End Enum

Public Enum FitColumnsMode
    None
    SizingColumn
End Enum

Public Enum ExportMode
    AllRows
End Enum

Public Enum EnterKeyBehavior
    None
    MoveToNextCell
End Enum

Public Enum FilterRowButtonStyle
    None
    EqualsOperator
End Enum

Public Enum GroupMode
    Expanded
    Collapsed
End Enum

Public Enum Appearance
    Normal
End Enum

Public Enum TextAlignment
    Near
    Far
End Enum

Public Enum TotalRowPosition
    BottomFixed
    TopFixed
End Enum
