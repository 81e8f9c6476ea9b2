' Turns device reply messages in XML into the status and settings objects a caller passes in, with
' one shared Boolean function per kind of message. Each function loads the message into its own
' XmlDocument and registers the given namespace under the prefix "m" on a namespace manager. It
' then copies text() values found by XPath onto the target, adds one object per repeated element
' to a list, or, for power settings, deserializes the matched element whole with XmlSerializer.
' The functions keep no shared state and need no call order. A malformed message always fails in
' LoadXml and reaches the caller as XmlException. After that, some functions let a missing value
' escape as an exception while others catch it and return False, and in both cases fields written
' before the failure keep their new values.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports System.IO

Namespace Utility


    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Get Device Status 
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="StatusInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, _
                                               ByVal MessageNamespace As String, _
                                           ByRef StatusInfo As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            ' Fills the caller's status object in place, section by section. Printer, scanner,
            ' system and power values are required, and the rescue entries afterwards are
            ' optional. Nothing here is inside a Try, so a missing required value raises
            ' NullReferenceException to the caller, and the fields assigned before it keep their
            ' new values.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager

            ' A malformed message throws XmlException here, before any field of StatusInfo is
            ' touched.
            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode = xmlDoc.SelectSingleNode("//PrinterStatus")

            ' The path starts with //, so it takes the first PrinterStatus anywhere in the
            ' document, in document order. If Status is absent or empty there is no text node:
            ' SelectSingleNode returns Nothing and reading .Value throws.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", xmlNSManager).Value
            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", xmlNSManager).Value

            xmlNode = xmlDoc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", xmlNSManager).Value
            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", xmlNSManager).Value

            xmlNode = xmlDoc.SelectSingleNode("//SystemStatus")
            ' All six system flags must be present with text. The same first-match rule applies,
            ' so a second SystemStatus later in the message is never read.
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", xmlNSManager).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", xmlNSManager).Value
            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", xmlNSManager).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", xmlNSManager).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", xmlNSManager).Value
            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", xmlNSManager).Value

            xmlNode = xmlDoc.SelectSingleNode("//PowerStatus")
            ' The three power values follow the same rule: each must exist with text, or the call
            ' ends here with an exception.
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", xmlNSManager).Value
            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", xmlNSManager).Value
            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", xmlNSManager).Value


            ' From here each rescue entry is optional: the element is looked up first and only a
            ' present element is read, so an absent entry leaves that field of
            ' StatusInfo.TemporaryRescue as it was. The check is on the element, not its text, so
            ' a present but empty element still makes the .Value read below throw.
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", xmlNSManager).Value
            End If
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", xmlNSManager).Value
            End If

            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
            If (xmlNode Is Nothing) = False Then
                StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", xmlNSManager).Value
            End If

            ' Reached only when every required read succeeded. This function reports errors by
            ' exception and never returns False.
            Return True
        End Function


        ''' <summary>
        ''' Analysis Alert setting info
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Alert"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                   ByRef Alert As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CAlert) As Boolean

            ' Unlike SetDeviceStatus, the reads here sit inside a Try, so a missing value becomes
            ' a False return instead of an exception. Only a malformed message, which fails in
            ' LoadXml before the Try, still throws.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Try
                ' A message with no Alert element anywhere returns False before the target is
                ' changed.
                xmlNode = xmlDoc.SelectSingleNode("//Alert")
                If xmlNode Is Nothing Then
                    Return False
                Else

                    ' Fields are assigned one by one in this order. If a later value such as
                    ' ReportItem/NoToner is missing, the catch returns False, but Enable,
                    ' ReportAddress and every item read before it keep the values just written to
                    ' Alert.
                    Alert.Enable = xmlDoc.SelectSingleNode("//Alert/Enable/text()", xmlNSManager).Value

                    Alert.ReportAddress = xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", xmlNSManager).Value

                    Alert.ReportTime = xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", xmlNSManager).Value

                    Alert.ReportItem.Jam = xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", xmlNSManager).Value
                    Alert.ReportItem.JobDone = xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", xmlNSManager).Value
                    Alert.ReportItem.Maintenance = xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", xmlNSManager).Value
                    Alert.ReportItem.NoPaper = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", xmlNSManager).Value
                    Alert.ReportItem.NoStaple = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", xmlNSManager).Value
                    Alert.ReportItem.NoToner = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", xmlNSManager).Value
                    Alert.ReportItem.OutputFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", xmlNSManager).Value
                    Alert.ReportItem.PunchDustFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", xmlNSManager).Value
                    Alert.ReportItem.ServiceCall = xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", xmlNSManager).Value
                    Alert.ReportItem.UnCompletedJob = xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", xmlNSManager).Value

                    Return True
                End If
            Catch ex As System.Exception
                xmlNode = Nothing
            End Try

            ' Reached only through the catch, since both branches of the If return on their own.
            Return False
        End Function


        ''' <summary>
        ''' Analysis copy address configuration
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="CopyConfiguration"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                   ByRef CopyConfiguration As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CCopyConfiguration) As Boolean
            ' Copies the two values onto the caller's object in place, turning any failure after
            ' LoadXml into a False return.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager
            Dim retFlg As Boolean

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            ' get node [//CopyProgramInfo]
            Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//CopyProgramInfo")

            Try
                ' Both values need a text node. If MaxValue reads but Support is missing, the
                ' exception is caught and False is returned with MaxValue already changed on the
                ' caller's object.
                CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", xmlNSManager).Value
                CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", xmlNSManager).Value

                retFlg = True
            Catch ex As Exception
                xmlNode = Nothing
                retFlg = False
            Finally

            End Try
            ' retFlg is True only when both assignments completed.
            Return retFlg
        End Function

        ''' <summary>
        ''' Analysis Power setting info
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Power"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                   ByRef Power As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CPower) As Boolean
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager
            Dim obj As Object = Nothing
            Dim serializer As XmlSerializer = Nothing


            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            ' get node [//Power]
            Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Power")

            ' Instead of copying fields one at a time, the first Power element in the document is
            ' handed whole to XmlSerializer. Every member CPower maps is filled from the XML at
            ' once, and elements it does not map are skipped by the serializer.
            serializer = New XmlSerializer(GetType(DataObjectV53.Device.AdminSetting.Permanent.CPower))

            ' There is no Try here. With no Power element, xmlNode is Nothing and OuterXml throws
            ' NullReferenceException to the caller. If the element is not the root the serializer
            ' expects for CPower, Deserialize throws InvalidOperationException.
            obj = serializer.Deserialize(New StringReader(xmlNode.OuterXml))

            If Not obj Is Nothing Then
                ' Power is ByRef, so the caller's variable now refers to the newly deserialized
                ' object instead of having its old object updated.
                Power = CType(obj, DataObjectV53.Device.AdminSetting.Permanent.CPower)
                Return True
            End If

            ' Reached only if Deserialize produced Nothing; the caller's Power is then left as it
            ' was.
            Return False
        End Function

        ''' <summary>
        ''' Analysis MFP weekly timer setting
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="WeeklyTimer"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                           ByRef WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean
            ' The work splits in two. Top-level values read before the Try throw to the caller
            ' when a required one is missing. Everything from the setting lists on is caught and
            ' turned into False. In both cases, values already written to WeeklyTimer stay.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            ' Required: a missing or empty Enable throws before anything else is changed.
            WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", xmlNSManager).Value

            ' OffPowerMode is optional and read through InnerText, so an empty element gives an
            ' empty string instead of an exception, and an absent one leaves the field unchanged.
            Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            If (xmlNode Is Nothing = False) Then
                WeeklyTimer.OffPowerMode = xmlNode.InnerText
            End If

            ' These lunch-time and overtime values are required. Any missing one throws to the
            ' caller before the lists are rebuilt, with the fields above already updated.
            WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", xmlNSManager).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", xmlNSManager).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", xmlNSManager).Value
            WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", xmlNSManager).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", xmlNSManager).Value
            WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", xmlNSManager).Value

            ' Password is handled like OffPowerMode: optional, read as InnerText, unchanged when
            ' absent.
            xmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If (xmlNode Is Nothing = False) Then
                WeeklyTimer.OverTime.Password = xmlNode.InnerText
            End If

            Try
                ' Only WeeklyTimerSetting elements under a WeeklyTimerSettingList inside a
                ' WeeklyTimer are taken, in document order.
                Dim xmlNodeList As System.Xml.XmlNodeList = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                Dim tempWeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                ' The list is replaced, not appended to. Earlier entries are dropped even when the
                ' message has no WeeklyTimerSetting elements, which leaves an empty collection.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

                For Each innerNode As System.Xml.XmlNode In xmlNodeList
                    xmlNode = innerNode
                    tempWeeklyTimerSetting = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    tempWeeklyTimerSetting.Enable = isNullStr(innerNode.SelectSingleNode("Enable/text()"))
                    tempWeeklyTimerSetting.Week = isNullStr(innerNode.SelectSingleNode("Week/text()"))
                    tempWeeklyTimerSetting.OnTime.Hour = isNullStr(innerNode.SelectSingleNode("OnTime/Hour/text()"))
                    tempWeeklyTimerSetting.OnTime.Minute = isNullStr(innerNode.SelectSingleNode("OnTime/Minute/text()"))
                    tempWeeklyTimerSetting.OffTime.Hour = isNullStr(innerNode.SelectSingleNode("OffTime/Hour/text()"))
                    tempWeeklyTimerSetting.OffTime.Minute = isNullStr(innerNode.SelectSingleNode("OffTime/Minute/text()"))
                    ' A copy of each built setting is added, so the list keeps the same order as
                    ' the elements.
                    WeeklyTimer.WeeklyTimerSettingList.Add(tempWeeklyTimerSetting.Copy)
                Next

                Dim tmpNode As System.Xml.XmlNode
                tmpNode = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", xmlNSManager)

                ' A missing Enable sets IsEnable to False. A present one assigns its text to
                ' Enable instead.
                If tmpNode Is Nothing Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = tmpNode.Value
                End If

                tmpNode = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", xmlNSManager)

                ' A missing level falls back to "1".
                If tmpNode Is Nothing Then
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = tmpNode.Value
                End If

                Dim tmpLearningNodeList As System.Xml.XmlNodeList
                ' This path is not tied to WeeklyTimer: every LearningSetting in the message
                ' contributes its LearningTimer elements, all collected into one list.
                tmpLearningNodeList = xmlDoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                ' Replaced like the setting list above, so no earlier learning timers survive.
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection

                Dim temLearningTimer As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing
                For Each innerNode As System.Xml.XmlNode In tmpLearningNodeList
                    xmlNode = innerNode
                    temLearningTimer = New Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    tmpNode = innerNode.SelectSingleNode("Week/text()", xmlNSManager)

                    ' Example: a LearningTimer holding only <Week>Mon</Week> and
                    ' <OnTime><Hour>8</Hour></OnTime> becomes Week "Mon", OnTime "8" and "0", and
                    ' OffTime "0" and "0".
                    If tmpNode Is Nothing Then
                        temLearningTimer.Week = "Sun"
                    Else
                        temLearningTimer.Week = tmpNode.Value
                    End If

                    tmpNode = innerNode.SelectSingleNode("OnTime/Hour/text()", xmlNSManager)

                    If tmpNode Is Nothing Then
                        temLearningTimer.OnTime.Hour = "0"
                    Else
                        temLearningTimer.OnTime.Hour = tmpNode.Value
                    End If

                    tmpNode = innerNode.SelectSingleNode("OnTime/Minute/text()", xmlNSManager)

                    If tmpNode Is Nothing Then
                        temLearningTimer.OnTime.Minute = "0"
                    Else
                        temLearningTimer.OnTime.Minute = tmpNode.Value
                    End If

                    tmpNode = innerNode.SelectSingleNode("OffTime/Hour/text()", xmlNSManager)

                    If tmpNode Is Nothing Then
                        temLearningTimer.OffTime.Hour = "0"
                    Else
                        temLearningTimer.OffTime.Hour = tmpNode.Value
                    End If

                    tmpNode = innerNode.SelectSingleNode("OffTime/Minute/text()", xmlNSManager)

                    If tmpNode Is Nothing Then
                        temLearningTimer.OffTime.Minute = "0"
                    Else
                        temLearningTimer.OffTime.Minute = tmpNode.Value
                    End If

                    ' A copy of each timer is added in document order.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(temLearningTimer.Copy)
                Next

                ' True only after both lists have been rebuilt and both LearningSetting values
                ' set.
                Return True

            Catch ex As System.Exception
                ' On failure the lists may be half built. For example, the setting list may
                ' already be replaced while the learning list is not.
                xmlNode = Nothing
                Return False

            End Try
        End Function

        ''' <summary>
        ''' Analysis MFP working day setting
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="WorkingDaySetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, _
                                                     ByVal MessageNamespace As String, _
                                               ByRef WorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            ' Year and Month are read once, from the first Year and Month elements anywhere in the
            ' message, outside the Try. Either one missing throws to the caller. Each working day
            ' then gets those same two values.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager
            Dim tmpWorkingDay As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            Dim xmlNodeList As System.Xml.XmlNodeList
            Dim tempYear, tempMonth As String
            tempYear = ""
            tempMonth = ""

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            ' get node [//WorkingDaySetting/Year]
            Dim xmlNode As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Year")
            ' set return value [Year]
            tempYear = xmlDoc.SelectSingleNode("//Year/text()").Value

            ' get node [//WorkingDaySetting/Month]
            xmlNode = xmlDoc.SelectSingleNode("//Month")
            ' set return value [Month]
            tempMonth = xmlDoc.SelectSingleNode("//Month/text()").Value

            Try
                Dim index As Integer = 0
                ' Days are appended to the existing WorkingDaySettingList, which is never cleared
                ' here, so entries already present stay ahead of the new ones.
                xmlNodeList = xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")

                For Each innerNode As System.Xml.XmlNode In xmlNodeList
                    tmpWorkingDay = New Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    tmpWorkingDay.Year = tempYear
                    tmpWorkingDay.Month = tempMonth
                    ' The query starts with //, so it searches the whole document whatever
                    ' innerNode is, and Item(index) takes the nth Enable text. The pairing holds
                    ' only when every WorkingDay in the message has exactly one non-empty Enable
                    ' and Day. Example: with three days, the third pass reads Item(2). If only two
                    ' Enable texts exist, Item returns Nothing, .Value throws, and False is
                    ' returned after two days were added.
                    tmpWorkingDay.Enable = innerNode.SelectNodes("//WorkingDay/Enable/text()").Item(index).Value
                    tmpWorkingDay.Day = innerNode.SelectNodes("//WorkingDay/Day/text()").Item(index).Value
                    WorkingDaySetting.WorkingDaySettingList.Add(tmpWorkingDay.Copy)
                    index = index + 1
                Next
                ' A message with no WorkingDay elements adds nothing and still returns True.
                Return True
            Catch ex As System.Exception
                xmlNode = Nothing
                Return False

            End Try
        End Function
        ''' <summary>
        ''' Analysis Device status info of feed tray
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="FeedTrayStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, _
                                                              ByVal MessageNamespace As String, _
                                                           ByRef FeedTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean
            ' The caller's list variable is replaced with a new list before the loop. If a read
            ' fails midway, False is returned and the caller is left holding the partial list.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager
            Dim tmpFeedTrayStatus As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CFeedTrayStatus
            Dim xmlNodeList As System.Xml.XmlNodeList

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Try

                Dim index As Integer = 0
                ' Only FeedTrayStatus elements directly under a FeedTrayStatusList are taken. None
                ' found gives an empty list and True.
                xmlNodeList = xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CFeedTrayStatusList
                For Each innerNode As System.Xml.XmlNode In xmlNodeList
                    tmpFeedTrayStatus = New Device.AdminInfo.PartStatus.CFeedTrayStatus
                    ' Each query runs within innerNode, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    tmpFeedTrayStatus.Name = isNullStr(innerNode.SelectSingleNode("Name/text()", xmlNSManager))
                    tmpFeedTrayStatus.PaperStatus = isNullStr(innerNode.SelectSingleNode("PaperStatus/text()", xmlNSManager))
                    tmpFeedTrayStatus.PaperType = isNullStr(innerNode.SelectSingleNode("PaperType/text()", xmlNSManager))
                    tmpFeedTrayStatus.Remain = isNullStr(innerNode.SelectSingleNode("Remain/text()", xmlNSManager))
                    tmpFeedTrayStatus.TemporaryRescue = isNullStr(innerNode.SelectSingleNode("TemporaryRescue/text()", xmlNSManager))
                    tmpFeedTrayStatus.Type = isNullStr(innerNode.SelectSingleNode("Type/text()", xmlNSManager))
                    tmpFeedTrayStatus.PaperSize.SizeCode = isNullStr(innerNode.SelectSingleNode("PaperSize/SizeCode/text()", xmlNSManager))
                    tmpFeedTrayStatus.PaperSize.FeedDirection = isNullStr(innerNode.SelectSingleNode("PaperSize/FeedDirection/text()", xmlNSManager))
                    ' A copy of each tray is added, in document order.
                    FeedTrayStatusList.Add(tmpFeedTrayStatus.Copy)
                    index = index + 1
                Next
                Return True
            Catch ex As System.Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Analysis Device status info of out put tray
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="OutputTrayStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, _
                                                              ByVal MessageNamespace As String, _
                                                           ByRef OutputTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean
            ' Each OutputTrayStatus becomes one COutputTray holding its Status and Type. List
            ' replacement and failure handling match SetDevicePartsStatus_FeedTray.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager
            Dim tmpOutputTrayStatus As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.COutputTray
            Dim xmlNodeList As System.Xml.XmlNodeList
            Dim tempOriginalDirection As String
            Dim tempPaperSize As String
            tempOriginalDirection = ""
            tempPaperSize = ""

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            Dim xmlNode As System.Xml.XmlNode
            Try

                Dim index As Integer = 0
                ' No matching elements yields an empty list and a True return.
                xmlNodeList = xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.COutputTrayStatusList
                For Each innerNode As System.Xml.XmlNode In xmlNodeList
                    tmpOutputTrayStatus = New Device.AdminInfo.PartStatus.COutputTray
                    ' Each value is read from this tray's own element, as in the feed tray loop.
                    tmpOutputTrayStatus.Status = isNullStr(innerNode.SelectSingleNode("Status/text()", xmlNSManager))
                    tmpOutputTrayStatus.Type = isNullStr(innerNode.SelectSingleNode("Type/text()", xmlNSManager))
                    OutputTrayStatusList.Add(tmpOutputTrayStatus.Copy)
                    index = index + 1
                Next
                Return True
            Catch ex As System.Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Analysis Device status info of Toner
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="TonerStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, _
                                                              ByVal MessageNamespace As String, _
                                                           ByRef TonerStatusList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean
            ' Builds a fresh CTonerStatusList and stores it in the caller's variable, one entry
            ' per TonerStatus found.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager
            Dim tmpTonerStatus As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CTonerStatus
            Dim xmlNodeList As System.Xml.XmlNodeList

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)

            TonerStatusList = Nothing

            Dim xmlNode As System.Xml.XmlNode
            Try

                Dim index As Integer = 0
                ' The loop visits only TonerStatus elements under Toner/TonerStatusList, but the
                ' reads below match TonerStatus anywhere. Any TonerStatus elsewhere in the message
                ' also counts toward the index.
                xmlNodeList = xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CTonerStatusList
                For Each innerNode As System.Xml.XmlNode In xmlNodeList
                    tmpTonerStatus = New Device.AdminInfo.PartStatus.CTonerStatus
                    ' Matches are document-wide and paired by index.
                    ' Each TonerStatus is expected to carry every child exactly once.
                    tmpTonerStatus.Color = isNullStr(innerNode.SelectNodes("//TonerStatus/Color/text()", xmlNSManager).Item(index))
                    tmpTonerStatus.Exist = isNullStr(innerNode.SelectNodes("//TonerStatus/Exist/text()", xmlNSManager).Item(index))
                    tmpTonerStatus.LevelPer = isNullStr(innerNode.SelectNodes("//TonerStatus/LevelPer/text()", xmlNSManager).Item(index))
                    tmpTonerStatus.Status = isNullStr(innerNode.SelectNodes("//TonerStatus/Status/text()", xmlNSManager).Item(index))
                    tmpTonerStatus.TemporaryRescue = isNullStr(innerNode.SelectNodes("//TonerStatus/TemporaryRescue/text()", xmlNSManager).Item(index))
                    TonerStatusList.Add(tmpTonerStatus.Copy)
                    index = index + 1
                Next
                Return True
            Catch ex As System.Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Analysis Device status info of Adf
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="AdfStatus"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, _
                                                              ByVal MessageNamespace As String, _
                                                           ByRef AdfStatus As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.PartStatus.CAdfStatus) As Boolean
            ' Only Type is required: it is read inside the Try, so its absence gives False. Open,
            ' PaperExist and TemporaryRescue are optional and read through InnerText, which joins
            ' all text under the element and gives an empty string for an empty one. An absent
            ' element leaves its field unchanged.
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNSManager As System.Xml.XmlNamespaceManager

            xmlDoc.LoadXml(xmlMessage)
            xmlNSManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)

            xmlNSManager.AddNamespace("m", MessageNamespace)
            Dim tempNode As System.Xml.XmlNode
            Try
                ' AdfStatus is updated in place, not replaced. Each query searches the whole
                ' document on its own, so every value comes from the first Adf that has that
                ' child.
                AdfStatus.Type = xmlDoc.SelectSingleNode("//Adf/Type/text()", xmlNSManager).Value
                tempNode = xmlDoc.SelectSingleNode("//Adf/Open")
                If (tempNode Is Nothing = False) Then
                    AdfStatus.Open = tempNode.InnerText
                End If
                tempNode = xmlDoc.SelectSingleNode("//Adf/PaperExist")
                If (tempNode Is Nothing = False) Then
                    AdfStatus.PaperExist = tempNode.InnerText
                End If
                tempNode = xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
                If (tempNode Is Nothing = False) Then
                    AdfStatus.TemporaryRescue = tempNode.InnerText
                End If
                ' True even when none of the optional elements were present.
                Return True
            Catch ex As System.Exception
                tempNode = Nothing
                Return False
            End Try

        End Function

    End Class

End Namespace
