Imports Microsoft.Win32

''' <summary>
''' Les installations du programme que la liste de désinstallation du système connaît
''' (Software\Microsoft\Windows\CurrentVersion\Uninstall, machine puis utilisateur) : frmMain.TimerHistograms.vb
''' propose de retirer celles qui sont plus anciennes que la version en cours.
''' </summary>
Public Class PreviousesVersionsCheck

    Public Class appItem
        Public version As String
        ''' <summary>The command that removes this install; "@" when the entry gives none.</summary>
        Public unInstallString As String
    End Class

    Public appList As New List(Of appItem)

    Private Const uninstallKey As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall"

    ''' <summary>Fills appList with every entry whose displayed name begins with the program's name.</summary>
    Public Sub GetInstalledAppList()
        Dim productName As String = GetType(PreviousesVersionsCheck).Assembly.GetName.Name
        appList.Clear()
        For Each root As RegistryKey In {Registry.LocalMachine, Registry.CurrentUser}
            Using uninstall As RegistryKey = root.OpenSubKey(uninstallKey)
                If IsNothing(uninstall) Then Continue For
                For Each entryName As String In uninstall.GetSubKeyNames
                    Using entry As RegistryKey = uninstall.OpenSubKey(entryName)
                        If CStr(entry.GetValue("DisplayName", "")).StartsWith(productName, StringComparison.OrdinalIgnoreCase) Then
                            Dim installed As New appItem
                            installed.version = CStr(entry.GetValue("DisplayVersion", ""))
                            installed.unInstallString = CStr(entry.GetValue("UninstallString", "@"))
                            appList.Add(installed)
                        End If
                    End Using
                Next
            End Using
        Next
    End Sub

End Class
