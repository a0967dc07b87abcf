Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports ChpExt.ChpExtUtils

''' <summary>
''' User-interface helpers of modMain: skin colours, window places, list columns, label
''' alignment, tree search and the rich-text formatting used by the text editors.
''' </summary>
Partial Module modMain

    ''' <summary>Every registered window, as the skin and the main window hand them round.</summary>
    Public allForms As TopMostClass

    ''' <summary>Skin colours; the default skin is wheat with black text.</summary>
    Public currentBackColor As Color = Color.FromArgb(245, 222, 179)
    Public currentForeColor As Color = Color.Black

    ''' <summary>Toolbar icons: 0 normal (32 px), 1 large (48 px), as stored under ICONSIZE.</summary>
    Public IconSize As Integer = SecureReadRegistryInt("HKEY_CURRENT_USER\Software\Champollion", "ICONSIZE", 0)

#Region "Skin"
    ''' <summary>Text on the skin colour: white on a dark one, black otherwise.</summary>
    Public Sub SetCurrentForeColor()
        currentForeColor = ForeColorFor(currentBackColor)
    End Sub

    Private Function ForeColorFor(backColor As Color) As Color
        Return If(backColor.GetBrightness() < 0.5, Color.White, Color.Black)
    End Function

    ''' <summary>
    ''' Keeps in the Tag of each control that has none its own background colour, before any skin
    ''' is applied (a light skin puts these colours back). A form whose Tag is set is initialised.
    ''' </summary>
    Public Sub RecursiveSkinInit(thisObject As Object)
        Dim thisControl As Control = TryCast(thisObject, Control)
        If thisControl Is Nothing Then Return
        If thisControl.Tag Is Nothing Then thisControl.Tag = thisControl.BackColor
        For Each child As Control In thisControl.Controls
            RecursiveSkinInit(child)
        Next
    End Sub

    ''' <summary>
    ''' Applies a skin colour to a window, a control or a menu and all they hold. A light skin
    ''' (isLight) puts back the colours kept by RecursiveSkinInit. Controls tagged "No Access" keep
    ''' their colours, and input boxes and lists keep theirs.
    ''' </summary>
    Public Sub RecursiveSetSkin(thisObject As Object, thisColor As Color, isLight As Boolean)
        Dim foreColor As Color = If(isLight, SystemColors.ControlText, ForeColorFor(thisColor))
        If TypeOf thisObject Is ToolStripItem Then
            Dim item As ToolStripItem = thisObject
            item.BackColor = If(isLight, SystemColors.Control, thisColor)
            item.ForeColor = foreColor
            If TypeOf item Is ToolStripDropDownItem Then
                For Each subItem As ToolStripItem In CType(item, ToolStripDropDownItem).DropDownItems
                    RecursiveSetSkin(subItem, thisColor, isLight)
                Next
            End If
            Return
        End If
        Dim thisControl As Control = TryCast(thisObject, Control)
        If thisControl Is Nothing Then Return
        If TypeOf thisControl.Tag Is String AndAlso thisControl.Tag.ToString().Replace(" ", "").ToLower() = "noaccess" Then Return
        If Not (TypeOf thisControl Is TextBoxBase OrElse TypeOf thisControl Is ListControl OrElse TypeOf thisControl Is ListView OrElse
                TypeOf thisControl Is TreeView OrElse TypeOf thisControl Is UpDownBase OrElse TypeOf thisControl Is DataGridView) Then
            If isLight AndAlso TypeOf thisControl.Tag Is Color Then
                thisControl.BackColor = CType(thisControl.Tag, Color)
            Else
                thisControl.BackColor = thisColor
            End If
            thisControl.ForeColor = foreColor
        End If
        If TypeOf thisControl Is ToolStrip Then
            For Each item As ToolStripItem In CType(thisControl, ToolStrip).Items
                RecursiveSetSkin(item, thisColor, isLight)
            Next
        End If
        For Each child As Control In thisControl.Controls
            RecursiveSetSkin(child, thisColor, isLight)
        Next
    End Sub
#End Region

#Region "Windows, columns, labels, trees"
    ''' <summary>
    ''' Keeps the place and size of a window under its name (windows\left@name...). withState
    ''' also keeps whether it is maximized. A maximized or minimized window keeps its normal place.
    ''' </summary>
    Public Sub FormSaveSettings(thisForm As Form, withState As Boolean)
        Dim bounds As Rectangle = If(thisForm.WindowState = FormWindowState.Normal, thisForm.Bounds, thisForm.RestoreBounds)
        WindowsPropertyWrite(thisForm.Name, "left", bounds.Left)
        WindowsPropertyWrite(thisForm.Name, "top", bounds.Top)
        WindowsPropertyWrite(thisForm.Name, "width", bounds.Width)
        WindowsPropertyWrite(thisForm.Name, "height", bounds.Height)
        If withState Then WindowsPropertyWrite(thisForm.Name, "maximized", If(thisForm.WindowState = FormWindowState.Maximized, 1, 0))
    End Sub

    ''' <summary>Puts a window back where FormSaveSettings left it; a window never saved stays as it is.</summary>
    Public Sub FormLoadSettings(thisForm As Form)
        Dim left As Object = WindowsPropertyRead(thisForm.Name, "left")
        Dim top As Object = WindowsPropertyRead(thisForm.Name, "top")
        Dim width As Object = WindowsPropertyRead(thisForm.Name, "width")
        Dim height As Object = WindowsPropertyRead(thisForm.Name, "height")
        If left Is Nothing OrElse top Is Nothing OrElse width Is Nothing OrElse height Is Nothing Then Return
        thisForm.StartPosition = FormStartPosition.Manual
        ' Fixed-size dialogs keep their designed size.
        If thisForm.FormBorderStyle = FormBorderStyle.Sizable OrElse thisForm.FormBorderStyle = FormBorderStyle.SizableToolWindow Then
            thisForm.Size = New Size(CInt(width), CInt(height))
        End If
        thisForm.Location = New Point(CInt(left), CInt(top))
        If WindowsPropertyRead(thisForm.Name, "maximized") = 1 Then thisForm.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Keeps the width of each column, in percent of the list's width, and its order, under key.
    ''' </summary>
    Public Sub SaveColumns(thisList As ListView, key As String)
        Dim total As Integer = Math.Max(1, thisList.ClientSize.Width)
        For i As Integer = 0 To thisList.Columns.Count - 1
            WindowsPropertyWrite(key, "col" & i, CInt(thisList.Columns(i).Width * 100 / total))
            WindowsPropertyWrite(key, "order" & i, thisList.Columns(i).DisplayIndex)
        Next
    End Sub

    ''' <summary>
    ''' Sizes and orders the columns as SaveColumns kept them; defaultWidths (percent of the list's
    ''' width) serve for columns never saved. With widths {14, 10} a 500 px list gets 70 and 50.
    ''' </summary>
    Public Sub LoadColumns(thisList As ListView, key As String, defaultWidths() As Integer)
        Dim total As Integer = thisList.ClientSize.Width
        Dim count As Integer = thisList.Columns.Count
        Dim order(count - 1) As Integer
        For i As Integer = 0 To count - 1
            Dim percent As Object = WindowsPropertyRead(key, "col" & i)
            If percent Is Nothing AndAlso defaultWidths IsNot Nothing AndAlso i <= UBound(defaultWidths) Then percent = defaultWidths(i)
            If percent IsNot Nothing Then thisList.Columns(i).Width = CInt(total * CInt(percent) / 100)
            Dim position As Object = WindowsPropertyRead(key, "order" & i)
            order(i) = If(position Is Nothing, i, CInt(position))
        Next
        ' Placing the columns by rising position leaves each where it was kept.
        For position As Integer = 0 To count - 1
            Dim i As Integer = Array.IndexOf(order, position)
            If i > -1 Then thisList.Columns(i).DisplayIndex = position
        Next
    End Sub

    ''' <summary>Moves a label so that it ends at rightEdge, whatever the length of its text.</summary>
    Public Sub LeftAlignLabel(thisLabel As Label, rightEdge As Integer)
        thisLabel.Left = rightEdge - If(thisLabel.AutoSize, thisLabel.PreferredWidth, thisLabel.Width)
    End Sub

    ''' <summary>The node of that Name at any depth, or Nothing.</summary>
    Public Function GetTreeNodeFromName(nodes As TreeNodeCollection, name As String) As TreeNode
        Dim found() As TreeNode = nodes.Find(name, True)
        Return If(found.Length > 0, found(0), Nothing)
    End Function
#End Region

#Region "Rich text"
    Private Structure rtfRun
        Public start As Integer
        Public length As Integer
        Public font As Font
    End Structure

    ''' <summary>The selection cut in runs of one font (the caret alone when nothing is selected).</summary>
    Private Function RtfSelectionRuns(rtb As RichTextBox) As List(Of rtfRun)
        Dim runs As New List(Of rtfRun)
        Dim selStart As Integer = rtb.SelectionStart, selEnd As Integer = rtb.SelectionStart + rtb.SelectionLength
        If rtb.SelectionFont IsNot Nothing Then
            runs.Add(New rtfRun With {.start = selStart, .length = rtb.SelectionLength, .font = rtb.SelectionFont})
            Return runs
        End If
        Dim i As Integer = selStart
        While i < selEnd
            rtb.Select(i, 1)
            Dim runFont As Font = rtb.SelectionFont
            Dim j As Integer = i + 1
            Do While j < selEnd
                rtb.Select(j, 1)
                If Not runFont.Equals(rtb.SelectionFont) Then Exit Do
                j += 1
            Loop
            runs.Add(New rtfRun With {.start = i, .length = j - i, .font = runFont})
            i = j
        End While
        rtb.Select(selStart, selEnd - selStart)
        Return runs
    End Function

    ''' <summary>Gives each run of the selection the font made from its own, then reselects.</summary>
    Private Sub RtfSelectionFontApply(rtb As RichTextBox, runs As List(Of rtfRun), change As Func(Of Font, Font))
        Dim selStart As Integer = rtb.SelectionStart, selLength As Integer = rtb.SelectionLength
        For Each run As rtfRun In runs
            rtb.Select(run.start, run.length)
            rtb.SelectionFont = change(run.font)
        Next
        rtb.Select(selStart, selLength)
    End Sub

    ''' <summary>
    ''' Sets a style (bold, italic...) on the selection, or takes it off when all of it has it
    ''' already. Each run keeps its font, size and other styles.
    ''' </summary>
    Public Sub RtfSelectionStyleToggle(rtb As RichTextBox, style As FontStyle)
        Dim runs As List(Of rtfRun) = RtfSelectionRuns(rtb)
        Dim allHaveIt As Boolean = runs.All(Function(r) (r.font.Style And style) = style)
        RtfSelectionFontApply(rtb, runs, Function(f) New Font(f, If(allHaveIt, f.Style And Not style, f.Style Or style)))
    End Sub

    ''' <summary>
    ''' Superscript (direction 1) or subscript (-1): the selection rises or drops by half its height
    ''' and shrinks; a second press puts it back in place and size.
    ''' </summary>
    Public Sub RtfSelectionOffsetToggle(rtb As RichTextBox, direction As Integer)
        Dim selectionStart As Integer = rtb.SelectionStart, selectionLength As Integer = rtb.SelectionLength
        rtb.Select(selectionStart, Math.Min(1, selectionLength))
        Dim firstFont As Font = rtb.SelectionFont
        rtb.Select(selectionStart, selectionLength)
        If IsNothing(firstFont) Then firstFont = rtb.Font
        ' The transcription's and the notes' own offset works under Mono too (RichTextBoxExtended)
        Dim extended As RichTextBoxExtended = TryCast(rtb, RichTextBoxExtended)
        Dim offsetSet As Action(Of Integer) = Sub(offset) If extended Is Nothing Then rtb.SelectionCharOffset = offset Else extended.SelectionCharOffset = offset
        If If(extended Is Nothing, rtb.SelectionCharOffset, extended.SelectionCharOffset) <> 0 Then
            offsetSet(0)
            ' Back to the whole points it had before the first press (of the text: the size shown divided by Mono's zoom)
            Dim scale As Single = If(extended Is Nothing, 1, extended.FontScale)
            rtb.SelectionFont = New Font(firstFont.FontFamily.Name, CSng(Math.Round(firstFont.SizeInPoints * 1.2 / scale) * scale), firstFont.Style)
        Else
            offsetSet(CInt(direction * firstFont.Size / 2))
            rtb.SelectionFont = New Font(firstFont.FontFamily.Name, CSng(firstFont.SizeInPoints / 1.2), firstFont.Style)
        End If
    End Sub

    ''' <summary>Highlights the selection; Transparent takes the highlight off.</summary>
    Public Sub RtfBackgroundSet(rtb As RichTextBox, thisColor As Color)
        ' The transcription's own highlight works under Mono too (RichTextBoxExtended)
        If TypeOf rtb Is RichTextBoxExtended Then
            DirectCast(rtb, RichTextBoxExtended).SelectionBackColor = If(thisColor.A = 0, rtb.BackColor, thisColor)
            Return
        End If
        rtb.SelectionBackColor = If(thisColor.A = 0, rtb.BackColor, thisColor)
    End Sub

    ''' <summary>Sets the size (points) of the selection, each run keeping its font and styles.</summary>
    Public Sub RtfChangeFontSize(fontSize As Single, rtb As RichTextBox)
        If fontSize <= 0 Then Return
        ' Under Mono the transcription's zoom is in the sizes shown (RichTextBoxExtended.FontScale)
        If TypeOf rtb Is RichTextBoxExtended Then fontSize *= DirectCast(rtb, RichTextBoxExtended).FontScale
        RtfSelectionFontApply(rtb, RtfSelectionRuns(rtb), Function(f) New Font(f.FontFamily, fontSize, f.Style, GraphicsUnit.Point))
    End Sub

    ''' <summary>Sets the font of the selection, each run keeping its size and styles.</summary>
    Public Sub rtfSetFont(fontName As String, rtb As RichTextBox)
        If String.IsNullOrEmpty(fontName) Then Return
        RtfSelectionFontApply(rtb, RtfSelectionRuns(rtb), Function(f) New Font(fontName, f.SizeInPoints, f.Style, GraphicsUnit.Point))
    End Sub

    ''' <summary>
    ''' Inverts the colours of an RTF text: each colour of the table becomes its complement, and
    ''' the automatic (black) colour becomes white. A text with no colour table gets a white one.
    ''' </summary>
    Public Function RtfColorInvert(rtf As String) As String
        Dim table As Match = Regex.Match(rtf, "\{\\colortbl\s?([^}]*)\}")
        If Not table.Success Then
            Dim fontTable As Match = Regex.Match(rtf, "\{\\fonttbl(\{[^}]*\}|[^{}])*\}")
            Dim at As Integer = If(fontTable.Success, fontTable.Index + fontTable.Length, rtf.IndexOf("{\rtf1") + 6)
            If at < 6 Then Return rtf
            Return rtf.Insert(at, "{\colortbl\red255\green255\blue255;}")
        End If
        Dim entries As List(Of String) = table.Groups(1).Value.Split(";"c).ToList()
        entries.RemoveAt(entries.Count - 1)     ' what follows the last ";"
        For i As Integer = 0 To entries.Count - 1
            If entries(i).Trim().Length = 0 Then
                entries(i) = "\red255\green255\blue255"
            Else
                entries(i) = Regex.Replace(entries(i), "\\(red|green|blue)(\d+)", Function(m) "\" & m.Groups(1).Value & (255 - CInt(m.Groups(2).Value)).ToString())
            End If
        Next
        Return rtf.Substring(0, table.Index) & "{\colortbl" & String.Join(";", entries) & ";}" & rtf.Substring(table.Index + table.Length)
    End Function

    ''' <summary>
    ''' For each line of the text, the number of object lines (pictures, page breaks: lines holding
    ''' an embedded object) up to it, so that line i is text line i - list(i). With
    ''' emptyLinesToo, empty lines count as object lines as well.
    ''' </summary>
    Public Function BuildObjectList(rtb As RichTextBox, emptyLinesToo As Boolean) As List(Of Integer)
        Dim objectLines As New List(Of Integer)
        Dim count As Integer = 0
        For Each line As String In rtb.Lines
            If line.Contains(ChrW(&HFFFC)) OrElse (emptyLinesToo AndAlso line.Trim().Length = 0) Then count += 1
            objectLines.Add(count)
        Next
        Return objectLines
    End Function

    <StructLayout(LayoutKind.Sequential)>
    Private Structure RECT
        Public left, top, right, bottom As Integer
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Private Structure FORMATRANGE
        Public hdc, hdcTarget As IntPtr
        Public rc, rcPage As RECT
        Public cpMin, cpMax As Integer
    End Structure

    Private Declare Auto Function SendMessage Lib "user32.dll" (hWnd As IntPtr, msg As Integer, wParam As IntPtr, ByRef lParam As FORMATRANGE) As IntPtr
    Private Declare Auto Function SendMessage Lib "user32.dll" (hWnd As IntPtr, msg As Integer, wParam As IntPtr, lParam As IntPtr) As IntPtr
    Private Const EM_FORMATRANGE As Integer = &H439

    ''' <summary>
    ''' Draws the text of a rich-text box (from its first line) into a bitmap of that size, on
    ''' its background colour. Windows' rich edit draws it through EM_FORMATRANGE; Mono's box
    ''' draws itself.
    ''' </summary>
    Public Function RtbToBitmap(rtb As RichTextBox, width As Integer, height As Integer) As Bitmap
        Dim picture As New Bitmap(Math.Max(1, width), Math.Max(1, height))
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            rtb.DrawToBitmap(picture, New Rectangle(0, 0, picture.Width, picture.Height))
            Return picture
        End If
        Using g As Graphics = Graphics.FromImage(picture)
            g.Clear(rtb.BackColor)
            Dim hdc As IntPtr = g.GetHdc()
            Try
                ' The rich edit works in twips: 1440 a inch, here 15 a pixel at 96 dpi.
                Dim area As New RECT With {.right = picture.Width * 15, .bottom = picture.Height * 15}
                Dim range As New FORMATRANGE With {.hdc = hdc, .hdcTarget = hdc, .rc = area, .rcPage = area, .cpMin = 0, .cpMax = -1}
                SendMessage(rtb.Handle, EM_FORMATRANGE, New IntPtr(1), range)
                SendMessage(rtb.Handle, EM_FORMATRANGE, IntPtr.Zero, IntPtr.Zero)  ' frees the edit's cache
            Finally
                g.ReleaseHdc(hdc)
            End Try
        End Using
        Return picture
    End Function
#End Region

End Module

''' <summary>Sizes of the toolbar icons, as IconSize keeps them.</summary>
Public Class MainApp
    Public Enum iconsSize
        normalSize = 0
        largeSize = 1
    End Enum
End Class
