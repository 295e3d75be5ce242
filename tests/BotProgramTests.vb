Imports System.IO
Imports System.Reflection
Imports Xunit
Imports SilverMonkey

Public Class BotProgramTests
    ''' <summary>
    ''' xUnit creates a new instance for each test, so every test gets its own temporary settings
    ''' file.
    ''' </summary>
    Private ReadOnly Ini As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".ini")

    ''' <summary>
    ''' Reads the settings file into cBot as the start does and shows the Web Configuration dialog.
    ''' </summary>
    Private Function ShowWebUI() As WebUI
        ' cBot is assigned before the dialog is created, in the same order Main uses.
        cBot = New BotSettings(Ini)
        Dim dialog As New WebUI
        dialog.Show()
        Return dialog
    End Function

    ''' <summary>Domain, Path, Username, Password and Protocol as the dialog shows them.</summary>
    Private Shared Function Fields(ByVal dialog As WebUI) As Object()
        Return {dialog.TxtBxDomain.Text, dialog.TxtBxPath.Text, dialog.TxtBxUser.Text, dialog.TxtBxPwd.Text, dialog.ComboBoxProtocol.SelectedItem}
    End Function

    <Fact>
    Public Sub DialogShowsTheSettingsFromTheFile()
        File.WriteAllText(Ini, "[Web]" & vbLf & "Domain = http://example.org" & vbLf & "Path = /bot" & vbLf & "UserName = alice" & vbLf & "Passwd = secret" & vbLf & "Proto = HTTP" & vbLf)
        Dim dialog As WebUI = ShowWebUI()
        Assert.Equal({"example.org", "/bot", "alice", "secret", "HTTP"}, Fields(dialog))
        dialog.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub SaveCreatesTheFileAndTheNextStartShowsWhatWasSaved()
        Dim dialog As WebUI = ShowWebUI()
        ' The file does not exist yet, so four fields are empty and Protocol shows BotSettings'
        ' "HTTP" default.
        Assert.Equal({"", "", "", "", "HTTP"}, Fields(dialog))
        dialog.TxtBxDomain.Text = "bot.example.net"
        dialog.TxtBxPath.Text = "/web"
        dialog.TxtBxUser.Text = "bob"
        dialog.TxtBxPwd.Text = "pw"
        dialog.OK_Button.PerformClick()

        ' A new BotSettings reads the file again, so the values can only match if OK wrote them to
        ' disk.
        dialog = ShowWebUI()
        Assert.Equal({"bot.example.net", "/web", "bob", "pw", "HTTP"}, Fields(dialog))
        dialog.Cancel_Button.PerformClick()
    End Sub

    <Fact>
    Public Sub SaveKeepsAProtocolThatTheListLacks()
        ' The test's name says HTTPS is not in the dialog's list. Saving after a Path edit must
        ' still write it back unchanged.
        File.WriteAllText(Ini, "[Web]" & vbLf & "Proto = HTTPS" & vbLf)
        Dim dialog As WebUI = ShowWebUI()
        dialog.TxtBxPath.Text = "/web"
        dialog.OK_Button.PerformClick()
        Dim saved As New BotSettings(Ini)
        Assert.Equal({"/web", "HTTPS"}, {saved.Path, saved.Proto})
    End Sub

    <Fact>
    Public Sub CancelWritesNothingAndClearEmptiesOptions()
        File.WriteAllText(Ini, "[Web]" & vbLf & "Path = /bot" & vbLf)
        Dim dialog As WebUI = ShowWebUI()
        dialog.TxtBxOptions.Text = "some options"
        dialog.BtnClr.PerformClick()
        Assert.Equal("", dialog.TxtBxOptions.Text)
        dialog.TxtBxPath.Text = "/other"
        dialog.Cancel_Button.PerformClick()
        ' The file is unchanged after Cancel, which shows the Path edit was discarded.
        Assert.Equal("[Web]" & vbLf & "Path = /bot" & vbLf, File.ReadAllText(Ini))
        Assert.False(dialog.Visible)
    End Sub

    <Fact>
    Public Sub IniReadGivesTheDefaultAndIniWriteAddsOrChanges()
        Dim IniFile As New IniMod
        ' A missing file or key returns the default that is passed in.
        Assert.Equal("none", IniFile.IniRead(Ini, "Web", "Path", "none"))
        IniFile.IniWrite(Ini, "Web", "Path", "/a")
        IniFile.IniWrite(Ini, "Bot", "Name", "Tester")
        ' Writing the same key again replaces its value instead of adding a second one. Keys stay
        ' in their own section, so "Path" is not found under Bot.
        IniFile.IniWrite(Ini, "Web", "Path", "/b")
        Assert.Equal({"/b", "Tester", "none", "none"},
                     {IniFile.IniRead(Ini, "Web", "Path"), IniFile.IniRead(Ini, "Bot", "Name"), IniFile.IniRead(Ini, "Bot", "Path", "none"), IniFile.IniRead(Ini, "Other", "Path", "none")})
    End Sub

    <Fact>
    Public Sub VariablesWindowOpensWithTheWriterOnItsTextBox()
        Dim Library As New MS_Variables
        ' Reads the private "writer" field by reflection. TextWriter.Write(String) ends up in the
        ' overridden Write(Char), which appends each character to the window's text box.
        Dim writer As TextBoxWriter = GetType(MS_Variables).GetField("writer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Library)
        Dim window As Variables = SilverMonkey.My.MyProject.Forms.Variables
        window.Show()
        writer.Write("%x = 1")
        Assert.Equal("%x = 1", window.TextBox1.Text)
        Assert.True(window.Visible)
        window.Close()
    End Sub

End Class
