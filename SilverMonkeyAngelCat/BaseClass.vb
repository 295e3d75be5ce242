' Turns group-channel chat lines from the server into Monkeyspeak triggers, and adds script
' conditions and effects for reading and sending channel messages. Initialize must supply the host
' and the page must be set before Start registers the handlers. MessagePump matches each server
' line against GroupChannelFilter and, on a match, stores the speaker, channel and text. It then
' sets the host player and the MESSAGE variable and runs causes 2020 and 2021. Cause 2021 uses the
' stored ActiveChannel, but the conditions and variable effects parse msHost.Data again.
Imports SilverMonkey.Interfaces
Imports Monkeyspeak
Imports Furcadia.Net
Imports System.Text.RegularExpressions
Public Class BaseClass
    Implements msPlugin

    ''' <summary>
    ''' Capture groups as the code uses them: 2 is the img alt text, taken as the channel name; 5 is
    ''' the speaker's display name; 6 is the message text.
    ''' </summary>
    Const GroupChannelFilter = "^\(<font color='channel'><img src='(.*?)' alt='(.*?)' /><channel name='(.*?)' /> <name shortname='(.*?)'>(.*?)</name>: (.*?)</font>$"
    ''' <summary>
    ''' Written by MessagePump on each match, so ActiveChannel always holds the channel from the
    ''' most recent group-channel line.
    ''' </summary>
    Private FurreName As String, ActiveChannel As String, MessageText As String
    ''' <summary>
    ''' Set in Initialize; Start, MessagePump and the Page and Dream members all use it, so
    ''' Initialize has to run first.
    ''' </summary>
    Private msHost As SilverMonkey.Interfaces.msHost

    Public Sub Initialize(ByVal Host As SilverMonkey.Interfaces.msHost) Implements SilverMonkey.Interfaces.msPlugin.Initialize

        msHost = Host

    End Sub

    Public ReadOnly Property Name() As String Implements SilverMonkey.Interfaces.msPlugin.Name
        Get
            Return ("Angel Cat")
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements SilverMonkey.Interfaces.msPlugin.Description
        Get
            Return ("module that adds Group Channel Support")

        End Get
    End Property

    Public ReadOnly Property Version() As String Implements SilverMonkey.Interfaces.msPlugin.Version
        Get
            Dim CurrentVersion As System.Version = Reflection.Assembly.GetExecutingAssembly().GetName().Version
            Return CurrentVersion.Major & "." & CurrentVersion.Minor & "." & CurrentVersion.Build & "." & CurrentVersion.Revision
        End Get
    End Property

    Property enabled() As Boolean Implements SilverMonkey.Interfaces.msPlugin.enabled

    Public Property Page As Monkeyspeak.Page Implements SilverMonkey.Interfaces.msPlugin.Page
        Set(value As Monkeyspeak.Page)
            ' The page is stored locally and also handed to the host, so both refer to the same
            ' page.
            MSpage = value
            msHost.Page = MSpage
        End Set
        Get
            Return MSpage
        End Get
    End Property
    Private MSpage As Monkeyspeak.Page

    Public Property Dream As Furcadia.Net.DREAM Implements SilverMonkey.Interfaces.msPlugin.Dream
        Set(value As Furcadia.Net.DREAM)
            msHost.Dream = value
        End Set
        Get
            Return msHost.Dream
        End Get
    End Property


    Public Sub Start() Implements SilverMonkey.Interfaces.msPlugin.Start

        ' Skips lines spoken by the bot itself, so its own channel messages do not set off scripts
        ' again; msHost.Player was set by MessagePump just before Execute.
        Page.SetTriggerHandler(TriggerCategory.Cause, 2020, Function(reader As TriggerReader) (IsBot(msHost.Player) = False), "(0:2020) When the the bot receives a message from a group channel,")
        Page.SetTriggerHandler(TriggerCategory.Cause, 2021, Function(reader As TriggerReader)
                                                                 Dim channelName As String
                                                                 channelName = reader.ReadString(True)
                                                                 ' Compares case-insensitively after trimming, but
                                                                 ' does not strip '=' and '@', unlike conditions 2020
                                                                 ' and 2021.
                                                                 Return channelName.ToLower.Trim = ActiveChannel.ToLower.Trim And IsBot(msHost.Player) = False
                                                             End Function, "(0:2021) When the the bot receives a message from the group channel named {...},")


        ' active channel
        Page.SetTriggerHandler(TriggerCategory.Condition, 2020, Function(reader As TriggerReader)
                                                                     Dim channelName As String = reader.ReadString(True)
                                                                     ' Parses the current host data again instead of
                                                                     ' using ActiveChannel; if it does not match, group 2
                                                                     ' is empty and only a name that reduces to empty
                                                                     ' passes.
                                                                     Dim regex As New Regex(GroupChannelFilter)
                                                                     Dim match As Match = regex.Match(msHost.Data)
                                                                     Return (channelName.ToLower.Trim.Replace("=", "").Replace("@", "") = match.Groups(2).Value.ToLower.Trim.Replace("=", "").Replace("@", ""))
                                                                 End Function, "(1:2020) and the active channel is named {...},")
        Page.SetTriggerHandler(TriggerCategory.Condition, 2021, Function(reader As TriggerReader)
                                                                     Dim channelName As String = reader.ReadString(True)
                                                                     Dim regex As New Regex(GroupChannelFilter)
                                                                     Dim match As Match = regex.Match(msHost.Data)
                                                                     ' The exact negation of condition 2020, with the
                                                                     ' same normalization.
                                                                     Return (Not channelName.ToLower.Trim.Replace("=", "").Replace("@", "") = match.Groups(2).Value.ToLower.Trim.Replace("=", "").Replace("@", ""))
                                                                 End Function, "(1:2021) and the active channel is not named {...},")

        Page.SetTriggerHandler(TriggerCategory.Effect, 2021, AddressOf SendMessageChan, "(5:2021) send message {...} to channel {...}.")
        Page.SetTriggerHandler(TriggerCategory.Effect, 2022, AddressOf MessageVariable, "(5:2022) set variable %Variable to the channel message.")
        Page.SetTriggerHandler(TriggerCategory.Effect, 2023, AddressOf NameVariable, "(5:2023) set variable %Variable to the name of the active channel.")

    End Sub

    Function SendMessageChan(ByVal reader As TriggerReader) As Boolean
        Dim Message As String = reader.ReadString(True)
        Dim ChanName As String = reader.ReadString(True)
        ' The message comes first and the channel second in the trigger text. For example, channel
        ' " @Dev " and message "hi" give "`bcchat Dev hi"; case is kept.
        msHost.sendServer("`bcchat " & ChanName.Trim().Replace("=", "").Replace("@", "") & " " & Message)
        Return True
    End Function

    Function MessageVariable(ByVal reader As TriggerReader) As Boolean
        With reader
            Dim var As Variable = .ReadVariable(True)
            Dim r As New Regex(GroupChannelFilter)
            Dim m As Match = r.Match(msHost.Data)
            ' Takes group 6 of the current host data; without a match the variable gets an empty
            ' string.
            var.AssignValue(m.Groups(6).Value)
        End With
        Return True
    End Function

    Function NameVariable(ByVal reader As TriggerReader) As Boolean
        With reader
            Dim var As Variable = .ReadVariable(True)
            Dim r As New Regex(GroupChannelFilter)
            Dim m As Match = r.Match(msHost.Data)
            ' Same as MessageVariable but assigns group 2, the channel name.
            var.AssignValue(m.Groups(2).Value)
        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns True only when the line was a group-channel message and the triggers ran, and False
    ''' for other lines or after an exception has been logged.
    ''' </summary>
    Function MessagePump(ByRef ServerInstruction As String) As Boolean Implements SilverMonkey.Interfaces.msPlugin.MessagePump


        Try
            'checks to see if the data is a group Channel message.
            Dim rgx As New Regex(GroupChannelFilter) 'creates a instance of System.Text.RegularExpressions.Regex with our filter
            Dim Results As Match = rgx.Match(ServerInstruction) 'We will then check our Data against our filter
            If Results.Success Then
                'output the result
                Me.FurreName = Results.Groups(5).Value
                Me.ActiveChannel = Results.Groups(2).Value
                Me.MessageText = Results.Groups(6).Value
                ' Uses a known dream-list entry for the speaker, or a new FURRE holding only the
                ' name; the True argument also sets %NAME.
                Dim FurcEntity As FURRE = NametoFurre(Me.FurreName, True) : FurcEntity.Message = MessageText
                MSpage.SetVariable("MESSAGE", MessageText, True)
                ' The player and page are set before Execute because causes 2020 and 2021 read
                ' msHost.Player through IsBot.
                msHost.Player = FurcEntity
                msHost.Page = MSpage
                Page.Execute(2020, 2021) : Return True

            End If
        Catch ex As Exception
            msHost.logError(ex, Me)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns 0 when the next token is neither a variable nor a number, or when the variable's
    ''' value does not parse; a variable holding "12.5" gives 12.5.
    ''' </summary>
    Public Function ReadVariableOrNumber(reader As TriggerReader, Optional addIfNotExist As Boolean = False) As Double
        Dim _number As Double = 0
        'if it is a variable, read variable
        If reader.PeekVariable = True Then
            Double.TryParse(reader.ReadVariable(addIfNotExist).Value.ToString, _number)
        ElseIf reader.PeekNumber = True Then
            _number = reader.ReadNumber
        End If
        Return _number
    End Function

    Public Function IsBot(ByRef p As FURRE) As Boolean
        ' Compares short forms, so names that differ only in letter case count as the bot.
        Return (p.ShortName = ToFurcShortName(msHost.BotName))
    End Function

    Private Function fIDtoFurre(ByRef ID As UInteger) As FURRE
        For Each furries As KeyValuePair(Of UInteger, FURRE) In Furcadia.Net.DREAM.List
            If furries.Value.ID = ID Then
                Return furries.Value
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the first dream-list entry whose short name matches; with no match it returns a new
    ''' FURRE whose Name is sname. Can also store the raw name in %NAME.
    ''' </summary>
    Public Function NametoFurre(ByRef sname As String, Optional ByRef UpdateMSVariableName As Boolean = False) As FURRE
        Dim foundFurre As New FURRE
        foundFurre.Name = sname

        For Each furries As KeyValuePair(Of UInteger, FURRE) In Furcadia.Net.DREAM.List
            If furries.Value.ShortName = ToFurcShortName(sname) Then
                foundFurre = furries.Value
                Exit For
            End If
        Next
        If UpdateMSVariableName Then Page.SetVariable("%NAME", sname, True)
        Return foundFurre
    End Function

End Class
