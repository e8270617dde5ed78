' Stands in for Personality of the maker's licence and credential library DDLaminaria: the
' database password of this installation (from DDLaminaria.dll.config beside this library) and a
' word derived from a value.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text
Imports System.Xml

Namespace DDLaminaria

    Public Class Personality

        Private ReadOnly Value As String

        Public Sub New(ByVal Value As String)
            Me.Value = If(Value, String.Empty)
        End Sub

        ''' <summary>
        ''' The password of the program's own database logins, from appSettings key
        ''' TalbeNexPassword in DDLaminaria.dll.config.
        ''' </summary>
        Public Function GetTalbeNexPassword() As String
            Dim Settings As New XmlDocument
            Settings.Load(Path.Combine(Path.GetDirectoryName(GetType(Personality).Assembly.Location), "DDLaminaria.dll.config"))
            Dim Node As XmlNode = Settings.SelectSingleNode("/configuration/appSettings/add[@key='TalbeNexPassword']/@value")
            Return If(Node Is Nothing, String.Empty, Node.Value)
        End Function

        ''' <summary>
        ''' The SHA-256 of the value as 64 upper-case hex digits.
        ''' </summary>
        Public Function GenereateLongWord() As String
            Using Hash As SHA256 = SHA256.Create()
                Dim Word As New StringBuilder
                For Each B As Byte In Hash.ComputeHash(Encoding.UTF8.GetBytes(Value))
                    Word.Append(B.ToString("X2"))
                Next
                Return Word.ToString()
            End Using
        End Function

    End Class

End Namespace
