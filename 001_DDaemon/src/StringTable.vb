''' <summary>
''' The program's hidden strings. Their text is not held here, so every look-up fails with an
''' exception that names the string asked for.
''' </summary>
Friend NotInheritable Class StringTable
    Private Sub New()
    End Sub

    Public Shared Function jj(ByVal number As Integer) As String
        Throw New InvalidOperationException("String " & number.ToString & " is hidden and cannot be read.")
    End Function
End Class
