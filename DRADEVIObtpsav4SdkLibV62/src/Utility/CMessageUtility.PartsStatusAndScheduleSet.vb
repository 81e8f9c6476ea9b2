' Turns XML message strings into the program's settings and part-status objects. Each shared
' method parses its own string into a new XmlDocument, picks values by fixed element paths and
' writes them into the object passed ByRef, then returns True, or False when something inside its
' Try fails. The methods share no state and need no call order. A value read directly through
' .Value is required: if it is missing, a NullReferenceException is thrown. Inside a Try that
' exception becomes False; outside one it reaches the caller. A value checked for Nothing is
' optional and is either skipped or given a default. Every list is rebuilt from scratch except the
' working-day list, which is appended to.
Imports System.Xml

Namespace Utility
Partial Public Class CMessageUtility

    '******************************************************************************************
    '* 共通コーディングルール 2.1.10
    Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode
        Dim xmlNodeList As XmlNodeList

        ' LoadXml throws on malformed text, and this call sits outside the Try, so that exception
        ' reaches the caller instead of becoming a False return; every method below parses the
        ' same way.
        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        ' Enable and the lunch and overtime values below are required. SelectSingleNode gives
        ' Nothing when the text node is absent, which includes an empty element, and .Value then
        ' throws before the Try is reached, so the exception propagates and fields already
        ' assigned keep their new values.
        WeeklyTimer.Enable = xmlDocument.SelectSingleNode("//WeeklyTimer/Enable/text()", xmlNamespaceManager).Value

        ' OffPowerMode is optional: if the element is absent, the caller's existing value stays;
        ' if it is present but empty, InnerText gives an empty string rather than Nothing.
        xmlNode = xmlDocument.SelectSingleNode("//WeeklyTimer/OffPowerMode")
        If Not (xmlNode Is Nothing) Then
            WeeklyTimer.OffPowerMode = xmlNode.InnerText
        End If

        ' The lunch off and on times arrive as four separate hour and minute strings, and each one
        ' is required.
        WeeklyTimer.LunchTime.Enable = xmlDocument.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", xmlNamespaceManager).Value
        WeeklyTimer.LunchTime.OffTime.Hour = xmlDocument.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", xmlNamespaceManager).Value
        WeeklyTimer.LunchTime.OffTime.Minute = xmlDocument.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", xmlNamespaceManager).Value
        WeeklyTimer.LunchTime.OnTime.Hour = xmlDocument.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", xmlNamespaceManager).Value
        WeeklyTimer.LunchTime.OnTime.Minute = xmlDocument.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", xmlNamespaceManager).Value

        WeeklyTimer.OverTime.Enable = xmlDocument.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", xmlNamespaceManager).Value
        ' Password follows the same optional rule as OffPowerMode, so a message without it leaves
        ' the previous password in place.
        xmlNode = xmlDocument.SelectSingleNode("//WeeklyTimer/OverTime/Password")
        If Not (xmlNode Is Nothing) Then
            WeeklyTimer.OverTime.Password = xmlNode.InnerText
        End If

        Try
            Dim tmpWeeklyTimerSetting As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            xmlNodeList = xmlDocument.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
            ' The list is replaced, not cleared, so earlier entries are dropped, and a message
            ' with no WeeklyTimerSetting elements yields an empty list, not Nothing.
            WeeklyTimer.WeeklyTimerSettingList = Nothing
            WeeklyTimer.WeeklyTimerSettingList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For Each wxn As XmlNode In xmlNodeList

                xmlNode = wxn
                tmpWeeklyTimerSetting = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                ' An empty or missing child gives an empty value for that field only.
                tmpWeeklyTimerSetting.Enable = isNullStr(wxn.SelectSingleNode("Enable/text()"))
                tmpWeeklyTimerSetting.Week = isNullStr(wxn.SelectSingleNode("Week/text()"))
                tmpWeeklyTimerSetting.OnTime.Hour = isNullStr(wxn.SelectSingleNode("OnTime/Hour/text()"))
                tmpWeeklyTimerSetting.OnTime.Minute = isNullStr(wxn.SelectSingleNode("OnTime/Minute/text()"))
                tmpWeeklyTimerSetting.OffTime.Hour = isNullStr(wxn.SelectSingleNode("OffTime/Hour/text()"))
                tmpWeeklyTimerSetting.OffTime.Minute = isNullStr(wxn.SelectSingleNode("OffTime/Minute/text()"))
                WeeklyTimer.WeeklyTimerSettingList.Add(tmpWeeklyTimerSetting.Copy)
            Next

            ' BTOブランドはLearningSettingがオプション要素
            Dim LearningSetting As XmlNode = xmlDocument.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", xmlNamespaceManager)

            ' A missing LearningSetting/Enable sets IsEnable to False and leaves Enable untouched.
            ' When it is present, only Enable is written and IsEnable keeps whatever value it had.
            If LearningSetting Is Nothing Then
                WeeklyTimer.LearningSetting.IsEnable = False
            Else
                WeeklyTimer.LearningSetting.Enable = LearningSetting.Value
            End If

            LearningSetting = xmlDocument.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", xmlNamespaceManager)

            If LearningSetting Is Nothing Then
                ' A missing level defaults to "1", whether or not Enable was found above.
                WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
            Else
                WeeklyTimer.LearningSetting.AutoAdjustmentLevel = LearningSetting.Value
            End If

            'LearningTimerListが複数設定できそうだけど、設定は一つのみ。
            xmlNodeList = xmlDocument.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
            ' The query above matches a LearningSetting anywhere in the document, not only under
            ' WeeklyTimer. The list is replaced, so only timers from this message remain.
            WeeklyTimer.LearningSetting.LearningTimerList = Nothing
            WeeklyTimer.LearningSetting.LearningTimerList = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection

            Dim tmpLearningTimer As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing
            Dim n As Integer = 0

            'LearningSetting内のLearningTimerListを作成
            For Each xn As XmlNode In xmlNodeList

                xmlNode = xn

                ' A new timer is made on each pass, so no value carries over from one
                ' LearningTimer element to the next.
                tmpLearningTimer = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLearningTimer

                'ちょっとキモいが、全要素OPTIONなので。
                LearningSetting = xn.SelectSingleNode("Week/text()", xmlNamespaceManager)

                ' Every child of a LearningTimer has a fixed default: Week becomes "Sun", and each
                ' hour and minute becomes "0". For example, a LearningTimer with Week Mon and
                ' OnTime Hour 8 only gives Mon, on at 8:0, off at 0:0.
                If LearningSetting Is Nothing Then
                    tmpLearningTimer.Week = "Sun"
                Else
                    tmpLearningTimer.Week = LearningSetting.Value
                End If

                LearningSetting = xn.SelectSingleNode("OnTime/Hour/text()", xmlNamespaceManager)

                If LearningSetting Is Nothing Then
                    tmpLearningTimer.OnTime.Hour = "0"
                Else
                    tmpLearningTimer.OnTime.Hour = LearningSetting.Value
                End If


                LearningSetting = xn.SelectSingleNode("OnTime/Minute/text()", xmlNamespaceManager)

                If LearningSetting Is Nothing Then
                    tmpLearningTimer.OnTime.Minute = "0"
                Else
                    tmpLearningTimer.OnTime.Minute = LearningSetting.Value
                End If

                LearningSetting = xn.SelectSingleNode("OffTime/Hour/text()", xmlNamespaceManager)

                If LearningSetting Is Nothing Then
                    tmpLearningTimer.OffTime.Hour = "0"
                Else
                    tmpLearningTimer.OffTime.Hour = LearningSetting.Value
                End If

                LearningSetting = xn.SelectSingleNode("OffTime/Minute/text()", xmlNamespaceManager)

                If LearningSetting Is Nothing Then
                    tmpLearningTimer.OffTime.Minute = "0"
                Else
                    tmpLearningTimer.OffTime.Minute = LearningSetting.Value
                End If

                WeeklyTimer.LearningSetting.LearningTimerList.Add(tmpLearningTimer.Copy)
                n += 1
            Next

            ' True means every step inside the Try completed, including both lists.
            Return True

        Catch ex As Exception
            ' Any failure inside the Try returns False. The WeeklyTimer keeps everything written
            ' before the failure, including a partly built list.
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.1.11
    Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DataObjectV62.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode
        Dim xmlNodeList As XmlNodeList

        Dim WorkingDay As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWorkingDay
        Dim strYear As String = ""
        Dim strMonth As String = ""

        ' Parsing is outside the Try here as well, so malformed XML throws to the caller.
        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)
        xmlNode = xmlDocument.SelectSingleNode("//Year")
        ' Year and Month are read once per message and stamped onto every WorkingDay. Both must
        ' have text, and because these reads come before the Try, a missing one throws to the
        ' caller.
        strYear = xmlDocument.SelectSingleNode("//Year/text()").Value
        xmlNode = xmlDocument.SelectSingleNode("//Month")
        strMonth = xmlDocument.SelectSingleNode("//Month/text()").Value
        Try
            Dim t As Integer = 0
            xmlNodeList = xmlDocument.SelectNodes("//WorkingDaySettingList/WorkingDay")
            For Each wxn As XmlNode In xmlNodeList
                WorkingDay = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                WorkingDay.Year = strYear
                WorkingDay.Month = strMonth
                ' The leading // makes the query search the whole document rather than wxn alone.
                ' Item(t) therefore takes the t-th Enable text in document order and pairs it with
                ' the t-th WorkingDay by position, and Day is paired the same way. If there are
                ' fewer such texts than WorkingDay elements, Item gives Nothing and .Value throws,
                ' so the method returns False.
                WorkingDay.Enable = wxn.SelectNodes("//WorkingDay/Enable/text()").Item(t).Value
                WorkingDay.Day = wxn.SelectNodes("//WorkingDay/Day/text()").Item(t).Value
                ' Entries are appended to the existing WorkingDaySettingList, which is never reset
                ' here. Calling the method twice therefore keeps the days from both messages.
                WorkingDaySetting.WorkingDaySettingList.Add(WorkingDay.Copy)
                ' t must advance exactly once per WorkingDay to keep the positional pairing above
                ' in step.
                t += 1
            Next
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            ' On failure, the days added before the error stay in the list.
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.4
    Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As DataObjectV62.Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode
        Dim xmlNodeList As XmlNodeList

        Dim FeedTrayStatus As DataObjectV62.Device.AdminInfo.PartStatus.CFeedTrayStatus

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        Try
            Dim t As Integer = 0
            xmlNodeList = xmlDocument.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
            ' The caller's variable is pointed at a brand-new list. With no FeedTrayStatus
            ' elements, the result is an empty list, not Nothing.
            FeedTrayStatusList = Nothing
            FeedTrayStatusList = New DataObjectV62.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            For Each xn As XmlNode In xmlNodeList
                FeedTrayStatus = New DataObjectV62.Device.AdminInfo.PartStatus.CFeedTrayStatus
                ' Each query runs within xn, so every value is this tray's own. A missing or empty
                ' child has no text node, and that Nothing is what isNullStr receives.
                FeedTrayStatus.Name = isNullStr(xn.SelectSingleNode("Name/text()", xmlNamespaceManager))
                FeedTrayStatus.PaperStatus = isNullStr(xn.SelectSingleNode("PaperStatus/text()", xmlNamespaceManager))
                FeedTrayStatus.PaperType = isNullStr(xn.SelectSingleNode("PaperType/text()", xmlNamespaceManager))
                FeedTrayStatus.Remain = isNullStr(xn.SelectSingleNode("Remain/text()", xmlNamespaceManager))
                FeedTrayStatus.TemporaryRescue = isNullStr(xn.SelectSingleNode("TemporaryRescue/text()", xmlNamespaceManager))
                FeedTrayStatus.Type = isNullStr(xn.SelectSingleNode("Type/text()", xmlNamespaceManager))
                FeedTrayStatus.PaperSize.SizeCode = isNullStr(xn.SelectSingleNode("PaperSize/SizeCode/text()", xmlNamespaceManager))
                FeedTrayStatus.PaperSize.FeedDirection = isNullStr(xn.SelectSingleNode("PaperSize/FeedDirection/text()", xmlNamespaceManager))
                FeedTrayStatusList.Add(FeedTrayStatus.Copy)
                t += 1
            Next
            Return True
        Catch ex As Exception
            ' If an exception occurs, the caller already holds the new list, containing the trays
            ' added before the error.
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.4
    Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As DataObjectV62.Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode
        Dim xmlNodeList As XmlNodeList

        Dim OutputTrayStatus As DataObjectV62.Device.AdminInfo.PartStatus.COutputTray
        Dim strYear As String = ""
        Dim strMonth As String = ""

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)
        Try
            Dim t As Integer = 0
            xmlNodeList = xmlDocument.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
            ' The list is replaced the same way as for feed trays: a fresh list on each call,
            ' empty when the message has no OutputTrayStatus element.
            OutputTrayStatusList = Nothing
            OutputTrayStatusList = New DataObjectV62.Device.AdminInfo.PartStatus.COutputTrayStatusList
            For Each xn As XmlNode In xmlNodeList
                OutputTrayStatus = New DataObjectV62.Device.AdminInfo.PartStatus.COutputTray
                ' Only Status and Type are taken from each element; any other children are
                ' ignored.
                OutputTrayStatus.Status = isNullStr(xn.SelectSingleNode("Status/text()", xmlNamespaceManager))
                OutputTrayStatus.Type = isNullStr(xn.SelectSingleNode("Type/text()", xmlNamespaceManager))
                OutputTrayStatusList.Add(OutputTrayStatus.Copy)
                t += 1
            Next
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function
    '******************************************************************************************
    '* 共通コーディングルール 2.5.5
    Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As DataObjectV62.Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean

        ' Replaces TonerStatusList with a new list, one entry per TonerStatus element. Each
        ' field is read within its own TonerStatus element.
        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode
        Dim xmlNodeList As XmlNodeList

        Dim TonerStatus As DataObjectV62.Device.AdminInfo.PartStatus.CTonerStatus

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)
        TonerStatusList = Nothing

        Try
            ' The path requires TonerStatusList to sit directly under a Toner element; TonerStatus
            ' elements found elsewhere are not collected.
            xmlNodeList = xmlDocument.SelectNodes("//Toner/TonerStatusList/TonerStatus")
            TonerStatusList = Nothing
            TonerStatusList = New DataObjectV62.Device.AdminInfo.PartStatus.CTonerStatusList
            For Each xn As XmlNode In xmlNodeList
                TonerStatus = New DataObjectV62.Device.AdminInfo.PartStatus.CTonerStatus
                TonerStatus.Color = isNullStr(xn.SelectSingleNode("Color/text()", xmlNamespaceManager))
                TonerStatus.Exist = isNullStr(xn.SelectSingleNode("Exist/text()", xmlNamespaceManager))
                TonerStatus.LevelPer = isNullStr(xn.SelectSingleNode("LevelPer/text()", xmlNamespaceManager))
                TonerStatus.Status = isNullStr(xn.SelectSingleNode("Status/text()", xmlNamespaceManager))
                TonerStatus.TemporaryRescue = isNullStr(xn.SelectSingleNode("TemporaryRescue/text()", xmlNamespaceManager))
                TonerStatusList.Add(TonerStatus.Copy)
            Next
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            ' On failure, the caller's list holds the toners added before the error.
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.6
    Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As DataObjectV62.Device.AdminInfo.PartStatus.CAdfStatus) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        Try
            ' Type is required: without it .Value throws, and the method returns False before any
            ' field changes. The other three values are optional; an absent one keeps its prior
            ' value, and an empty element gives an empty string through InnerText.
            AdfStatus.Type = xmlDocument.SelectSingleNode("//Adf/Type/text()", xmlNamespaceManager).Value
            xmlNode = xmlDocument.SelectSingleNode("//Adf/Open")
            If Not (xmlNode Is Nothing) Then
                AdfStatus.Open = xmlNode.InnerText
            End If
            xmlNode = xmlDocument.SelectSingleNode("//Adf/PaperExist")
            If Not (xmlNode Is Nothing) Then
                AdfStatus.PaperExist = xmlNode.InnerText
            End If
            xmlNode = xmlDocument.SelectSingleNode("//Adf/TemporaryRescue")
            If Not (xmlNode Is Nothing) Then
                AdfStatus.TemporaryRescue = xmlNode.InnerText
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.7
    Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As DataObjectV62.Device.AdminInfo.PartStatus.CPlaten) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)
        xmlNode = xmlDocument.SelectSingleNode("//Platen")
        Try
            ' Open and PaperExist are required. If PaperExist is missing, Open has already been
            ' written when False is returned.
            Platen.Open = xmlDocument.SelectSingleNode("//Platen/Open/text()", xmlNamespaceManager).Value
            Platen.PaperExist = xmlDocument.SelectSingleNode("//Platen/PaperExist/text()", xmlNamespaceManager).Value
            Dim TemporaryRescue As XmlNode = xmlDocument.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlNamespaceManager)
            If Not (TemporaryRescue Is Nothing) Then
                Platen.TemporaryRescue = TemporaryRescue.Value
            Else
                ' A missing TemporaryRescue is written as "Off" rather than keeping the old value,
                ' unlike the optional fields in the ADF and HDD readers.
                Platen.TemporaryRescue = "Off"
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.9
    Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As DataObjectV62.Device.AdminInfo.PartStatus.CKeyDevice) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDocument.SelectSingleNode("//KeyDevice")
        Try
            ' Installed is required, and it decides whether the next two values are read at all.
            KeyDevice.Installed = xmlDocument.SelectSingleNode("//KeyDevice/Installed/text()", xmlNamespaceManager).Value
            ' The comparison ignores case, so "true", "True" and "TRUE" all lead to reading Status
            ' and Type. Any other value, such as "false", leaves both fields as they were. Once
            ' read, both are required, and a missing one returns False with Installed already
            ' updated.
            If KeyDevice.Installed.ToUpper = "TRUE" Then
                KeyDevice.Status = xmlDocument.SelectSingleNode("//KeyDevice/Status/text()", xmlNamespaceManager).Value
                KeyDevice.Type = xmlDocument.SelectSingleNode("//KeyDevice/Type/text()", xmlNamespaceManager).Value
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.10
    Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As DataObjectV62.Device.AdminInfo.PartStatus.CHdd) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDocument.SelectSingleNode("//Hdd")
        Try
            ' Exist is required. Status and TemporaryRescue are optional and are left unchanged
            ' when their elements are absent.
            Hdd.Exist = xmlDocument.SelectSingleNode("//Hdd/Exist/text()", xmlNamespaceManager).Value
            xmlNode = xmlDocument.SelectSingleNode("//Hdd/Status")
            If Not (xmlNode Is Nothing) Then
                Hdd.Status = xmlNode.InnerText
            End If
            xmlNode = xmlDocument.SelectSingleNode("//Hdd/TemporaryRescue")
            If Not (xmlNode Is Nothing) Then
                Hdd.TemporaryRescue = xmlNode.InnerText
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.5.11
    Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As DataObjectV62.Device.AdminInfo.PartStatus.CRds) As Boolean

        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager
        Dim xmlNode As XmlNode

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDocument.SelectSingleNode("//Rds")
        Try
            ' Both values are required. If Controller is missing, False is returned after Modem
            ' has already been set.
            Rds.Modem = xmlDocument.SelectSingleNode("//Rds/Modem/text()", xmlNamespaceManager).Value
            Rds.Controller = xmlDocument.SelectSingleNode("//Rds/Controller/text()", xmlNamespaceManager).Value
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    '******************************************************************************************
    '* 共通コーディングルール 2.3.11
    Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As DataObjectV62.Device.Box.CBoxConfigurationInfo) As Boolean
        Dim xmlDocument As New XmlDocument
        Dim xmlNamespaceManager As XmlNamespaceManager

        xmlDocument.LoadXml(xmlMessage)
        xmlNamespaceManager = New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNamespaceManager.AddNamespace("m", MessageNamespace)
        Try
            ' Values are written into the BoxConfiguration held by the passed object; the ByRef
            ' argument itself is never replaced. All six counts are required and read in order, so
            ' a missing one returns False with the earlier counts updated. For example, if
            ' RelayBoxConfiguration/NumberOfBox is absent, both BulletinBoard counts and
            ' Relay.MaxNumberOfBox are set, while the Relay.NumberOfBox and User counts keep their
            ' old values.
            With BoxConfigurationInfo.BoxConfiguration
                .BulletinBoard.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", xmlNamespaceManager).Value
                .BulletinBoard.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", xmlNamespaceManager).Value
                .Relay.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", xmlNamespaceManager).Value
                .Relay.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", xmlNamespaceManager).Value
                .User.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", xmlNamespaceManager).Value
                .User.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", xmlNamespaceManager).Value
            End With
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
