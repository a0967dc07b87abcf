Imports ChpExt

''' <summary>
''' Settings of the section breaks put in automatically (the quick note's "Insert automatically
''' section jumps"): numbering, time stamp and file name, joined by a separator. They are kept in
''' the registry (pagebreak); GetBreakText builds a break's text from them.
''' </summary>
Partial Public Class frmAutoPageBreakSettings
    Inherits System.Windows.Forms.Form

    Public answer As MsgBoxResult = MsgBoxResult.Cancel
    Private Const REGKEY As String = "pagebreak"

    Private Sub SetLanguage()
        Me.Text = apiMessages_1884
        lblNumbering.Text = apiMessages_1883
        lblTimeStamp.Text = apiMessages_1881
        lblFileName.Text = apiMessages_1287
        lblSeparator.Text = apiMessages_1897
        btnOk.Text = apiMessages_107
        btnCancel.Text = apiMessages_80
        For Each combo As ComboBox In {cmbNumbering, cmbTimeStamp, cmbFileName}
            combo.Items.Clear()
        Next
        cmbNumbering.Items.AddRange({apiMessages_1894, apiMessages_1895, apiMessages_1896})
        cmbTimeStamp.Items.AddRange({apiMessages_1885, apiMessages_1886, apiMessages_1887, apiMessages_1888, apiMessages_1889, apiMessages_1890})
        cmbFileName.Items.AddRange({apiMessages_1891, apiMessages_1892, apiMessages_1893})
    End Sub

    Private Shared Function SettingRead(key As String, defaultValue As Integer) As Integer
        Return CInt(Val(ChpExtUtils.RegistrySubRead(REGKEY, key, defaultValue)))
    End Function

    ''' <summary>
    ''' Text of an automatic break: the number (plain or on 3 digits), the date and/or hour, the
    ''' file's name or full path, each part kept as set, joined by the separator.
    ''' </summary>
    Public Function GetBreakText(fileName As String, number As Integer, stamp As Date) As String
        Dim parts As New List(Of String)
        Select Case SettingRead("numbering", 1)
            Case 1 : parts.Add(number.ToString)
            Case 2 : parts.Add(Format(number, "000"))
        End Select
        Select Case SettingRead("timestamp", 1)
            Case 1 : parts.Add(stamp.ToShortDateString)
            Case 2 : parts.Add(stamp.ToShortDateString & " " & stamp.ToShortTimeString)
            Case 3 : parts.Add(stamp.ToShortDateString & " " & stamp.ToLongTimeString)
            Case 4 : parts.Add(stamp.ToShortTimeString)
            Case 5 : parts.Add(stamp.ToLongTimeString)
        End Select
        Select Case SettingRead("filename", 1)
            Case 1 : parts.Add(IO.Path.GetFileName(fileName))
            Case 2 : parts.Add(fileName)
        End Select
        Return String.Join(CStr(ChpExtUtils.RegistrySubRead(REGKEY, "separator", " - ")), parts)
    End Function

    Private Sub frmAutoPageBreakSettings_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Exit Sub
        SetLanguage()
        cmbNumbering.SelectedIndex = SettingRead("numbering", 1)
        cmbTimeStamp.SelectedIndex = SettingRead("timestamp", 1)
        cmbFileName.SelectedIndex = SettingRead("filename", 1)
        txtSeparator.Text = CStr(ChpExtUtils.RegistrySubRead(REGKEY, "separator", " - "))
        answer = MsgBoxResult.Cancel
    End Sub

    ''' <summary>The example shows the break the settings give for a note file.</summary>
    Private Sub Settings_Changed(sender As Object, e As EventArgs) Handles cmbNumbering.SelectedIndexChanged, cmbTimeStamp.SelectedIndexChanged, cmbFileName.SelectedIndexChanged, txtSeparator.TextChanged
        Dim parts As New List(Of String)
        If cmbNumbering.SelectedIndex > 0 Then parts.Add(If(cmbNumbering.SelectedIndex = 2, "001", "1"))
        If cmbTimeStamp.SelectedIndex > 0 Then parts.Add(cmbTimeStamp.Text)
        If cmbFileName.SelectedIndex = 1 Then parts.Add(IO.Path.GetFileName(apiMessages_1898.Replace("\", "/")))
        If cmbFileName.SelectedIndex = 2 Then parts.Add(apiMessages_1898)
        lblPreview.Text = String.Join(txtSeparator.Text, parts)
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ChpExtUtils.RegistrySubSet(REGKEY, "numbering", cmbNumbering.SelectedIndex.ToString)
        ChpExtUtils.RegistrySubSet(REGKEY, "timestamp", cmbTimeStamp.SelectedIndex.ToString)
        ChpExtUtils.RegistrySubSet(REGKEY, "filename", cmbFileName.SelectedIndex.ToString)
        ChpExtUtils.RegistrySubSet(REGKEY, "separator", txtSeparator.Text)
        answer = MsgBoxResult.Ok
        ' Closed, not hidden: under Mono a modal window hidden leaves its owner disabled
        Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
