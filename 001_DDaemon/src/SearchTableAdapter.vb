Partial Public NotInheritable Class SearchTableAdapter

    ''' <summary>
    ''' Whether a fill empties the table first, as in the other table adapters.
    ''' </summary>
    Public Sub SetClearBeforeFill(ByVal value As Boolean)
        Me._clearBeforeFill = value
    End Sub
End Class
