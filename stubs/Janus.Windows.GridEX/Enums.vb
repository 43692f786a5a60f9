' Stand-in for Janus.Windows.GridEX (Janus grid control): the enumerations the parts set.
Namespace Janus.Windows.GridEX

    Public Enum InheritableBoolean
        [Default]
        [False]
        [True]
    End Enum

    Public Enum VisualStyle
        Standard
        Office2003
        Office2007
        VS2005
    End Enum

    Public Enum GridLines
        [Default]
        None
        Horizontal
        Vertical
        Both
    End Enum

    Public Enum EditType
        [Default]
        NoEdit
        TextBox
        CheckBox
        Combo
    End Enum

    Public Enum TextAlignment
        Empty
        Near
        Center
        Far
    End Enum

    Public Enum SelectionMode
        SingleSelection
        MultipleSelection
    End Enum

    Public Enum ConditionOperator
        Equal
        NotEqual
    End Enum

    Public Enum ButtonAppearance
        Regular
        FlatBorderless
    End Enum

    Public Enum ColumnType
        Text
        CheckBox
    End Enum

    Public Enum RowType
        Record
        NewRecord
    End Enum

End Namespace
