Imports System.IO

''' <summary>
''' Help and licence agreement viewer. The help files are PDFs of the help folder named
''' "&lt;language&gt;-&lt;helpContextID&gt;" (fr-0011.pdf); no control of the program shows a PDF, so
''' each one opens in the system's PDF reader, the way the UseExternalPDF option asks for it.
''' In EULA mode the window asks the user to agree or not, and approved keeps the answer.
''' </summary>
Partial Public Class frmOnlineHelp
    Inherits System.Windows.Forms.Form

    ''' <summary>True once the user agreed to the agreement shown by ShowEulaMode.</summary>
    Public approved As Boolean = False
    Private eulaFile As String = ""
    Private answered As Boolean = False

    ''' <summary>
    ''' Opens the help file of the current language for this context ("0011.pdf" gives
    ''' fr-0011.pdf in French). A missing file opens nothing: its help button is hidden anyway.
    ''' </summary>
    Public Sub SetHelp(helpFile As String)
        Dim fileName As String = Path.Combine(GetHelpPath(), GetLanguagePrefix() & "-" & helpFile)
        If File.Exists(fileName) Then ExternalReaderOpen(fileName)
    End Sub

    ''' <summary>
    ''' Shows the licence agreement in the external reader and waits, modal, for the user's
    ''' answer: approved is True only when "I agree" was clicked.
    ''' </summary>
    Public Sub ShowEulaMode(eulaFilePath As String)
        approved = False
        answered = False
        eulaFile = eulaFilePath
        SetLanguage()
        ExternalReaderOpen(eulaFile)
        ShowDialog()
    End Sub

    Private Sub SetLanguage()
        Me.Text = apiMessages_2124
        lblInfo.Text = apiMessages_2121 & vbCrLf & apiMessages_2123
        btnExternalReader.Text = apiMessages_1868
        btnAgree.Text = apiMessages_2118
        btnDisagree.Text = apiMessages_2119
    End Sub

    ''' <summary>
    ''' The system's reader: the file itself through the shell on Windows, xdg-open elsewhere
    ''' (Mono's shell start does not open documents). Paths written with "\" are made local.
    ''' </summary>
    Friend Shared Sub ExternalReaderOpen(fileName As String)
        fileName = fileName.Replace("\", Path.DirectorySeparatorChar)
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start(New ProcessStartInfo("xdg-open", """" & fileName & """") With {.UseShellExecute = False})
            Else
                Process.Start(fileName)
            End If
        Catch ex As Exception
            MsgBox(apiMessages_898 & vbCrLf & fileName & vbCrLf & apiMessages_899 & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, apiMessages_1527)
        End Try
    End Sub

    Private Sub btnExternalReader_Click(sender As Object, e As EventArgs) Handles btnExternalReader.Click
        ExternalReaderOpen(eulaFile)
    End Sub

    Private Sub btnAgree_Click(sender As Object, e As EventArgs) Handles btnAgree.Click
        approved = True
        answered = True
        Hide()
    End Sub

    Private Sub btnDisagree_Click(sender As Object, e As EventArgs) Handles btnDisagree.Click
        approved = False
        answered = True
        Hide()
    End Sub

    ''' <summary>The window stays until the user agreed or not (apiMessages_2122).</summary>
    Private Sub frmOnlineHelp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing AndAlso Not answered Then
            e.Cancel = True
            MsgBox(apiMessages_2122, MsgBoxStyle.Information, apiMessages_2124)
        End If
    End Sub
End Class
