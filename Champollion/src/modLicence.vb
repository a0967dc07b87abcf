Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports ChpExt.ChpExtUtils

Partial Module modMain

#Region "Licence V2015"

    ' Jours d'essai accordés, comptés depuis le plus ancien horodatage de la demande (ou du premier contrôle)
    Public Const LICENCE_TRIAL_DAYS As Integer = 30

    Public Class LicenceInfo_V2015
        Public name As String = ""
        Public surname As String = ""
        Public mail As String = ""
        Public civility As Integer = 0          ' 0 M, 1 F, 2 D
        Public timeStamp As String = ""         ' aaaammjjhhmmss + millisecondes sur 4 chiffres
        Public status As Integer = 1            ' 1 essai ou demande en cours, 2 licence valide
        Public remainingDays As Integer = 0
        Public cryptedUserInfo As String = ""   ' le tampon chiffré (registre user1)
    End Class

    Public mainLicence_V2015 As LicenceInfo_V2015 = Nothing
    Public appIsLocked As Boolean = False
    Public mustTryLocalRegister As Boolean = True
    Public modeAuto As Boolean = False
    Public quietMail As Boolean = False
    Public webKey As String = ""
    Public lastLog As String = ""

    ' Serveur de licences et emplacements cachés: remplis par ObfuscateString
    Public licenceServerAddress As String = ""
    Public licenceServerPassword As String = ""
    Public licenceServerSmtp As String = ""
    Public hiddenkey1 As String = ""
    Public hiddenkey2 As String = ""
    Public hiddenkey3 As String = ""
    Public hiddenkey4 As String = ""

    ''' <summary>
    ''' The hidden strings (crypted… resources) stay hidden: nothing is decoded here. The licence server, its
    ''' mail account and the hidden trace places come from the settings; the stamp keys from this machine.
    ''' </summary>
    Public Sub ObfuscateString()

        With My.Settings
            licenceServerSmtp = .LicenceServerSmtp
            licenceServerAddress = .LicenceServerAddress
            licenceServerPassword = .LicenceServerPassword
            hiddenkey1 = .HiddenKey1
            hiddenkey2 = .HiddenKey2
            hiddenkey3 = .HiddenKey3
            hiddenkey4 = .HiddenKey4
        End With

        If IsNothing(hexkey3) Then
            Dim machineId As Byte() = System.Text.Encoding.UTF8.GetBytes(HddGetSerialNumber())
            Using keyHash As SHA256 = SHA256.Create, ivHash As MD5 = MD5.Create
                hexkey3 = keyHash.ComputeHash(machineId)
                hexkey4 = ivHash.ComputeHash(machineId)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Reads the stamp built by the licence request: surname 100, civility, mail 100, time stamp 18, "W",
    ''' name 100, version. Nothing when it does not read as such.
    ''' </summary>
    Private Function StampParse(ByVal cryptedStamp As String) As LicenceInfo_V2015

        Dim userinfo As String
        Dim thisLicence As LicenceInfo_V2015

        If Len(cryptedStamp) = 0 Then Return Nothing
        userinfo = StringDecode(cryptedStamp, hexkey3, hexkey4)
        If Len(userinfo) < 320 OrElse Mid(userinfo, 220, 1) <> "W" OrElse Not IsNumeric(Mid(userinfo, 202, 18)) Then Return Nothing

        thisLicence = New LicenceInfo_V2015
        With thisLicence
            .surname = StampField(userinfo, 1)
            .civility = Math.Max(0, InStr("MFD", Mid(userinfo, 101, 1)) - 1)
            .mail = StampField(userinfo, 102)
            .timeStamp = Mid(userinfo, 202, 18)
            .name = StampField(userinfo, 221)
            .cryptedUserInfo = cryptedStamp
        End With
        Return thisLicence

    End Function

    ' Un champ de 100 caractères écrit par StringRefill: le texte jusqu'à sa marque Chr(8)
    Private Function StampField(ByVal userinfo As String, ByVal start As Integer) As String

        Return Mid(userinfo, start, 100).Split(Chr(8))(0).Trim

    End Function

    ''' <summary>
    ''' The licence of a stamp: pending (status 1), its days counted from the oldest time stamp known.
    ''' </summary>
    Public Function LicenceRead_V2015(ByVal cryptedStamp As String) As LicenceInfo_V2015

        Dim thisLicence As LicenceInfo_V2015 = StampParse(cryptedStamp)
        Dim oldest As String

        If IsNothing(thisLicence) Then Return Nothing

        oldest = GetOldestTimeStamp()
        If thisLicence.timeStamp < oldest Then oldest = thisLicence.timeStamp
        thisLicence.status = 1
        thisLicence.remainingDays = TrialDaysLeft(oldest)
        Return thisLicence

    End Function

    ''' <summary>
    ''' The stored licence (registry user1, key user2): valid only when the licence server says so. Records the
    ''' oldest time stamp (a fresh machine starts its trial here) and locks the application once the trial is over.
    ''' </summary>
    Public Function LicenceCheck_V2015() As LicenceInfo_V2015

        Dim cryptedStamp As String = RegistryGet("user1", "")
        Dim thisLicence As LicenceInfo_V2015

        timeStampWrite_V2015(GetOldestTimeStamp())
        thisLicence = LicenceRead_V2015(cryptedStamp)

        If IsNothing(thisLicence) Then
            appIsLocked = TrialDaysLeft(GetOldestTimeStamp()) < 1
            Return Nothing
        End If

        If LicenceStatusCheck_V2015(cryptedStamp, RegistryGet("user2", "")) = 2 Then
            thisLicence.status = 2
        End If
        appIsLocked = (thisLicence.status <> 2 And thisLicence.remainingDays < 1)
        Return thisLicence

    End Function

    ''' <summary>
    ''' 0 no readable stamp, 1 pending (no key, or a key the licence server does not validate), 2 valid.
    ''' </summary>
    Public Function LicenceStatusCheck_V2015(ByVal cryptedStamp As String, ByVal licenceKey As String) As Integer

        If IsNothing(StampParse(cryptedStamp)) Then Return 0
        If Not IsLicenceKey(licenceKey) Then Return 1
        If LicenceServerAnswer("status", cryptedStamp, licenceKey, "status") = "2" Then Return 2
        Return 1

    End Function

    Private Function IsLicenceKey(ByVal licenceKey As String) As Boolean

        If Len(licenceKey) <> 25 Then Return False
        For idx As Integer = 1 To 25
            Dim c As Integer = InStr(cBase32Alphabet, Mid(licenceKey, idx, 1))
            If c = 0 Or c > 33 Then Return False
        Next
        Return True

    End Function

    ''' <summary>
    ''' Asks the licence server (setting LicenceServerUrl) and returns the value of one "name=value" line of its
    ''' answer, "" when there is none or the server does not answer.
    ''' </summary>
    Private Function LicenceServerAnswer(ByVal request As String, ByVal cryptedStamp As String, ByVal licenceKey As String, ByVal field As String) As String

        Dim thisUrl As String = My.Settings.LicenceServerUrl & "?request=" & request & "&user=" & Uri.EscapeDataString(cryptedStamp) & "&key=" & Uri.EscapeDataString(licenceKey)
        Dim answer As String = New WebServices.clsWebServices(WebServices.clsWebServices.eKindOfService.HTTP, "Champollion").WebGetServerAnswer(thisUrl)

        For Each answerLine As String In answer.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            If answerLine.StartsWith(field & "=") Then Return Mid(answerLine, Len(field) + 2).Trim
        Next
        Return ""

    End Function

    ''' <summary>
    ''' The key the licence server holds for the stored stamp (25 characters), or "".
    ''' </summary>
    Public Function TryWebRegister() As String

        Dim cryptedStamp As String = RegistryGet("user1", "")
        Dim thisKey As String

        If IsNothing(StampParse(cryptedStamp)) Then Return ""
        thisKey = LicenceServerAnswer("key", cryptedStamp, "", "key")
        If IsLicenceKey(thisKey) Then Return thisKey
        Return ""

    End Function

    Public Sub CheckWebStatus()

        mainLicence_V2015 = LicenceCheck_V2015()

    End Sub

    ''' <summary>
    ''' Licence on a USB key: the file apiMessages_1390 at the root of a removable drive, with the lines
    ''' cryptedUserInfo= and KEY=. Registered (1) only when the licence server validates it, else 0.
    ''' </summary>
    Public Function TryLocalRegister() As Integer

        For Each thisDrive As IO.DriveInfo In IO.DriveInfo.GetDrives()
            If thisDrive.DriveType = IO.DriveType.Removable AndAlso thisDrive.IsReady Then
                Dim licenceFile As String = IO.Path.Combine(thisDrive.RootDirectory.FullName, apiMessages_1390)
                If IO.File.Exists(licenceFile) Then
                    Dim cryptedStamp As String = ""
                    Dim licenceKey As String = ""
                    For Each fLine As String In IO.File.ReadAllLines(licenceFile)
                        If fLine.StartsWith("cryptedUserInfo=") Then cryptedStamp = Mid(fLine, 17).Trim
                        If fLine.StartsWith("KEY=") Then licenceKey = Mid(fLine, 5).Replace(" ", "").Replace("-", "")
                    Next
                    If LicenceStatusCheck_V2015(cryptedStamp, licenceKey) = 2 Then
                        RegistrySet("user1", cryptedStamp)
                        RegistrySet("user2", licenceKey)
                        Return 1
                    End If
                End If
            End If
        Next
        Return 0

    End Function

#End Region

#Region "Time stamps"

    ' Traces cachées du plus ancien horodatage: les valeurs lues par la demande de licence ("Previous Status")
    Private Function HiddenTraces() As List(Of KeyValuePair(Of String, String))

        Dim traces As New List(Of KeyValuePair(Of String, String))
        If Len(hiddenkey1) > 0 Then traces.Add(New KeyValuePair(Of String, String)(hiddenkey1, "user"))
        If Len(hiddenkey2) > 0 Then traces.Add(New KeyValuePair(Of String, String)(hiddenkey2, "user"))
        If Len(hiddenkey3) > 0 Then traces.Add(New KeyValuePair(Of String, String)(hiddenkey3, "user0"))
        If Len(hiddenkey4) > 0 Then traces.Add(New KeyValuePair(Of String, String)(hiddenkey4, "apiKey"))
        Return traces

    End Function

    Public Sub timeStampWrite_V2015(ByVal timeStamp As String)

        Dim cryptedTime As String = ToBase32String(EncryptStringToBytes(timeStamp, hexkey3, hexkey4), True)
        For Each trace As KeyValuePair(Of String, String) In HiddenTraces()
            Registry.SetValue(trace.Key, trace.Value, cryptedTime)
        Next

    End Sub

    ''' <summary>
    ''' The oldest of the stored stamp's time stamp and the hidden traces; now when there is none.
    ''' </summary>
    Public Function GetOldestTimeStamp() As String

        Dim startTime As DateTime = Date.Now
        Dim oldest As String = Format(startTime, "yyyyMMddHHmmss") & Format(startTime.Millisecond, "0000")
        Dim storedLicence As LicenceInfo_V2015 = StampParse(RegistryGet("user1", ""))
        Dim candidates As New List(Of String)

        If Not IsNothing(storedLicence) Then candidates.Add(storedLicence.timeStamp)
        For Each trace As KeyValuePair(Of String, String) In HiddenTraces()
            Dim cryptedTime As Object = Registry.GetValue(trace.Key, trace.Value, Nothing)
            If Not IsNothing(cryptedTime) Then candidates.Add(StringDecode(cryptedTime.ToString, hexkey3, hexkey4))
        Next

        For Each candidate As String In candidates
            If Len(candidate) = 18 AndAlso IsNumeric(candidate) AndAlso candidate < oldest Then oldest = candidate
        Next
        Return oldest

    End Function

    Private Function TrialDaysLeft(ByVal oldestStamp As String) As Integer

        Dim startTime As DateTime = DateTime.ParseExact(Left(oldestStamp, 14), "yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
        Return LICENCE_TRIAL_DAYS - CInt(Math.Floor((Date.Now - startTime).TotalDays))

    End Function

#End Region

#Region "Machine identity"

    Public Function GetCompIdentification() As String

        Dim startTime As DateTime = Date.Now
        Return "Computer=" & Environment.MachineName & vbCrLf &
               "User=" & Environment.UserName & vbCrLf &
               "OS=" & Environment.OSVersion.ToString & vbCrLf &
               "HDD=" & HddGetSerialNumber() & vbCrLf &
               "timeStamp=" & Format(startTime, "yyyyMMddHHmmss") & Format(startTime.Millisecond, "0000") & vbCrLf

    End Function

    ''' <summary>
    ''' The disk serial number through WMI (Windows); where WMI is missing (Mono), the machine id.
    ''' </summary>
    Public Function HddGetSerialNumber() As String

        Try
            Using searcher As New Management.ManagementObjectSearcher("SELECT SerialNumber FROM Win32_PhysicalMedia")
                For Each disk As Management.ManagementObject In searcher.Get()
                    If Len(Trim(disk("SerialNumber"))) > 0 Then Return Trim(disk("SerialNumber"))
                Next
            End Using
        Catch ex As Exception
        End Try

        For Each idFile As String In {"/etc/machine-id", "/var/lib/dbus/machine-id"}
            If IO.File.Exists(idFile) Then Return Trim(IO.File.ReadAllText(idFile))
        Next
        Return Environment.MachineName

    End Function

    ''' <summary>
    ''' The Base32 disk key without its padding ("Y"), in groups of five like a licence number.
    ''' </summary>
    Public Function HddKeyFinalFormat(ByVal hddkey As String) As String

        Dim groups As New List(Of String)
        hddkey = hddkey.TrimEnd("Y"c)
        For idx As Integer = 1 To Len(hddkey) Step 5
            groups.Add(Mid(hddkey, idx, 5))
        Next
        Return String.Join("-", groups)

    End Function

    ''' <summary>
    ''' Who wrote a dictionary entry: the given name and last name of its stamp, "" when unreadable.
    ''' </summary>
    Public Function GetUserLabel(ByVal cryptedStamp As String) As String

        Dim thisLicence As LicenceInfo_V2015 = StampParse(cryptedStamp)
        If IsNothing(thisLicence) Then Return ""
        Return Trim(thisLicence.name & " " & thisLicence.surname)

    End Function

#End Region

#Region "Mail"

    ''' <summary>
    ''' Sends a mail through SmtpClient: the one routine the mail workers (bgwSendMail, bgwMainMail) call. Nothing
    ''' when it is sent, else the error, for MailReport.
    ''' </summary>
    Public Function MailSend(ByVal thisMail As mailContainer) As Exception

        Try
            Using thisMessage As New Net.Mail.MailMessage, thisClient As New Net.Mail.SmtpClient(thisMail.mailServer, thisMail.mailPort)
                thisMessage.From = New Net.Mail.MailAddress(thisMail.mailfromEmailAddress)
                For Each recipient As String In thisMail.mailRecipients
                    thisMessage.To.Add(recipient)
                Next
                thisMessage.Subject = thisMail.mailSubject
                thisMessage.Body = thisMail.mailBody
                For Each attachedFile As String In thisMail.mailAttachments
                    thisMessage.Attachments.Add(New Net.Mail.Attachment(attachedFile))
                Next
                thisClient.EnableSsl = My.Settings.MailEnableSsl
                If Len(thisMail.mailUserName) > 0 Then thisClient.Credentials = New Net.NetworkCredential(thisMail.mailUserName, thisMail.mailPassword)
                thisClient.Send(thisMessage)
            End Using
        Catch ex As Exception
            Return ex
        End Try
        Return Nothing

    End Function

    ''' <summary>
    ''' What the user is told after MailSend (apiMessages_1464-1471): the request is received, or it was not sent,
    ''' why, and the ways left (a mail to the support with the data put on the clipboard).
    ''' </summary>
    Public Function MailReport(ByVal sendError As Exception) As String

        Dim reason As String
        If IsNothing(sendError) Then Return apiMessages_1464 & vbCrLf & apiMessages_1465 & vbCrLf & apiMessages_1466
        reason = sendError.Message
        If Not IsNothing(sendError.InnerException) Then reason = reason & " " & sendError.InnerException.Message
        Return apiMessages_1467 & vbCrLf & apiMessages_1400 & reason & vbCrLf & apiMessages_1468 & vbCrLf &
               apiMessages_1469 & apiMessages_1470 & vbCrLf & apiMessages_1471

    End Function

#End Region

#Region "Log"

    ''' <summary>
    ''' The logs kept in the registry by ChpExt, oldest entry first: mask 1 the session log, 2 the history.
    ''' </summary>
    Public Function LogRead(ByVal logMask As Integer) As String

        Dim logText As New System.Text.StringBuilder
        If (logMask And 1) > 0 Then LogBlockRead(logText, "log", SecuredRegistrySubInt("log", "lIndex", 0) + 1)
        If (logMask And 2) > 0 Then LogBlockRead(logText, "hst", SecuredRegistrySubInt("log", "hIndex", 1))
        Return logText.ToString

    End Function

    ' Les 999 cases tournent: lecture depuis firstSlot, la plus ancienne
    Private Sub LogBlockRead(ByVal logText As System.Text.StringBuilder, ByVal prefix As String, ByVal firstSlot As Integer)

        For idx As Integer = 0 To 998
            Dim entry As Object = RegistrySubRead("log", prefix & Format(((firstSlot - 1 + idx) Mod 999) + 1, "000"), Nothing)
            If Not IsNothing(entry) Then logText.Append(entry.ToString & vbCrLf)
        Next

    End Sub

#End Region

End Module
