Imports System.IO
Imports System.Web.Script.Serialization

''' <summary>
''' Lois de contraste de l'utilisateur, enregistrées sous GetDataPath()\contrasts, une par fichier
''' "nom.ctr" : la description, Chr(8), puis les réglages de contraste en JSON (comme les .set de
''' frmSettingsManager). Mode : SaveAs enregistre la loi courante sous un nom choisi, LoadMode la
''' remplace par une loi choisie, QuickSave l'enregistre sous son propre nom sans dialogue, Manage
''' permet d'en supprimer.
''' </summary>
Partial Public Class frmContrastLawList
    Inherits System.Windows.Forms.Form

    Public Mode As SaveLoadMode = SaveLoadMode.SaveAs

    ''' <summary>The contrast settings a law file holds.</summary>
    Friend Class contrastLawItem
        Public contrastMode As Integer
        Public contrastSingleLaw As Integer
        Public contrastSingleValue As Integer
        Public contrastBandWidth As Integer
        Public contrastStepMode As Integer
        Public usrContrast As userContrast
    End Class

    Private currentImgProcess As ImgProcessParameters
    Private previewLaw() As Byte

    Private Function ContrastLawsPath() As String
        Return Path.Combine(GetDataPath(), "contrasts")
    End Function

    Private Function ContrastLawFile(lawName As String) As String
        Return Path.Combine(ContrastLawsPath(), lawName & ".ctr")
    End Function

    ''' <summary>Lists the saved laws, by name, with their description.</summary>
    Public Sub GetContrastList()
        Dim description As String = ""

        lvContrastList.Items.Clear()
        If Directory.Exists(ContrastLawsPath()) Then
            For Each lawFile As String In Directory.GetFiles(ContrastLawsPath(), "*.ctr")
                ' A file that does not read as a law is not listed.
                If Not IsNothing(LawRead(lawFile, description)) Then
                    lvContrastList.Items.Add(Path.GetFileNameWithoutExtension(lawFile)).SubItems.Add(description)
                End If
            Next
        End If
        NameCheck()
    End Sub

    ''' <summary>
    ''' Takes the settings the dialog works on and prepares it for Mode. Returns 0 when the dialog
    ''' has something to do: in LoadMode and Manage, 1 when no law is saved; in QuickSave (which
    ''' saves at once), 1 when the curve has no name of its own.
    ''' </summary>
    Public Function SetCurrentContrastLaw(imgProcess As ImgProcessParameters) As Integer
        Dim lawName As String = ""
        Dim description As String = ""

        currentImgProcess = imgProcess
        If Not IsNothing(imgProcess.usrContrast) Then lawName = Trim(imgProcess.usrContrast.name)
        ' "<Nouveau>" is the name a reset curve gets: it is no name to save under.
        If lawName = apiMessages_188 Then lawName = ""

        Select Case Mode
            Case SaveLoadMode.QuickSave
                If Not IsFilenameOK(lawName) Then Return 1
                ' The description already saved with this name is kept.
                If File.Exists(ContrastLawFile(lawName)) Then LawRead(ContrastLawFile(lawName), description)
                LawWrite(lawName, description)
                Return 0

            Case SaveLoadMode.SaveAs
                txtName.Enabled = True
                txtDescription.Enabled = True
                txtName.Text = lawName
                txtDescription.Text = ""
                previewLaw = imgProcess.contrastLaw

            Case Else
                If lvContrastList.Items.Count = 0 Then
                    MsgBox(apiMessages_158, MsgBoxStyle.Information, apiMessages_157)
                    Return 1
                End If
                txtName.Enabled = False
                txtDescription.Enabled = False
                lvContrastList.Items(0).Selected = True
        End Select

        lvContrastList.MultiSelect = (Mode = SaveLoadMode.Manage)
        btnDelete.Visible = (Mode = SaveLoadMode.Manage)
        btnOk.Visible = (Mode <> SaveLoadMode.Manage)
        If Not IsNothing(apiMessages_199) Then btnCancel.Text = If(Mode = SaveLoadMode.Manage, apiMessages_199, apiMessages_80)
        NameCheck()
        Return 0
    End Function

    ''' <summary>Reads a law file; Nothing when it is not one. description gets the text before Chr(8).</summary>
    Private Function LawRead(lawFile As String, ByRef description As String) As contrastLawItem
        Try
            Dim content As String = File.ReadAllText(lawFile, System.Text.Encoding.UTF8)
            Dim separator As Integer = content.IndexOf(Chr(8))
            description = If(separator < 0, "", content.Substring(0, separator))
            Return New JavaScriptSerializer().Deserialize(Of contrastLawItem)(content.Substring(separator + 1))
        Catch ex As Exception
            ChpExt.ChpExtUtils.LogAddEntry("frmContrastLawList: " & lawFile & ": " & ex.Message, 1)
            Return Nothing
        End Try
    End Function

    ''' <summary>Saves the current contrast settings under lawName, which the curve takes as its name.</summary>
    Private Sub LawWrite(lawName As String, description As String)
        Dim law As New contrastLawItem

        law.contrastMode = currentImgProcess.contrastMode
        law.contrastSingleLaw = currentImgProcess.contrastSingleLaw
        law.contrastSingleValue = currentImgProcess.contrastSingleValue
        law.contrastBandWidth = currentImgProcess.contrastBandWidth
        law.contrastStepMode = currentImgProcess.contrastStepMode
        If IsNothing(currentImgProcess.usrContrast) Then currentImgProcess.usrContrast = New userContrast(lawName)
        currentImgProcess.usrContrast.name = lawName
        law.usrContrast = currentImgProcess.usrContrast

        AssumePathExists(ContrastLawsPath())
        File.WriteAllText(ContrastLawFile(lawName), description & Chr(8) & New JavaScriptSerializer().Serialize(law), System.Text.Encoding.UTF8)
    End Sub

    ''' <summary>Puts a saved law in place of the current contrast settings.</summary>
    Private Function LawLoad(lawName As String) As Boolean
        Dim description As String = ""
        Dim law As contrastLawItem = LawRead(ContrastLawFile(lawName), description)

        If IsNothing(law) Then Return False
        LawApply(law, lawName, currentImgProcess)
        Return True
    End Function

    ''' <summary>Sets the contrast settings of imgProcess to the law's, and rebuilds its table.</summary>
    Private Sub LawApply(law As contrastLawItem, lawName As String, imgProcess As ImgProcessParameters)
        imgProcess.contrastMode = law.contrastMode
        imgProcess.contrastSingleLaw = law.contrastSingleLaw
        imgProcess.contrastSingleValue = law.contrastSingleValue
        imgProcess.contrastBandWidth = law.contrastBandWidth
        imgProcess.contrastStepMode = law.contrastStepMode
        imgProcess.usrContrast = If(law.usrContrast, New userContrast())
        imgProcess.usrContrast.name = lawName
        BuildContrastLaw(imgProcess, law.contrastSingleValue)
    End Sub

    ''' <summary>In SaveAs, tells an invalid or already taken name; OK stays off for an invalid one.</summary>
    Private Sub NameCheck()
        If Mode <> SaveLoadMode.SaveAs Then
            lblName.Text = apiMessages_187
            btnOk.Enabled = True
            Exit Sub
        End If
        Dim lawName As String = Trim(txtName.Text)
        If Not IsFilenameOK(lawName) Or InStr(lawName, "/") > 0 Or InStr(lawName, "\") > 0 Then
            lblName.Text = apiMessages_186
            btnOk.Enabled = False
        ElseIf lvContrastList.Items.Cast(Of ListViewItem).Any(Function(item) String.Compare(item.Text, lawName, True) = 0) Then
            lblName.Text = apiMessages_185
            btnOk.Enabled = True
        Else
            lblName.Text = apiMessages_187
            btnOk.Enabled = True
        End If
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        NameCheck()
    End Sub

    Private Sub lvContrastList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvContrastList.SelectedIndexChanged
        Dim description As String = ""

        If lvContrastList.SelectedItems.Count = 0 Then Exit Sub
        Dim lawName As String = lvContrastList.SelectedItems(0).Text
        Dim law As contrastLawItem = LawRead(ContrastLawFile(lawName), description)
        ' In SaveAs a click on a law only takes its name, to save over it.
        txtName.Text = lawName
        If Mode <> SaveLoadMode.SaveAs Then
            txtDescription.Text = description
            If Not IsNothing(law) Then
                Dim preview As New ImgProcessParameters
                LawApply(law, lawName, preview)
                previewLaw = preview.contrastLaw
            End If
        End If
        pctLawPreview.Invalidate()
    End Sub

    Private Sub lvContrastList_DoubleClick(sender As Object, e As EventArgs) Handles lvContrastList.DoubleClick
        If Mode = SaveLoadMode.LoadMode Then btnOk.PerformClick()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Select Case Mode
            Case SaveLoadMode.SaveAs
                Dim lawName As String = Trim(txtName.Text)
                If File.Exists(ContrastLawFile(lawName)) Then
                    If MsgBox(apiMessages_161 & " " & lawName & apiMessages_162, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, apiMessages_163) = MsgBoxResult.No Then Exit Sub
                End If
                LawWrite(lawName, txtDescription.Text)
            Case SaveLoadMode.LoadMode
                If lvContrastList.SelectedItems.Count = 0 Then
                    MsgBox(apiMessages_178, MsgBoxStyle.Information, apiMessages_157)
                    Exit Sub
                End If
                If Not LawLoad(lvContrastList.SelectedItems(0).Text) Then Exit Sub
        End Select
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>Manage: deletes the selected laws, once confirmed.</summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        Dim lawNames As List(Of String) = lvContrastList.SelectedItems.Cast(Of ListViewItem).Select(Function(item) item.Text).ToList

        If lawNames.Count = 0 Then
            MsgBox(apiMessages_178 & vbCrLf & apiMessages_177, MsgBoxStyle.Information, apiMessages_190)
            Exit Sub
        End If
        If MsgBox(apiMessages_189 & vbCrLf & String.Join(", ", lawNames) & apiMessages_162, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, apiMessages_190) = MsgBoxResult.No Then
            MsgBox(apiMessages_179, MsgBoxStyle.Information, apiMessages_190)
            Exit Sub
        End If
        For Each lawName As String In lawNames
            File.Delete(ContrastLawFile(lawName))
        Next
        GetContrastList()
        If lawNames.Count = 1 Then
            MsgBox(apiMessages_172 & " " & lawNames(0) & " " & apiMessages_173, MsgBoxStyle.Information, apiMessages_176)
        Else
            MsgBox(apiMessages_174 & " " & String.Join(", ", lawNames) & " " & apiMessages_175, MsgBoxStyle.Information, apiMessages_176)
        End If
    End Sub

    ''' <summary>The law as a curve: input level across, output level up.</summary>
    Private Sub pctLawPreview_Paint(sender As Object, e As PaintEventArgs) Handles pctLawPreview.Paint
        If IsNothing(previewLaw) OrElse previewLaw.Length < 256 Then Exit Sub
        Dim scale As Single = (pctLawPreview.ClientSize.Width - 1) / 255.0F
        Dim curve(255) As PointF
        For level As Integer = 0 To 255
            curve(level) = New PointF(level * scale, (255 - previewLaw(level)) * scale)
        Next
        e.Graphics.DrawLines(Pens.Black, curve)
    End Sub

    Private Sub frmContrastLawList_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' Texts are left as designed until the program has chosen its language.
        If Me.Visible And Not IsNothing(apiMessages_157) Then
            Me.Text = apiMessages_157
            colName.Text = apiMessages_154
            colDescription.Text = apiMessages_155
            lblDescription.Text = apiMessages_155
            btnDelete.Text = apiMessages_156
            btnOk.Text = apiMessages_107
        End If
    End Sub

End Class
