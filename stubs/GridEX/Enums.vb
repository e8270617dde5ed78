' Stands in for the grid control library, which is not available here: the enumerations and
' event arguments the program's forms use.

Public Enum RowType
    Record
    GroupHeader
End Enum

Public Enum ConditionOperator
    Equal
End Enum

Public Enum InheritableBoolean
    [Default]
    [True]
    [False]
End Enum

Public Enum BoundMode
    Bound
    Unbound
End Enum

' Kept for the designer; Enter is always handed to the KeyDown handlers.
Public Enum EnterKeyBehavior
    None
    MoveToNextCell
End Enum

' Kept for the designer; this grid has no filter row.
Public Enum FilterRowUpdateMode
    WhenValueChanges
End Enum

' Kept for the designer; the whole current row is highlighted.
Public Enum FocusCellDisplayMode
    UseSelectedFormatStyle
    Cell
End Enum

Public Enum ExpandBoxStyle
    SmallBox
End Enum

''' <summary>Highlight keeps the selection colour when the grid loses focus; HighlightInactive greys it.</summary>
Public Enum HideSelection
    Highlight
    HighlightInactive
End Enum

''' <summary>Typing jumps to the next row whose first shown column starts with the typed text.</summary>
Public Enum IncrementalSearchMode
    None
    FirstCharacter
    AllCharacters
End Enum

''' <summary>Only the colours of the column header and group rows change.</summary>
Public Enum VisualStyle
    Standard
    Office2007
End Enum

Public Class RowActionEventArgs
    Inherits EventArgs
    Public Sub New(ByVal row As GridEXRow)
        Me.Row = row
    End Sub
    Public ReadOnly Property Row As GridEXRow
End Class

Public Class RowLoadEventArgs
    Inherits EventArgs
    Public Sub New(ByVal row As GridEXRow)
        Me.Row = row
    End Sub
    Public ReadOnly Property Row As GridEXRow
End Class
