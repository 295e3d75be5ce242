' Holds the variable prefix and a name normalizer that BaseClass uses to compare names by short
' form.
Imports System.Text.RegularExpressions
Module Module1

    Public Const VarPrefix As String = "%"
    Private Const REGEX_NameFilter As String = "[^a-zA-Z0-9\0x0020_.]+"

    Public Function ToFurcShortName(ByVal value As String) As String
        If value Is Nothing Then Return Nothing
        Return Regex.Replace(value.ToLower, REGEX_NameFilter, "")
    End Function

End Module
