' A small replacement for the Monkeyspeak script engine: only the members that this project calls,
' plus New Page(script) to load a script. It reads and runs scripts for real.
Imports System.Globalization
Imports System.Text.RegularExpressions

Public Enum TriggerCategory
    Cause = 0
    Condition = 1
    Effect = 5
End Enum

Public Delegate Function TriggerHandler(ByVal reader As TriggerReader) As Boolean

Public Class Variable
    Public ReadOnly Name As String, IsConstant As Boolean
    Public Value As Object

    Friend Sub New(ByVal name As String, ByVal value As Object, ByVal isConstant As Boolean)
        Me.Name = name : Me.Value = value : Me.IsConstant = isConstant
    End Sub

    Public Sub AssignValue(ByVal value As Object)
        If IsConstant Then Throw New InvalidOperationException(Name & " is a constant")
        Me.Value = value
    End Sub
End Class

''' <summary>
''' Reads one trigger's arguments in order: {strings}, %variables and numbers.
''' </summary>
Public Class TriggerReader
    Private ReadOnly Page As Page, Args As List(Of String)
    Private Index As Integer

    Friend Sub New(ByVal page As Page, ByVal args As List(Of String))
        Me.Page = page : Me.Args = args
    End Sub

    Private Function Peek(ByVal first As Char) As Boolean
        Return Index < Args.Count AndAlso Args(Index)(0) = first
    End Function

    Private Function [Next](ByVal isKind As Boolean, ByVal kind As String) As String
        If Not isKind Then Throw New InvalidOperationException("expected " & kind & " as argument " & (Index + 1))
        Index += 1
        Return Args(Index - 1)
    End Function

    Public Function PeekVariable() As Boolean
        Return Peek("%"c)
    End Function

    Public Function PeekNumber() As Boolean
        Return Index < Args.Count AndAlso Not Peek("%"c) AndAlso Not Peek("{"c)
    End Function

    Public Function ReadNumber() As Double
        Return Double.Parse([Next](PeekNumber, "a number"), CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' With processVariables, each %variable in the string is replaced by its value; unknown ones
    ''' stay as they are.
    ''' </summary>
    Public Function ReadString(Optional ByVal processVariables As Boolean = True) As String
        Dim text As String = [Next](Peek("{"c), "a string")
        text = text.Substring(1, text.Length - 2)
        If Not processVariables Then Return text
        Return Regex.Replace(text, "%\w+", Function(m) If(Page.GetVariable(m.Value)?.Value?.ToString, m.Value))
    End Function

    Public Function ReadVariable(Optional ByVal addIfNotExist As Boolean = False) As Variable
        Dim name As String = [Next](PeekVariable, "a variable")
        Dim var As Variable = Page.GetVariable(name)
        If var Is Nothing AndAlso addIfNotExist Then var = Page.SetVariable(name, "", False)
        If var Is Nothing Then Throw New InvalidOperationException(name & " does not exist")
        Return var
    End Function
End Class

''' <summary>
''' A loaded script: blocks that each start with a cause, followed by its conditions and effects.
''' </summary>
Public Class Page
    Private Class Trigger
        Public Key As (TriggerCategory, Integer), Args As New List(Of String)
    End Class
    Private Const Tokens As String = "\((\d+):(\d+)\)|\{.*?\}|%\w+|(?<![\w.])-?\d+(?:\.\d+)?(?!\w)"
    Private ReadOnly Blocks As New List(Of List(Of Trigger))
    Private ReadOnly Handlers As New Dictionary(Of (TriggerCategory, Integer), TriggerHandler)
    Private ReadOnly Variables As New Dictionary(Of String, Variable)

    Public Sub New(ByVal script As String)
        Dim current As Trigger = Nothing
        For Each m As Match In Regex.Matches(script, Tokens)
            If m.Groups(1).Success Then
                current = New Trigger With {.Key = (CType(m.Groups(1).Value, TriggerCategory), CInt(m.Groups(2).Value))}
                If current.Key.Item1 = TriggerCategory.Cause Then Blocks.Add(New List(Of Trigger))
                If Blocks.Count = 0 Then Throw New FormatException("(" & m.Groups(1).Value & ":" & m.Groups(2).Value & ") comes before any cause")
                Blocks(Blocks.Count - 1).Add(current)
            ElseIf current IsNot Nothing Then
                current.Args.Add(m.Value)
            End If
        Next
    End Sub

    Public Sub SetTriggerHandler(ByVal category As TriggerCategory, ByVal id As Integer, ByVal handler As TriggerHandler, Optional ByVal description As String = Nothing)
        Handlers((category, id)) = handler
    End Sub

    ''' <summary>
    ''' A name without the % prefix gets it, so "NAME" is read by scripts as %NAME.
    ''' </summary>
    Public Function SetVariable(ByVal name As String, ByVal value As Object, ByVal isConstant As Boolean) As Variable
        If Not name.StartsWith("%") Then name = "%" & name
        Variables(name) = New Variable(name, value, isConstant)
        Return Variables(name)
    End Function

    Friend Function GetVariable(ByVal name As String) As Variable
        Dim var As Variable = Nothing
        Variables.TryGetValue(name, var)
        Return var
    End Function

    ''' <summary>
    ''' Runs each block whose cause has one of the ids and whose handler returns True: its
    ''' triggers in order, stopping at the first condition that returns False.
    ''' </summary>
    Public Sub Execute(ParamArray ids() As Integer)
        For Each block As List(Of Trigger) In Blocks
            If Array.IndexOf(ids, block(0).Key.Item2) < 0 OrElse Not Run(block(0)) Then Continue For
            For Each t As Trigger In block.Skip(1)
                If Not Run(t) AndAlso t.Key.Item1 = TriggerCategory.Condition Then Exit For
            Next
        Next
    End Sub

    Private Function Run(ByVal t As Trigger) As Boolean
        Dim handler As TriggerHandler = Nothing
        If Not Handlers.TryGetValue(t.Key, handler) Then Throw New KeyNotFoundException("no handler for (" & CInt(t.Key.Item1) & ":" & t.Key.Item2 & ")")
        Return handler(New TriggerReader(Me, t.Args))
    End Function
End Class

Namespace Libraries
    ''' <summary>
    ''' The base of a library of triggers; the bot's own libraries inherit it.
    ''' </summary>
    Public MustInherit Class AbstractBaseLibrary
    End Class
End Namespace
