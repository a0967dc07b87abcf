Imports System.IO

Partial Public Module modMain

#Region "Help files"
    ''' <summary>
    ''' Folder of the help PDFs: "help" beside the program's own file (the build lays the files
    ''' out there).
    ''' </summary>
    Public Function GetHelpPath() As String
        Return Path.Combine(Path.GetDirectoryName(GetType(modMain).Assembly.Location), "help")
    End Function

    ''' <summary>
    ''' Fills helpList with the names of the help files present ("fr-0011.pdf"), which show or
    ''' hide the help buttons. The program's start calls it once.
    ''' </summary>
    Public Sub HelpListBuild()
        helpList = New List(Of String)
        If Not Directory.Exists(GetHelpPath()) Then Exit Sub
        For Each helpFile As String In Directory.GetFiles(GetHelpPath(), "*.pdf")
            helpList.Add(Path.GetFileName(helpFile))
        Next
    End Sub
#End Region

End Module
