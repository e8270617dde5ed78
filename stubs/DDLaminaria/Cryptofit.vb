' Stands in for Cryptofit of the maker's licence library DDLaminaria. No licence key is installed
' here, so this is the unpaid demo edition: IsDemo answers True, and the key and version checks
' (cML1 … cML5, VersionAuditor, sKeyValid, sVersionValid) never pass.
Namespace DDLaminaria

    Public Class Cryptofit

        ''' <summary>
        ''' The edition every Cryptofit reports. Nothing in the program sets it; only a test may set
        ''' it to False to take the program's licensed path, whose checks still refuse.
        ''' </summary>
        Public Shared Property DemoEdition As Boolean = True

        Private ReadOnly DataBase As String

        ''' <summary>
        ''' The key read for this installation: none, so it stays empty.
        ''' </summary>
        Public ReadOnly Property sKeyValid As String = String.Empty

        ''' <summary>
        ''' The version key read for this installation: none, so it stays empty.
        ''' </summary>
        Public ReadOnly Property sVersionValid As String = String.Empty

        Public Sub New(ByVal Server As String, ByVal EncryptedPassword As String, ByVal DataBase As String, ByVal Version As String)
            Me.DataBase = DataBase
        End Sub

        Public Function IsDemo() As Boolean
            Return DemoEdition
        End Function

        ''' <summary>
        ''' True only when the installed version key matches the word of this database.
        ''' </summary>
        Public Function VersionAuditor(ByVal Version As String) As Boolean
            Return sVersionValid = New Personality(DataBase).GenereateLongWord()
        End Function

        Public Function cML1() As Boolean
            Return KeyMatches()
        End Function

        Public Function cML2() As Boolean
            Return KeyMatches()
        End Function

        Public Function cML3() As Boolean
            Return KeyMatches()
        End Function

        Public Function cML4() As Boolean
            Return KeyMatches()
        End Function

        Public Function cML5() As Boolean
            Return KeyMatches()
        End Function

        Private Function KeyMatches() As Boolean
            Return sKeyValid = New Personality(DataBase).GenereateLongWord()
        End Function

    End Class

End Namespace
