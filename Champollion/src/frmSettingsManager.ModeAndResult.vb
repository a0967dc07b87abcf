Partial Public Class frmSettingsManager
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the window for one use: mode 1 loads a preset, 2 saves the settings given (those
    ''' of the image), 3 manages the presets; files are the media that mode 3's output folder must
    ''' not hold.
    ''' </summary>
    Public Sub SetMode(newMode As Integer, currentSettings As ImgProcessParameters, files As List(Of String))
        mode = newMode
        fileList = If(files, New List(Of String))
        answer = MsgBoxResult.Cancel
        settings = Nothing
        settingsIndex = -1
        frmSettingsManager_Resize(Nothing, Nothing)
        If mode = 2 Then
            txtTitle.Text = ""
            txtDescription.Text = ""
            btnOk.Enabled = False
            SetSettings(currentSettings)
        Else
            SettingsListRead()
        End If
    End Sub

    ''' <summary>The preset that Load (or Process) chose; Nothing when none was.</summary>
    Public Function GetChosenSettings() As ImgProcessParameters
        If answer <> MsgBoxResult.Ok Or settingsIndex = -1 Then Return Nothing
        Return settings
    End Function

End Class
