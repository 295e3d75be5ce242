''' <summary>
''' Holds a shared folder path available to the whole program.
''' </summary>
Module Module1

    ''' <summary>
    ''' Built from the user's Documents folder; the trailing backslash lets file names append
    ''' directly.
    ''' </summary>
    Public myDocs As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\Silver Monkey\"

End Module
