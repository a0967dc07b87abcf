Imports System.Reflection
Imports System.Text.RegularExpressions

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

#Region "Mono"
    ' Under Mono the box draws a back colour but its SelectionBackColor sets none, and its RTF
    ' neither writes nor reads a highlight; it writes no paragraph alignment (it reads it); it
    ' writes a character past U+00FF as \' and its code (\'2014, read back as \'20 and "14"); it
    ' ends its RTF with a \par that it reads back as one more line; its ZoomFactor draws nothing
    ' bigger; it keeps no SelectionCharOffset (exponent, index) and writes and reads no \up, \dn; it
    ' reads \fsN as N \ 2 points; where text is deleted in a line, its runs that differ by their back
    ' colour alone may merge, and a last run no longer than the text deleted joins the run before it.
    ' There, the highlight is put on the text through Mono's document (FormatText) and kept here too
    ' (highlights, given back to the lines changed), the offsets are
    ' kept here (offsets, following the text typed), Rtf and SelectedRtf write such characters as
    ' \uN and write the alignments and the \highlight, \up and \dn words (and read these)
    ' themselves, Rtf drops the last \par, puts back the half point of the sizes it reads, and the
    ' zoom scales the fonts shown (Rtf writes and reads the sizes at 100 %).
    Private Shared ReadOnly monoBox As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing
    Private Const internalMembers As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
    Private zoom As Single = 1
    ' The offset (pixels) of each character of offsetsText, the text when they were last followed; Nothing for none.
    Private offsets As List(Of Integer)
    Private offsetsText As String
    ' The highlight of each character of offsetsText once one is given (Color.Empty: none); Nothing for none.
    Private highlights As List(Of Color)
    ' Groups whose words are no text: the tables, the document's information, pictures.
    Private Shared ReadOnly skippedGroups As New HashSet(Of String) From {"fonttbl", "colortbl", "stylesheet", "info", "pict", "object", "listtable", "listoverridetable"}
    ' Words that stand for one character of the text.
    Private Shared ReadOnly characterWords As New HashSet(Of String) From {"par", "line", "tab", "emdash", "endash", "bullet", "lquote", "rquote", "ldblquote", "rdblquote", "u"}
    Private Shared ReadOnly rtfToken As New Regex("\\([a-z]+)(-?\d+)? ?|\\'([0-9a-fA-F]{2})|\\(.)|([{}])|[\r\n]|.", RegexOptions.Singleline)

    Public Shadows Property Rtf As String
        Get
            If Not monoBox Then Return MyBase.Rtf
            Dim content As String = MyBase.Rtf
            ' Mono's closing \par (none once the end of the text has been replaced: the text then closes it)
            Dim lastPar As Match = Regex.Match(content, "\\par(?![a-z])(?=\s*\}\s*$)")
            If lastPar.Success Then content = content.Remove(lastPar.Index, lastPar.Length)
            ' Mono cuts a size down to whole half points (10.5 points may give \fs20): half of one is put back
            If zoom <> 1 Then content = FontSizesScale(content, 1 / zoom, 0.5)
            Return MonoRtfComplete(WideCharactersMend(content, Text), 0, TextLength)
        End Get
        Set(value As String)
            offsets = Nothing
            highlights = Nothing
            MyBase.Rtf = If(monoBox And zoom <> 1, FontSizesScale(value, zoom, 0), value)
            If monoBox Then HighlightsApply(value, 0)
        End Set
    End Property

    Public Shadows Property SelectedRtf As String
        Get
            Return If(monoBox, MonoRtfComplete(WideCharactersMend(MyBase.SelectedRtf, SelectedText), SelectionStart, SelectionLength), MyBase.SelectedRtf)
        End Get
        Set(value As String)
            Dim first As Integer = SelectionStart
            MyBase.SelectedRtf = value
            If monoBox Then HighlightsApply(value, first)
        End Set
    End Property

    ''' <summary>The highlight of the selection (of its first character); the box's BackColor for none.</summary>
    Public Shadows Property SelectionBackColor As Color
        Get
            If Not monoBox Then Return MyBase.SelectionBackColor
            Dim back As Color = MonoBackAt(SelectionStart)
            Return If(back.IsEmpty, BackColor, back)
        End Get
        Set(value As Color)
            If Not monoBox Then
                MyBase.SelectionBackColor = value
            Else
                MonoBackSet(SelectionStart, SelectionLength, If(value.ToArgb() = BackColor.ToArgb(), Color.Empty, value))
            End If
        End Set
    End Property

    ''' <summary>The rise (above 0) or drop of the selection (of its first character), in pixels.</summary>
    Public Shadows Property SelectionCharOffset As Integer
        Get
            If Not monoBox Then Return MyBase.SelectionCharOffset
            If offsets Is Nothing Then Return 0
            OffsetsFollowText()
            Return If(SelectionStart < offsets.Count, offsets(SelectionStart), 0)
        End Get
        Set(value As Integer)
            If Not monoBox Then
                MyBase.SelectionCharOffset = value
                Return
            End If
            OffsetsFollowText()
            For i As Integer = SelectionStart To Math.Min(SelectionStart + SelectionLength, offsets.Count) - 1
                offsets(i) = value
            Next
        End Set
    End Property

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        If offsets IsNot Nothing Then OffsetsFollowText()
        MyBase.OnTextChanged(e)
    End Sub

    ''' <summary>
    ''' The offsets follow the text changed since: what is typed takes the offset of the character before it. So do the
    ''' highlights, but what replaces text takes the highlight of its first character, and what starts a line that of
    ''' the character after it; Mono's document gets them back in the lines changed.
    ''' </summary>
    Private Sub OffsetsFollowText()
        Dim now As String = Text
        If offsets Is Nothing Then
            offsets = New List(Of Integer)(New Integer(now.Length - 1) {})
        Else
            Dim head As Integer = 0, tail As Integer = 0
            While head < now.Length AndAlso head < offsetsText.Length AndAlso now(head) = offsetsText(head)
                head += 1
            End While
            While tail < now.Length - head AndAlso tail < offsetsText.Length - head AndAlso now(now.Length - 1 - tail) = offsetsText(offsetsText.Length - 1 - tail)
                tail += 1
            End While
            Dim removed As Integer = offsetsText.Length - head - tail, added As Integer = now.Length - head - tail
            offsets.RemoveRange(head, removed)
            offsets.InsertRange(head, Enumerable.Repeat(If(head > 0, offsets(head - 1), 0), added))
            ' The whole text replaced (Text, Clear) has the highlights that Mono's document gives it: none
            If head = 0 And tail = 0 Then highlights = Nothing
            If highlights IsNot Nothing And removed + added > 0 Then
                Dim back As Color = If(head < highlights.Count AndAlso (removed > 0 OrElse head = 0 OrElse now(head - 1) = vbLf), highlights(head), If(head > 0, highlights(head - 1), Color.Empty))
                highlights.RemoveRange(head, removed)
                highlights.InsertRange(head, Enumerable.Repeat(back, added))
                offsetsText = now
                ' Each run of the lines changed whose highlight Mono's document lost
                Dim pos As Integer = now.LastIndexOf(ControlChars.Lf, Math.Max(head - 1, 0)) + 1
                Dim lineEnd As Integer = now.IndexOf(ControlChars.Lf, head + added)
                If lineEnd < 0 Then lineEnd = now.Length - 1
                While pos <= lineEnd
                    Dim runEnd As Integer = pos
                    While runEnd <= lineEnd AndAlso highlights(runEnd) = highlights(pos) AndAlso MonoBackAt(runEnd).ToArgb() <> highlights(runEnd).ToArgb()
                        runEnd += 1
                    End While
                    If runEnd > pos Then MonoBackSet(pos, runEnd - pos, highlights(pos))
                    pos = Math.Max(runEnd, pos + 1)
                End While
            End If
        End If
        offsetsText = now
    End Sub

    Public Shadows Property ZoomFactor As Single
        Get
            Return If(monoBox, zoom, MyBase.ZoomFactor)
        End Get
        Set(value As Single)
            If Not monoBox Then
                MyBase.ZoomFactor = value
            ElseIf value > 0 And value <> zoom Then
                Dim content As String = Rtf
                Dim selStart As Integer = SelectionStart, selLength As Integer = SelectionLength
                zoom = value
                Rtf = content
                [Select](selStart, selLength)
            End If
        End Set
    End Property

    ''' <summary>The factor between the font sizes shown and those of the text (the zoom under Mono, else 1).</summary>
    Public ReadOnly Property FontScale As Single
        Get
            Return If(monoBox, zoom, 1)
        End Get
    End Property

    Private Shared Function FontSizesScale(content As String, factor As Single, added As Single) As String
        Return Regex.Replace(content, "\\fs(\d+)", Function(m) "\fs" & Math.Max(1, CInt(Math.Round((CInt(m.Groups(1).Value) + added) * factor))))
    End Function

    Private Shared Function Internal(target As Object, name As String) As Object
        Return target.GetType().GetProperty(name, internalMembers).GetValue(target)
    End Function

    ''' <summary>Mono's place of a character: its document, line, tag and place in the line.</summary>
    Private Function MonoCharAt(index As Integer) As Object()
        Dim document As Object = GetType(TextBoxBase).GetField("document", internalMembers).GetValue(Me)
        Dim place As Object() = {index, Nothing, Nothing, 0}
        document.GetType().GetMethod("CharIndexToLineTag", internalMembers).Invoke(document, place)
        place(0) = document
        Return place
    End Function

    ''' <summary>Mono's run (tag) that holds a character.</summary>
    Private Function MonoTagAt(index As Integer) As Object
        Dim tag As Object = MonoCharAt(index)(2)
        ' A tag of no length may stand before the one that holds the character.
        While CInt(Internal(tag, "Length")) = 0 AndAlso Internal(tag, "Next") IsNot Nothing
            tag = Internal(tag, "Next")
        End While
        Return tag
    End Function

    Private Function MonoBackAt(index As Integer) As Color
        If index >= TextLength Then Return Color.Empty
        Return CType(Internal(MonoTagAt(index), "BackColor"), Color)
    End Function

    ''' <summary>Gives the characters from first on a back colour (Color.Empty: none), line by line.</summary>
    Private Sub MonoBackSet(first As Integer, count As Integer, back As Color)
        OffsetsFollowText()
        If highlights Is Nothing Then highlights = New List(Of Color)(New Color(offsets.Count - 1) {})
        For i As Integer = first To first + count - 1
            highlights(i) = back
        Next
        Dim pos As Integer = first
        While pos < first + count
            Dim place As Object() = MonoCharAt(pos)
            Dim chunkEnd As Integer = pos + 1
            While chunkEnd < first + count AndAlso MonoCharAt(chunkEnd)(1) Is place(1)
                chunkEnd += 1
            End While
            Dim document As Object = place(0)
            Dim backOnly As Object = [Enum].Parse(document.GetType().Assembly.GetType("System.Windows.Forms.FormatSpecified"), "BackColor")
            Dim lineStart As Integer = CInt(place(3)) + 1
            document.GetType().GetMethod("FormatText", internalMembers).Invoke(document, {place(1), lineStart, place(1), lineStart + chunkEnd - pos, Nothing, Color.Empty, back, backOnly})
            pos = chunkEnd
        End While
        Invalidate()
    End Sub

    ''' <summary>
    ''' Walks an RTF: visit gets each token (its place and length, its control word or "{" "}", its
    ''' parameter) with the place in the text of the character it stands for (-1 for none). The
    ''' words of the tables and of the ignorable groups ({\* ...}) are not visited. Given the text the
    ''' RTF stands for, a character past U+00FF written as Mono writes it (\' and all the digits of
    ''' its code: \'2014) is one token.
    ''' </summary>
    Private Shared Sub RtfWalk(content As String, visit As Action(Of Integer, Integer, String, Integer, Integer), Optional text As String = Nothing)
        Dim textIndex As Integer = 0, depth As Integer = 0, skipFrom As Integer = 0, toSkip As Integer = 0
        Dim pos As Integer = 0
        While pos < content.Length
            Dim tokenMatch As Match = rtfToken.Match(content, pos)
            Dim length As Integer = tokenMatch.Length
            Dim word As String = tokenMatch.Groups(1).Value
            Dim isCharacter As Boolean = False
            If tokenMatch.Groups(5).Success Then
                word = tokenMatch.Value
                If word = "{" Then
                    depth += 1
                    Dim nextWord As Match = rtfToken.Match(content, tokenMatch.Index + 1)
                    If skipFrom = 0 And nextWord.Success AndAlso (nextWord.Value = "\*" Or skippedGroups.Contains(nextWord.Groups(1).Value)) Then skipFrom = depth
                End If
            ElseIf tokenMatch.Groups(4).Success Then
                ' \- and \* stand for no character; a backslash before a line end is \par.
                word = ""
                isCharacter = tokenMatch.Groups(4).Value <> "-" And tokenMatch.Groups(4).Value <> "*"
            ElseIf word = "" Then
                isCharacter = tokenMatch.Groups(3).Success Or (tokenMatch.Value <> vbCr And tokenMatch.Value <> vbLf)
                If tokenMatch.Groups(3).Success AndAlso text IsNot Nothing AndAlso skipFrom = 0 AndAlso textIndex < text.Length AndAlso AscW(text(textIndex)) > 255 Then
                    Dim code As String = Hex(AscW(text(textIndex)))
                    If String.Compare(content, tokenMatch.Index + 2, code, 0, code.Length, StringComparison.OrdinalIgnoreCase) = 0 Then length = 2 + code.Length
                End If
            Else
                isCharacter = characterWords.Contains(word)
            End If
            If skipFrom = 0 Or word = "{" Or word = "}" Then
                ' The characters that follow \uN stand for it in older readers.
                If isCharacter And toSkip > 0 And word = "" Then
                    toSkip -= 1
                    isCharacter = False
                End If
                visit(tokenMatch.Index, length, word, If(tokenMatch.Groups(2).Success, CInt(tokenMatch.Groups(2).Value), 0), If(isCharacter And skipFrom = 0, textIndex, -1))
                If isCharacter And skipFrom = 0 Then textIndex += 1
                If word = "u" Then toSkip = 1
            End If
            If word = "}" Then
                If skipFrom = depth Then skipFrom = 0
                depth -= 1
            End If
            pos = tokenMatch.Index + length
        End While
    End Sub

    ''' <summary>Mono's RTF of the text given, each character past U+00FF written \uN? as RTF wants it.</summary>
    Private Shared Function WideCharactersMend(content As String, text As String) As String
        Dim result As New System.Text.StringBuilder
        Dim copied As Integer = 0
        RtfWalk(content, Sub(at, length, word, param, textIndex)
                             If textIndex < 0 OrElse textIndex >= text.Length OrElse AscW(text(textIndex)) <= 255 OrElse content(at + 1) <> "'"c Then Return
                             Dim code As Integer = AscW(text(textIndex))
                             result.Append(content, copied, at - copied).Append("\u" & If(code > 32767, code - 65536, code) & "?")
                             copied = at + length
                         End Sub, text)
        Return result.Append(content, copied, content.Length - copied).ToString()
    End Function

    Private Shared Function ColorTableRead(content As String) As List(Of Color)
        Dim colors As New List(Of Color)
        Dim table As Match = Regex.Match(content, "\{\\colortbl\s?([^}]*)\}")
        If Not table.Success Then Return colors
        For Each entry As String In table.Groups(1).Value.Split(";"c)
            Dim part As Func(Of String, Integer) = Function(name) CInt(Val(Regex.Match(entry, "\\" & name & "(\d+)").Groups(1).Value))
            colors.Add(If(entry.Trim().Length = 0, Color.Empty, Color.FromArgb(part("red"), part("green"), part("blue"))))
        Next
        Return colors
    End Function

    ''' <summary>
    ''' Puts the highlights (\highlightN, \cbN: colours of its table), the offsets (\upN, \dnN: half
    ''' points) and the sizes of an odd number of half points (\fsN) of an RTF on the text it gave from first on.
    ''' </summary>
    Private Sub HighlightsApply(content As String, first As Integer)
        Dim table As List(Of Color) = ColorTableRead(content)
        Dim backs As New Stack(Of Tuple(Of Color, Integer, Integer))
        Dim current As Color = Color.Empty, runStart As Integer = -1, runColor As Color, total As Integer = 0
        Dim runs As New List(Of Tuple(Of Integer, Integer, Color))
        Dim rise As Integer = 0, rises As New Dictionary(Of Integer, Integer)
        Dim size As Integer = 24, halves As New Dictionary(Of Integer, Integer)
        RtfWalk(content, Sub(at, length, word, param, textIndex)
                             Select Case word
                                 Case "{" : backs.Push(Tuple.Create(current, rise, size))
                                 Case "}"
                                     If backs.Count > 0 Then
                                         current = backs.Peek().Item1
                                         size = backs.Peek().Item3
                                         rise = backs.Pop().Item2
                                     End If
                                 Case "highlight", "cb" : current = If(param > 0 And param < table.Count, table(param), Color.Empty)
                                 Case "up" : rise = param
                                 Case "dn" : rise = -param
                                 Case "fs" : size = param
                                 Case "plain"
                                     current = Color.Empty
                                     rise = 0
                                     size = 24
                             End Select
                             If textIndex < 0 Then Return
                             If rise <> 0 Then rises(textIndex) = CInt(rise / 1.5)
                             If size Mod 2 = 1 And first + textIndex < TextLength Then halves(textIndex) = size
                             total = textIndex + 1
                             If runStart >= 0 And current <> runColor Then
                                 runs.Add(Tuple.Create(runStart, textIndex - runStart, runColor))
                                 runStart = -1
                             End If
                             If runStart < 0 And Not current.IsEmpty Then
                                 runStart = textIndex
                                 runColor = current
                             End If
                         End Sub)
        If runStart >= 0 Then runs.Add(Tuple.Create(runStart, total - runStart, runColor))
        ' The text given takes the highlights of its RTF alone
        If highlights IsNot Nothing Then MonoBackSet(first, Math.Min(total, TextLength - first), Color.Empty)
        For Each run In runs
            MonoBackSet(first + run.Item1, Math.Min(run.Item2, TextLength - first - run.Item1), run.Item3)
        Next
        ' The half point that Mono drops from the sizes it reads, given to each run of its document that has one, from
        ' the last (the runs before keep their place)
        Dim selStart As Integer = SelectionStart, selLength As Integer = SelectionLength
        For Each half In halves.Reverse()
            Dim tag As Object = MonoTagAt(first + half.Key), runEnd As Integer = half.Key + 1
            If halves.ContainsKey(half.Key - 1) AndAlso halves(half.Key - 1) = half.Value AndAlso MonoTagAt(first + half.Key - 1) Is tag Then Continue For
            While halves.ContainsKey(runEnd) AndAlso halves(runEnd) = half.Value AndAlso MonoTagAt(first + runEnd) Is tag
                runEnd += 1
            End While
            Dim tagFont As Font = CType(Internal(tag, "Font"), Font)
            [Select](first + half.Key, runEnd - half.Key)
            SelectionFont = New Font(tagFont.FontFamily, CSng(half.Value / 2 * zoom), tagFont.Style)
        Next
        If halves.Count > 0 Then [Select](selStart, selLength)
        If rises.Count = 0 And offsets Is Nothing Then Return
        OffsetsFollowText()
        For i As Integer = first To Math.Min(first + total, offsets.Count) - 1
            offsets(i) = If(rises.ContainsKey(i - first), rises(i - first), 0)
        Next
    End Sub

    ''' <summary>
    ''' Mono's RTF of count characters from first, with what Mono leaves out: their highlights (the
    ''' colours added to its table), their offsets (\up, \dn in half points) and the alignment of each paragraph.
    ''' </summary>
    Private Function MonoRtfComplete(content As String, first As Integer, count As Integer) As String
        Dim backs(count - 1) As Integer
        If offsets IsNot Nothing Then OffsetsFollowText()
        Dim rises As Integer() = Enumerable.Range(first, count).Select(Function(i) If(offsets IsNot Nothing AndAlso i < offsets.Count, CInt(offsets(i) * 1.5), 0)).ToArray()
        Dim alignments As New Dictionary(Of Integer, HorizontalAlignment)
        Dim boxText As String = Text
        Dim selStart As Integer = SelectionStart, selLength As Integer = SelectionLength
        For i As Integer = 0 To count - 1
            Dim back As Color = MonoBackAt(first + i)
            If Not back.IsEmpty Then backs(i) = back.ToArgb()
            If first + i = 0 OrElse boxText(first + i - 1) = vbLf Then
                [Select](first + i, 0)
                alignments(i) = SelectionAlignment
            End If
        Next
        [Select](selStart, selLength)
        If alignments.Values.All(Function(a) a = HorizontalAlignment.Left) Then alignments.Clear()
        Dim colors As List(Of Integer) = backs.Where(Function(b) b <> 0).Distinct().ToList()
        If colors.Count = 0 And alignments.Count = 0 And rises.All(Function(r) r = 0) Then Return content

        ' The table keeps its colours; the highlights follow them.
        Dim entries As String = String.Concat(colors.Select(Function(c) String.Format("\red{0}\green{1}\blue{2};", Color.FromArgb(c).R, Color.FromArgb(c).G, Color.FromArgb(c).B)))
        Dim firstEntry As Integer = 1
        Dim table As Match = Regex.Match(content, "\{\\colortbl\s?([^}]*)\}")
        If table.Success Then
            firstEntry = table.Groups(1).Value.Count(Function(c) c = ";"c)
            content = content.Insert(table.Index + table.Length - 1, entries)
        ElseIf colors.Count > 0 Then
            Dim fontTable As Match = Regex.Match(content, "\{\\fonttbl(\{[^}]*\}|[^{}])*\}")
            content = content.Insert(If(fontTable.Success, fontTable.Index + fontTable.Length, content.IndexOf("{\rtf1") + 6), "{\colortbl ;" & entries & "}")
        End If

        Dim result As New System.Text.StringBuilder
        Dim copied As Integer = 0, current As Integer = 0, rise As Integer = 0
        RtfWalk(content, Sub(at, length, word, param, textIndex)
                             If textIndex < 0 OrElse textIndex >= count Then Return
                             result.Append(content, copied, at - copied)
                             copied = at
                             If alignments.ContainsKey(textIndex) Then
                                 result.Append("\pard" & If(alignments(textIndex) = HorizontalAlignment.Center, "\qc", If(alignments(textIndex) = HorizontalAlignment.Right, "\qr", "\ql")) & " ")
                             End If
                             If rises(textIndex) <> rise Then
                                 rise = rises(textIndex)
                                 result.Append(If(rise < 0, "\dn" & -rise, "\up" & rise) & " ")
                             End If
                             If backs(textIndex) = current Then Return
                             current = backs(textIndex)
                             result.Append("\highlight" & If(current = 0, 0, firstEntry + colors.IndexOf(current)) & " ")
                         End Sub)
        Return result.Append(content, copied, content.Length - copied).ToString()
    End Function
#End Region
End Class
