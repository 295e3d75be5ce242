''' <summary>
''' The bot's web settings, kept in the [Web] section of its settings file.
''' </summary>
Public Class BotSettings
    ''' <summary>
    ''' The bot's code changes these public fields directly between the constructor's read and a
    ''' call to SaveBotSettings.
    ''' </summary>
    Public Domain As String, Path As String, UserName As String, Passwd As String, Proto As String
    Private ReadOnly IniFile As String
    Private ReadOnly Ini As New IniMod

    Public Sub New(ByVal IniFile As String)
        Me.IniFile = IniFile
        Domain = Ini.IniRead(IniFile, "Web", "Domain")
        Path = Ini.IniRead(IniFile, "Web", "Path")
        UserName = Ini.IniRead(IniFile, "Web", "UserName")
        Passwd = Ini.IniRead(IniFile, "Web", "Passwd")
        ' Only Proto has a fallback: "HTTP" is used when the file has no Proto key.
        Proto = Ini.IniRead(IniFile, "Web", "Proto", "HTTP")
    End Sub

    ''' <summary>
    ''' Writes all five keys back to the file that was passed to the constructor.
    ''' </summary>
    Public Sub SaveBotSettings()
        Ini.IniWrite(IniFile, "Web", "Domain", Domain)
        Ini.IniWrite(IniFile, "Web", "Path", Path)
        Ini.IniWrite(IniFile, "Web", "UserName", UserName)
        Ini.IniWrite(IniFile, "Web", "Passwd", Passwd)
        Ini.IniWrite(IniFile, "Web", "Proto", Proto)
    End Sub
End Class
