' Declares the contract between a bot host and its plugins: a plugin gets an msHost in Initialize,
' then through it can read the dream, player and bot name, send to the server or log errors, while
' MessagePump takes server instruction strings.
Imports Monkeyspeak

Public Interface msHost
    ''' <summary>
    ''' WriteOnly, so code holding only this interface can set the page but never read it back.
    ''' </summary>
    WriteOnly Property Page As Monkeyspeak.Page
    Property Dream() As Furcadia.Net.DREAM
    Property Player() As Furcadia.Net.FURRE
    ReadOnly Property BotName() As String
    Sub start(ByRef page As Monkeyspeak.Page)
    Property Data As String
    Sub sendServer(ByRef var As String)
    Sub logError(ByRef Ex As Exception, ByRef ObjectThrowingError As Object)
    Sub SendClientMessage(ByVal msg As String, ByVal data As String)
End Interface
Public Interface msPlugin
    Sub Initialize(ByVal Host As msHost)
    ReadOnly Property Name As String
    ReadOnly Property Description As String
    ReadOnly Property Version As String
    Property enabled As Boolean
    Property Page As Monkeyspeak.Page
    Property Dream As Furcadia.Net.DREAM
    Sub Start()
    ''' <summary>
    ''' ByRef lets an implementation replace the instruction string that the caller's variable holds
    ''' after the call returns.
    ''' </summary>
    Function MessagePump(ByRef ServerInstruction As String) As Boolean
End Interface
