Public Module MainModule

    ''' <summary>
    ''' The bot's settings, read from its settings file at the start.
    ''' </summary>
    Public cBot As BotSettings

    ''' <summary>
    ''' Argument: the settings file, SilverMonkey.ini in the current folder when none is given.
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        cBot = New BotSettings(If(args.Length > 0, args(0), "SilverMonkey.ini"))
        Dim Library As New MS_Variables
        My.Forms.WebUI.ShowDialog()
        Application.Run(My.Forms.Variables)
    End Sub

End Module
