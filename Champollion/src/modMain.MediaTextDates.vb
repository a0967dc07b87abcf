Imports System.IO
Imports System.Text
Imports System.Globalization

''' <summary>Helpers on media, text, values, dates and timing.</summary>
Partial Public Module modMain

#Region "Media"
    ' Files that MediaListBuild takes as media.
    Private ReadOnly mediaExtensions() As String = {".bmp", ".gif", ".jpg", ".jpeg", ".png", ".tif", ".tiff"}

    ''' <summary>
    ''' Lists the images of a folder (folder ends with its separator, as callers give it), sorted by
    ''' name; mediaList is Nothing when the folder holds none.
    ''' </summary>
    Public Sub MediaListBuild(ByRef mediaList() As mediaItem, folder As String)
        Dim found As New List(Of mediaItem)
        If Directory.Exists(folder) Then
            For Each f As String In Directory.GetFiles(folder)
                If mediaExtensions.Contains(Path.GetExtension(f).ToLowerInvariant) Then
                    found.Add(New mediaItem(folder & Path.GetFileName(f)))
                End If
            Next
        End If
        If found.Count = 0 Then
            mediaList = Nothing
        Else
            mediaList = found.ToArray
            Array.Sort(mediaList, New mediaItemComparer(0, True))
        End If
    End Sub

    ''' <summary>
    ''' Checks that a file can be opened as an image: 0 when it can, -1 when the file does not
    ''' exist (any more), -2 when it is not an image. The two flags are those of Image.FromStream.
    ''' </summary>
    Public Function tryPicture(fileName As String, useEmbeddedColorManagement As Boolean, validateImageData As Boolean) As Integer
        If Not File.Exists(fileName) Then Return -1
        Try
            Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using img As Image = Image.FromStream(fs, useEmbeddedColorManagement, validateImageData)
                End Using
            End Using
            Return 0
        Catch ex As Exception
            Return -2
        End Try
    End Function

    ''' <summary>True when the file starts as a PDF document does ("%PDF").</summary>
    Public Function IsAPdfDocument(fileName As String) As Boolean
        If Not File.Exists(fileName) Then Return False
        Dim head(3) As Byte
        Using fs As New FileStream(fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            If fs.Read(head, 0, 4) < 4 Then Return False
        End Using
        Return Encoding.ASCII.GetString(head) = "%PDF"
    End Function
#End Region

#Region "Text"
    ' Characters Windows refuses in a file name.
    Private ReadOnly illegalFileCharacters As String = "\/:*?""<>|"

    Private Function RemoveDiacritics(text As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In text.Normalize(NormalizationForm.FormD)
            If CharUnicodeInfo.GetUnicodeCategory(c) <> UnicodeCategory.NonSpacingMark Then sb.Append(c)
        Next
        Return sb.ToString.Normalize(NormalizationForm.FormC)
    End Function

    ''' <summary>
    ''' Upper case without accents, single spaces, trimmed ("février" gives "FEVRIER"). With
    ''' hyphensToSpaces, "-" becomes a space; dates keep it (it separates numbers there).
    ''' </summary>
    Public Function DateNormalize(text As String, hyphensToSpaces As Boolean) As String
        Dim result As String = RemoveDiacritics(If(text, "")).ToUpper
        If hyphensToSpaces Then result = result.Replace("-", " ")
        While result.Contains("  ")
            result = result.Replace("  ", " ")
        End While
        Return result.Trim
    End Function

    ''' <summary>Search key of a city or language name: "Saint-Étienne" gives "SAINT ETIENNE".</summary>
    Public Function CityNameNormalize(name As String) As String
        Return DateNormalize(name, True)
    End Function

    ''' <summary>Removes the accents of a file name, keeping its case.</summary>
    Public Function FileNameNormalize(fileName As String) As String
        Return RemoveDiacritics(fileName)
    End Function

    Public Function RemoveIllegalFileCharacters(fileName As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In fileName
            If AscW(c) >= 32 AndAlso illegalFileCharacters.IndexOf(c) < 0 Then sb.Append(c)
        Next
        Return sb.ToString
    End Function

    Public Function IsFilenameOK(fileName As String) As Boolean
        Return Trim(fileName) <> "" AndAlso RemoveIllegalFileCharacters(fileName) = fileName
    End Function

    ''' <summary>
    ''' Upper case for the first letter; with eachPart, for the first letter of each
    ''' comma-separated part ("old norse, norn" gives "Old norse, Norn").
    ''' </summary>
    Public Function CapitalizeFirstLetter(text As String, eachPart As Boolean) As String
        If String.IsNullOrEmpty(text) Then Return ""
        Dim chars() As Char = text.ToCharArray
        Dim atStart As Boolean = True
        For i As Integer = 0 To chars.Length - 1
            If atStart AndAlso Not Char.IsWhiteSpace(chars(i)) Then
                chars(i) = Char.ToUpper(chars(i))
                atStart = False
            ElseIf eachPart AndAlso chars(i) = ","c Then
                atStart = True
            End If
        Next
        Return New String(chars)
    End Function

    ''' <summary>
    ''' Text of a database field for display: "" for a null, its comma-separated parts trimmed
    ''' and joined by separator.
    ''' </summary>
    Public Function DBFieldFormat(value As Object, separator As String) As String
        If IsNothing(value) OrElse IsDBNull(value) Then Return ""
        Dim parts = CStr(value).Split(","c).Select(Function(p) p.Trim).Where(Function(p) p <> "")
        Return String.Join(separator, parts)
    End Function

    ''' <summary>A CSV cell (";" separated files): the value in double quotes, its quotes doubled.</summary>
    Public Function CSVEncapsulate(value As String) As String
        Return Chr(34) & If(value, "").Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34)
    End Function

    ''' <summary>
    ''' A fixed-width field of the licence stamp: the text, a Chr(8) end mark, then spaces up to
    ''' length (the text is cut to length - 1).
    ''' </summary>
    Public Function StringRefill(text As String, length As Integer) As String
        Dim body As String = If(text, "")
        If body.Length > length - 1 Then body = body.Substring(0, length - 1)
        Return (body & Chr(8)).PadRight(length)
    End Function

    Public Function IsEmailIdValid(mail As String) As Boolean
        Return Not IsNothing(mail) AndAlso Text.RegularExpressions.Regex.IsMatch(mail.Trim, "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    Public Function FileSizeFormat(size As Long) As String
        If size < 1024 Then Return Format(size, "0") & " o"
        If size < 1024L * 1024 Then Return Format(size / 1024, "0.0") & " Ko"
        If size < 1024L * 1024 * 1024 Then Return Format(size / (1024 * 1024), "0.0") & " " & apiMessages_23
        Return Format(size / (1024L * 1024 * 1024), "0.00") & " Go"
    End Function

    ''' <summary>The colour as eight hexadecimal digits, AARRGGBB.</summary>
    Public Function ColorSerializeHexa(thisColor As Color) As String
        Return thisColor.ToArgb.ToString("X8")
    End Function

    ''' <summary>Two hexadecimal digits per character (as the metadata of a transcription is read).</summary>
    Public Function StringEncodeHexa(text As String) As String
        Dim sb As New StringBuilder
        For Each c As Char In If(text, "")
            sb.Append(Asc(c).ToString("X2"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>True when buffer is made of pairs of hexadecimal digits (metadata of a transcription).</summary>
    Public Function IsValidHexaBuffer(buffer As String) As Boolean
        If IsNothing(buffer) OrElse buffer.Length Mod 2 <> 0 Then Return False
        For Each c As Char In buffer
            If Not Uri.IsHexDigit(c) Then Return False
        Next
        Return True
    End Function

    ''' <summary>Two-letter code of the interface language, which prefixes the help files ("fr-0011.pdf").</summary>
    Public Function GetLanguagePrefix() As String
        Select Case mainLanguage
            Case languages.english : Return "en"
            Case languages.spanish : Return "es"
            Case languages.german : Return "de"
            Case Else : Return "fr"
        End Select
    End Function
#End Region

#Region "Dates and timing"
    ''' <summary>A date as sortable text, 2024_03_07_09_05_02_045 (as the log writes it).</summary>
    Public Function DateTimeSerialize(thisDate As Date) As String
        Return ChpExt.ChpExtUtils.ToSortingDate(thisDate)
    End Function

    ''' <summary>Reads back DateTimeSerialize; Date.MinValue for any other text.</summary>
    Public Function DateTimeUnserialize(text As String) As Date
        Dim p() As String = If(text, "").Split("_"c)
        If p.Length <> 7 Then Return Date.MinValue
        Try
            Return New Date(CInt(p(0)), CInt(p(1)), CInt(p(2)), CInt(p(3)), CInt(p(4)), CInt(p(5)), CInt(p(6)))
        Catch ex As Exception
            Return Date.MinValue
        End Try
    End Function

    Public Sub ChronoStart(index As Integer)
        timers(index) = Now
    End Sub

    Public Sub ChronoStop(index As Integer)
        Console.WriteLine("Chrono {0}: {1:0} ms", index, (Now - timers(index)).TotalMilliseconds)
    End Sub
#End Region

End Module
