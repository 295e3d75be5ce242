Imports System.IO

''' <summary>
''' A TextWriter that appends what is written to a TextBox.
''' </summary>
Public Class TextBoxWriter
    Inherits TextWriter
    Private ReadOnly Box As TextBox

    Public Sub New(ByVal Box As TextBox)
        Me.Box = Box
    End Sub

    Public Overrides Sub Write(ByVal value As Char)
        Box.AppendText(value)
    End Sub

    Public Overrides ReadOnly Property Encoding As System.Text.Encoding
        Get
            Return System.Text.Encoding.UTF8
        End Get
    End Property
End Class
