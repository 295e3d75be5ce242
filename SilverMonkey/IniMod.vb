' Reads and writes single key values in INI files through Nini, reloading the file on every call
' and saving it after each write.
Imports System.IO
Imports Nini.Config

Public Class IniMod
    Private source As Nini.Config.IniConfigSource
    Public Sub New()
    End Sub
    Public Function IniRead(ByVal iniFile As String, ByVal sect As String, ByVal key As String, Optional def As String = "") As String
        Dim strBuff As String = ""
        If File.Exists(iniFile) = False Then
            Return def
        End If
        Try
            ' The file is reloaded on each call, so a read sees the latest saved content; a
            ' missing section throws and ends in the Catch, returning def.
            source = New IniConfigSource(iniFile)
            strBuff = source.Configs(sect).[Get](key)
            ' In VB a missing key (Nothing) also equals "", so it returns def too.
            If strBuff = "" Then
                Return def
            End If
            Return strBuff
        Catch
            Return def
        End Try
    End Function
    Public Sub IniWrite(ByVal iniFile As String, ByVal sect As String, ByVal key As String, ByVal data As String)
        If iniFile = "" Then
            Exit Sub
        End If
        If File.Exists(iniFile) = False Then
            File.Create(iniFile).Dispose()
        End If
        source = New IniConfigSource(iniFile)
        Try
            source.AddConfig(sect)
            source.Configs(sect).[Set](key, data)
        Catch
            source.Configs(sect).[Set](key, data)
        End Try
        source.Save()
    End Sub
End Class
