' A small replacement for the game network library: only the types and members that this project
' calls, and no network.
Imports System.Text.RegularExpressions

Public Class FURRE
    Public Name As String, ID As UInteger, Message As String

    ''' <summary>
    ''' Name lowercased with every character outside the game's name set removed, so names that
    ''' differ only in case or spaces share one.
    ''' </summary>
    Public ReadOnly Property ShortName As String
        Get
            Return Regex.Replace(Name.ToLower, "[^a-zA-Z0-9\0x0020_.]+", "")
        End Get
    End Property
End Class

Public Class DREAM
    ''' <summary>The furres in the dream, by their ID.</summary>
    Public Shared List As New Dictionary(Of UInteger, FURRE)
End Class
