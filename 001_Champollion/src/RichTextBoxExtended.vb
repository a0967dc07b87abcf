''' <summary>
''' The transcription editor. A transcription file is RTF carrying the document's metadata (hex
''' text, see docInfoItem) in an ignorable group placed right after "{\rtf1":
''' {\*\chpmetadata 4142...}. Editors that do not know the group skip it (some drop it: frmMain
''' then puts the metadata it kept back).
''' </summary>
Public Class RichTextBoxExtended
    Inherits RichTextBox

    Friend Const METADATAGROUP As String = "{\*\chpmetadata "

    ''' <summary>The metadata of the loaded file, "" when it has none.</summary>
    Public metaData As String = ""

    ''' <summary>Loads an RTF file: its metadata group goes to metaData, the rest to the editor.</summary>
    Public Sub loadFileSplitMetaData(path As String)
        Dim content As String = IO.File.ReadAllText(path, System.Text.Encoding.Default)
        metaData = ""
        Dim groupStart As Integer = content.IndexOf(METADATAGROUP, StringComparison.Ordinal)
        If groupStart >= 0 Then
            Dim groupEnd As Integer = content.IndexOf("}"c, groupStart)
            If groupEnd > groupStart Then
                metaData = content.Substring(groupStart + METADATAGROUP.Length, groupEnd - groupStart - METADATAGROUP.Length).Trim()
                content = content.Remove(groupStart, groupEnd - groupStart + 1)
            End If
        End If
        Me.Rtf = content
    End Sub
End Class
