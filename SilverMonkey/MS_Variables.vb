' Monkeyspeak library whose constructor wraps the Variables form's TextBox1 in a TextBoxWriter.
Imports Monkeyspeak

Public Class MS_Variables
    Inherits Libraries.AbstractBaseLibrary

    Dim writer As TextBoxWriter = Nothing

    Public Sub New()
        writer = New TextBoxWriter(My.Forms.Variables.TextBox1)
    End Sub

End Class
