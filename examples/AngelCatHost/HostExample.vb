' Does the part of the program that loads plug-ins, for the Angel Cat plug-in and no more: it
' loads a script, starts the plug-in and hands it each server line read from standard input.
Imports SilverMonkey.Interfaces
Imports SilverMonkey.AngelCat

Public Module HostExample

    Public Class ConsoleHost
        Implements msHost
        Private MsPage As Monkeyspeak.Page
        Private ReadOnly Bot As String

        Public Sub New(ByVal BotName As String)
            Bot = BotName
        End Sub

        Public WriteOnly Property Page As Monkeyspeak.Page Implements msHost.Page
            Set(value As Monkeyspeak.Page)
                MsPage = value
            End Set
        End Property
        Public Property Dream As Furcadia.Net.DREAM Implements msHost.Dream
        Public Property Player As Furcadia.Net.FURRE Implements msHost.Player
        Public Property Data As String Implements msHost.Data

        Public ReadOnly Property BotName As String Implements msHost.BotName
            Get
                Return Bot
            End Get
        End Property

        Public Sub start(ByRef page As Monkeyspeak.Page) Implements msHost.start
            MsPage = page
        End Sub

        Public Sub sendServer(ByRef var As String) Implements msHost.sendServer
            Console.WriteLine("server: " & var)
        End Sub

        Public Sub logError(ByRef Ex As Exception, ByRef ObjectThrowingError As Object) Implements msHost.logError
            Console.WriteLine("error: " & Ex.Message)
        End Sub

        Public Sub SendClientMessage(ByVal msg As String, ByVal data As String) Implements msHost.SendClientMessage
            Console.WriteLine("client: " & msg & " " & data)
        End Sub
    End Class

    ''' <summary>
    ''' Arguments: the script file, then the bot's name (default "Bot").
    ''' </summary>
    Public Sub Main(ByVal args() As String)
        Dim Host As New ConsoleHost(If(args.Length > 1, args(1), "Bot"))
        Dim Plugin As New BaseClass
        Plugin.Initialize(Host)
        Plugin.Page = New Monkeyspeak.Page(IO.File.ReadAllText(args(0)))
        Plugin.Start()
        Console.WriteLine(Plugin.Name & " " & Plugin.Version & ": " & Plugin.Description)
        Dim Line As String = Console.ReadLine()
        Do Until Line Is Nothing
            Host.Data = Line
            Console.WriteLine("MessagePump: " & Plugin.MessagePump(Line))
            Line = Console.ReadLine()
        Loop
    End Sub

End Module
