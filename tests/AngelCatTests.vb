Imports System.IO
Imports Xunit
Imports Furcadia.Net
Imports Monkeyspeak
Imports SilverMonkey.AngelCat
Imports AngelCatHost

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class AngelCatTests

    ''' <summary>
    ''' Builds a line that GroupChannelFilter matches. The channel goes into alt (group 2), the name
    ''' into group 5 and the message into group 6. The shortname is fixed because the plug-in takes
    ''' the furre name from group 5.
    ''' </summary>
    Private Shared Function Line(ByVal channel As String, ByVal name As String, ByVal message As String) As String
        Return "(<font color='channel'><img src='x' alt='" & channel & "' /><channel name='" & channel & "' /> <name shortname='x'>" & name & "</name>: " & message & "</font>"
    End Function

    ''' <summary>
    ''' Runs the example host with the script and "The Bot" as the bot's name, the lines as its
    ''' standard input; returns the lines it printed, the plug-in's header first.
    ''' </summary>
    Private Shared Function Run(ByVal script As String, ParamArray lines() As String) As String()
        Dim scriptFile As String = Path.GetTempFileName()
        File.WriteAllText(scriptFile, script)
        Dim output As New StringWriter
        ' Replacing the console's input and output changes state for the whole process, which is
        ' why the assembly attribute turns off parallel test runs.
        Console.SetIn(New StringReader(String.Join(vbLf, lines)))
        Console.SetOut(output)
        HostExample.Main({scriptFile, "The Bot"})
        ' Splitting on both line endings and dropping empty entries makes element 0 the plug-in's
        ' header line, which the tests skip with Skip(1).
        Return output.ToString.Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub Cause2020FiresForOthersButNotForTheBotAndSendsToTheChannel()
        ' For "Tester", %NAME is set before Execute, so "hi @%NAME" becomes "hi @Tester", and
        ' "=@Chat" is cleaned to "Chat". "the BOT" reduces to the shortname "thebot", the same as
        ' "The Bot", so nothing is sent, but the line still matched and MessagePump returns True.
        Assert.Equal({"server: `bcchat Chat hi @Tester", "MessagePump: True", "MessagePump: True"},
                     Run("(0:2020) (5:2021) {hi @%NAME} {=@Chat}", Line("@chat", "Tester", "hello"), Line("@chat", "the BOT", "hello")).Skip(1))
    End Sub

    <Fact>
    Public Sub Cause2021FiresOnlyForTheChannelItNames()
        ' "{@Chat }" trimmed and lowercased equals the stored "@chat", but not "@games". The
        ' message is read before the channel, so the result is "log seen".
        Assert.Equal({"server: `bcchat log seen", "MessagePump: True", "MessagePump: True"},
                     Run("(0:2021) {@Chat } (5:2021) {seen} {log}", Line("@chat", "Tester", "hello"), Line("@games", "Tester", "hello")).Skip(1))
    End Sub

    <Fact>
    Public Sub ConditionsCompareTheActiveChannelIgnoringEqualsAndAt()
        ' For "@chat", "=CHAT" cleans to "chat", so the first block sends "is" and the second
        ' block's condition stops it. For "@games" the outcome is reversed.
        Dim script As String = "(0:2020) (1:2020) {=CHAT} (5:2021) {is} {x}" & vbLf & "(0:2020) (1:2021) {chat} (5:2021) {is not} {x}"
        Assert.Equal({"server: `bcchat x is", "MessagePump: True", "server: `bcchat x is not", "MessagePump: True"},
                     Run(script, Line("@chat", "Tester", "hello"), Line("@games", "Tester", "hello")).Skip(1))
    End Sub

    <Fact>
    Public Sub EffectsSetVariablesToTheChannelMessageAndName()
        ' Effects run in order, so %m and %n are set before 5:2021 substitutes them into its
        ' string. %n keeps the "@" because NameVariable does not strip it.
        Assert.Equal({"server: `bcchat x hello there|@chat|hello there|Tester", "MessagePump: True"},
                     Run("(0:2020) (5:2022) %m (5:2023) %n (5:2021) {%m|%n|%MESSAGE|%NAME} {x}", Line("@chat", "Tester", "hello there")).Skip(1))
    End Sub

    <Fact>
    Public Sub OtherLinesAndTriggerErrorsGiveFalse()
        ' A line that does not match the filter returns False without running the script.
        Assert.Equal({"MessagePump: False"}, Run("(0:2020) (5:2021) {hi} {x}", "(Tester: hello").Skip(1))
        ' The reader finds a string where a variable is expected and throws. MessagePump catches
        ' the exception, the host prints its message, and the result is False.
        Assert.Equal({"error: expected a variable as argument 1", "MessagePump: False"},
                     Run("(0:2020) (5:2022) {not a variable}", Line("@chat", "Tester", "hello")).Skip(1))
    End Sub

    <Fact>
    Public Sub PluginGivesItsNameAssemblyVersionAndDescription()
        ' An empty script with no input lines prints only the header. The plug-in joins all four
        ' version parts, which matches Version.ToString.
        Assert.Equal({"Angel Cat " & GetType(BaseClass).Assembly.GetName().Version.ToString & ": module that adds Group Channel Support"}, Run(""))
    End Sub

    <Fact>
    Public Sub NametoFurreAndReadVariableOrNumber()
        Dim plugin As New BaseClass
        plugin.Initialize(New HostExample.ConsoleHost("Bot"))
        plugin.Page = New Page("(0:1) (5:1) %n 7 %missing {text}")
        ' DREAM.List is shared by every test, so this entry is removed again below.
        DREAM.List(5) = New FURRE With {.Name = "Angel Cat", .ID = 5}
        ' "angelcat" and "Angel Cat" have the same shortname, so the instance stored in the list
        ' comes back. "Nobody" is not in the list, so a new FURRE is returned that has only Name
        ' set.
        Assert.Same(DREAM.List(5), plugin.NametoFurre("angelcat"))
        Assert.Equal("Nobody", plugin.NametoFurre("Nobody").Name)
        DREAM.List.Remove(5)

        Dim read As New List(Of Double)
        plugin.Page.SetVariable("n", "12", False)
        plugin.Page.SetTriggerHandler(TriggerCategory.Cause, 1, Function(reader) True)
        plugin.Page.SetTriggerHandler(TriggerCategory.Effect, 1, Function(reader)
                                                                      read.Add(plugin.ReadVariableOrNumber(reader))
                                                                      read.Add(plugin.ReadVariableOrNumber(reader))
                                                                      read.Add(plugin.ReadVariableOrNumber(reader, True))
                                                                      read.Add(plugin.ReadVariableOrNumber(reader))
                                                                      Return True
                                                                  End Function)
        plugin.Page.Execute(1)
        ' %n holds "12", which parses to 12, and 7 is read as a number. %missing is created with
        ' "" because addIfNotExist is True, and "" does not parse, giving 0. {text} is neither a
        ' variable nor a number, so the result is 0 and nothing is consumed.
        Assert.Equal({12.0, 7.0, 0.0, 0.0}, read)
    End Sub

End Class
