' Turns XML response messages about a device into the program's status and setting objects. Every
' function here follows the same path: it loads the message string into a new XmlDocument, builds
' a namespace manager for the given namespace, picks values out with XPath text() lookups, writes
' them into the object passed ByRef, and reports the outcome as a Boolean. The functions share no
' state, so each can be called alone and in any order. Every LoadXml call sits outside any Try, so
' XML that is not well formed always reaches the caller as an exception. Missing elements are
' handled differently per function: some return False, some throw, and list targets are either
' rebuilt or appended to.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent.Parameter

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Copies the status values of one message into the objects under StatusInfo, which must
        ''' already exist, since only their fields are written. Every lookup starts with //, so the
        ''' first matching element anywhere in the document is taken. There is no Try here: a
        ''' missing required element makes SelectSingleNode return Nothing, and the .Value read then
        ''' throws NullReferenceException to the caller.
        ''' </summary>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As CDeviceStatusInfo) As Boolean
            Dim node As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)

            node = xmlDoc.SelectSingleNode("//PrinterStatus")

            ' Status and Detail of the printer and scanner groups, and all system and power
            ' values, are required. The first absent one stops the method with an exception, and
            ' fields written before it stay changed.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", name).Value
            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", name).Value
            node = xmlDoc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", name).Value
            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", name).Value
            node = xmlDoc.SelectSingleNode("//SystemStatus")
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", name).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", name).Value
            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", name).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", name).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", name).Value
            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", name).Value
            node = xmlDoc.SelectSingleNode("//PowerStatus")
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", name).Value
            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", name).Value
            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", name).Value
            ' The TemporaryRescue children are optional: each is read only when its element
            ' exists, so an absent element leaves that field at whatever the caller's object
            ' already held. The check is on the element, not on its text. An element that is
            ' present but empty has no text node, so the .Value read still throws.
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", name).Value
            End If
            node = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
            If (Not (node) Is Nothing) Then
                StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", name).Value
            End If
            ' Reached only when no lookup threw; no path in this method returns False.
            Return True
        End Function


        ''' <summary>
        ''' Fills the caller's CAlert and its ReportItem in place. The result is False when there is
        ''' no Alert element, or when any of the thirteen child values is missing.
        ''' </summary>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As CAlert) As Boolean
            ' Starts as False, the Boolean default, and is set True only after the last read, so
            ' any exception caught below returns False.
            Dim status As Boolean
            Dim node As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            Try
                node = xmlDoc.SelectSingleNode("//Alert")
                If (node Is Nothing) Then
                    Return False
                End If
                ' The reads run in order, so a failure partway leaves the earlier fields of Alert
                ' already overwritten; a False result does not mean Alert is untouched.
                Alert.Enable = xmlDoc.SelectSingleNode("//Alert/Enable/text()", name).Value
                Alert.ReportAddress = xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", name).Value
                Alert.ReportTime = xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", name).Value
                Alert.ReportItem.Jam = xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", name).Value
                Alert.ReportItem.JobDone = xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", name).Value
                Alert.ReportItem.Maintenance = xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", name).Value
                Alert.ReportItem.NoPaper = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", name).Value
                Alert.ReportItem.NoStaple = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", name).Value
                Alert.ReportItem.NoToner = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", name).Value
                Alert.ReportItem.OutputFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", name).Value
                Alert.ReportItem.PunchDustFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", name).Value
                Alert.ReportItem.ServiceCall = xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", name).Value
                Alert.ReportItem.UnCompletedJob = xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", name).Value
                status = True
            Catch ex As Exception
                node = Nothing
            End Try
            Return status
        End Function

        ''' <summary>
        ''' Only MaxValue and Support are read. A missing value is caught and becomes False, and
        ''' when Support is the missing one, MaxValue has already been written.
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As CCopyConfiguration) As Boolean
            Dim node As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            node = xmlDoc.SelectSingleNode("//CopyProgramInfo")

            Try
                CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", name).Value
                CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", name).Value
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Unlike most methods here, this one replaces the caller's reference. The first Power
        ''' element anywhere in the document is turned back into text with OuterXml and deserialized
        ''' by XmlSerializer into a new CPower. Nothing is caught: a message without a Power element
        ''' fails at node.OuterXml with NullReferenceException, and an element the serializer does
        ''' not accept as a CPower makes Deserialize throw InvalidOperationException.
        ''' </summary>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As CPower) As Boolean
            Dim name As XmlNamespaceManager
            Dim obj As Object
            Dim serializer As XmlSerializer
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            name = New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode = xmlDoc.SelectSingleNode("//Power")
            serializer = New XmlSerializer(GetType(CPower))
            obj = serializer.Deserialize(New StringReader(node.OuterXml))
            ' On success Power points to the new object, so any other reference to the old CPower
            ' keeps its old values.
            If (Not (obj) Is Nothing) Then
                Power = CType(obj, CPower)
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Reads weekly-timer settings into the caller's CWeeklyTimer in two stages. The single
        ''' values before the Try are required and throw to the caller when missing. The two lists
        ''' inside the Try are rebuilt from scratch, and any failure there returns False.
        ''' </summary>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As CWeeklyTimer) As Boolean
            Dim node As XmlNode
            Dim node1 As XmlNode
            Dim node3 As XmlNode
            Dim name As XmlNamespaceManager
            Dim node4 As XmlNodeList
            Dim setting As CWeeklyTimerSetting
            Dim timer As CLearningTimer
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            name = New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)

            ' Enable, the four LunchTime clock values and OverTime Enable have no guard; any of
            ' them missing throws here.
            WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", name).Value
            ' OffPowerMode is optional and read through InnerText, which gives an empty string for
            ' an empty element instead of throwing as a text() lookup would.
            node = xmlDoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            If (Not (node) Is Nothing) Then
                WeeklyTimer.OffPowerMode = node.InnerText
            End If
            WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", name).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", name).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", name).Value
            WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", name).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", name).Value
            WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", name).Value
            ' Password is optional in the same way as OffPowerMode.
            node = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If (Not (node) Is Nothing) Then
                WeeklyTimer.OverTime.Password = node.InnerText
            End If
            Try
                ' Only WeeklyTimerSetting elements under WeeklyTimer/WeeklyTimerSettingList are
                ' collected.
                node4 = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                ' The old collection is dropped and a new one created, so settings from an earlier
                ' call never mix with this message. A message with no matching elements leaves an
                ' empty collection, not Nothing.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                Dim num As Integer = 0
                Dim node5 As XmlNode
                For Each node5 In node4
                    node = node5
                    setting = New CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    setting.Enable = isNullStr(node5.SelectSingleNode("Enable/text()"))
                    setting.Week = isNullStr(node5.SelectSingleNode("Week/text()"))
                    setting.OnTime.Hour = isNullStr(node5.SelectSingleNode("OnTime/Hour/text()"))
                    setting.OnTime.Minute = isNullStr(node5.SelectSingleNode("OnTime/Minute/text()"))
                    setting.OffTime.Hour = isNullStr(node5.SelectSingleNode("OffTime/Hour/text()"))
                    setting.OffTime.Minute = isNullStr(node5.SelectSingleNode("OffTime/Minute/text()"))
                    ' The list receives the value returned by Copy, not setting itself, and a new
                    ' setting is created on each pass.
                    WeeklyTimer.WeeklyTimerSettingList.Add(setting.Copy)
                    num = (num + 1)
                Next
                ' A missing LearningSetting Enable text sets IsEnable to False and leaves Enable
                ' as it was. When the text is present, only Enable is written, and IsEnable is not
                ' set here.
                node1 = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", name)
                If (node1 Is Nothing) Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = node1.Value
                End If
                node1 = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", name)
                If (node1 Is Nothing) Then
                    ' A missing AutoAdjustmentLevel falls back to "1".
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = node1.Value
                End If
                ' This path matches a LearningSetting at any depth, not only one under
                ' WeeklyTimer, so every LearningSetting in the message contributes its timers.
                node4 = xmlDoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New CLearningTimerListCollection
                timer = Nothing
                num = 0
                For Each node3 In node4
                    node = node3
                    timer = New CLearningTimer
                    ' Each child is read from the current timer. A child missing from a timer
                    ' gives Nothing, and the defaults ("Sun", "0") apply.
                    node1 = node3.SelectSingleNode("Week/text()", name)
                    If (node1 Is Nothing) Then
                        timer.Week = "Sun"
                    Else
                        timer.Week = node1.Value
                    End If
                    node1 = node3.SelectSingleNode("OnTime/Hour/text()", name)
                    If (node1 Is Nothing) Then
                        timer.OnTime.Hour = "0"
                    Else
                        timer.OnTime.Hour = node1.Value
                    End If
                    node1 = node3.SelectSingleNode("OnTime/Minute/text()", name)
                    If (node1 Is Nothing) Then
                        timer.OnTime.Minute = "0"
                    Else
                        timer.OnTime.Minute = node1.Value
                    End If
                    node1 = node3.SelectSingleNode("OffTime/Hour/text()", name)
                    If (node1 Is Nothing) Then
                        timer.OffTime.Hour = "0"
                    Else
                        timer.OffTime.Hour = node1.Value
                    End If
                    node1 = node3.SelectSingleNode("OffTime/Minute/text()", name)
                    If (node1 Is Nothing) Then
                        timer.OffTime.Minute = "0"
                    Else
                        timer.OffTime.Minute = node1.Value
                    End If
                    ' For example, a LearningTimer holding only a Week of Mon is added as Mon with
                    ' on and off times of 0 hours and 0 minutes.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(timer.Copy)
                    num = (num + 1)
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Appends one CWorkingDay per WorkingDay element to the caller's existing
        ''' WorkingDaySettingList. That list must already exist and is not cleared first, so
        ''' repeated calls add to the same entries.
        ''' </summary>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As CWorkingDaySetting) As Boolean
            Dim node As XmlNode
            Dim workingDay As CWorkingDay
            Dim node2 As XmlNodeList
            Dim str As String
            Dim str2 As String
            Dim xmlDoc As New XmlDocument
            str2 = ""
            str = ""
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)

            ' Year and Month come from the first such elements anywhere in the document and are
            ' read outside the Try, so a message missing either throws to the caller. Every
            ' working day added below carries these same two values.
            node = xmlDoc.SelectSingleNode("//Year")
            str2 = xmlDoc.SelectSingleNode("//Year/text()").Value
            node = xmlDoc.SelectSingleNode("//Month")
            str = xmlDoc.SelectSingleNode("//Month/text()").Value


            Try
                Dim num As Integer = 0

                node2 = xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each node3 As XmlNode In node2
                    workingDay = New CWorkingDay
                    workingDay.Year = str2
                    workingDay.Month = str
                    ' A path starting with // searches from the document root even when called on
                    ' node3. These two calls therefore return every Enable and Day text in the
                    ' message, and num picks the one at the same position as this WorkingDay. For
                    ' example, with three WorkingDay elements where the second has no Enable, the
                    ' Enable list holds two texts: day 0 gets its own, day 1 gets day 2's, and day
                    ' 2 finds Item(2) returning Nothing. Its .Value then throws, and the method
                    ' returns False after two days were already added.
                    workingDay.Enable = node3.SelectNodes("//WorkingDay/Enable/text()").Item(num).Value
                    workingDay.Day = node3.SelectNodes("//WorkingDay/Day/text()").Item(num).Value
                    WorkingDaySetting.WorkingDaySettingList.Add(workingDay.Copy)
                    num = (num + 1)
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Replaces the caller's list with a new CFeedTrayStatusList and adds one entry per
        ''' FeedTrayStatus element, reading each value relative to that element.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As CFeedTrayStatusList) As Boolean
            Dim node As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            Try
                Dim num As Integer = 0

                Dim node2 As XmlNodeList = xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                ' The replacement happens before the loop. When an exception returns False, the
                ' caller is left with a new list holding only the trays handled so far, and the
                ' previous list is gone.
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New CFeedTrayStatusList
                For Each node3 As XmlNode In node2
                    Dim FeedTrayStatus As New CFeedTrayStatus
                    ' A child missing from this tray gives Nothing. That value goes to isNullStr
                    ' rather than being dereferenced here, so a missing child does not throw at
                    ' this point.
                    FeedTrayStatus.Name = isNullStr(node3.SelectSingleNode("Name/text()", name))
                    FeedTrayStatus.PaperStatus = isNullStr(node3.SelectSingleNode("PaperStatus/text()", name))
                    FeedTrayStatus.PaperType = isNullStr(node3.SelectSingleNode("PaperType/text()", name))
                    FeedTrayStatus.Remain = isNullStr(node3.SelectSingleNode("Remain/text()", name))
                    FeedTrayStatus.TemporaryRescue = isNullStr(node3.SelectSingleNode("TemporaryRescue/text()", name))
                    FeedTrayStatus.Type = isNullStr(node3.SelectSingleNode("Type/text()", name))
                    ' PaperSize is written through the new CFeedTrayStatus, so that object must
                    ' already hold a PaperSize, or this line throws and the method returns False.
                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(node3.SelectSingleNode("PaperSize/SizeCode/text()", name))
                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(node3.SelectSingleNode("PaperSize/FeedDirection/text()", name))
                    ' The stored entry is the value returned by Copy, and a new CFeedTrayStatus is
                    ' made for each tray.
                    FeedTrayStatusList.Add(FeedTrayStatus.Copy)
                    num = (num + 1)
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Rebuilds OutputTrayStatusList with one COutputTray per matched element. Each tray's
        ''' values are read from that tray, as in the feed tray method.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As COutputTrayStatusList) As Boolean
            Dim item As XmlNode
            Dim node3 As XmlNodeList
            Dim outputTray As COutputTray
            Dim str As String
            Dim str2 As String
            Dim xmlDoc As New XmlDocument
            str2 = ""
            str = ""
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            Try
                Dim num As Integer = 0

                ' Only OutputTrayStatus elements directly under an OutputTrayStatusList are taken;
                ' no matches leaves the caller with an empty list.
                node3 = xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                ' As with feed trays, the caller's old list is dropped before any element is read,
                ' so a False result still leaves a new list that may be only partly filled.
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New COutputTrayStatusList
                For Each node4 As XmlNode In node3
                    outputTray = New COutputTray
                    ' Only Status and Type are read for each tray.
                    outputTray.Status = isNullStr(node4.SelectSingleNode("Status/text()", name))
                    outputTray.Type = isNullStr(node4.SelectSingleNode("Type/text()", name))
                    OutputTrayStatusList.Add(outputTray.Copy)
                    num = (num + 1)
                Next
                Return True
            Catch ex As Exception
                item = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the caller's toner list from TonerStatus elements under Toner/TonerStatusList.
        ''' Each value is matched to a toner by its position in a list that spans the whole
        ''' document, not read from that toner's own children.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As CTonerStatusList) As Boolean
            Dim node As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim name As New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            ' The caller's previous list is released before the Try, and the new list made below
            ' replaces it.
            TonerStatusList = Nothing
            Try
                Dim num As Integer = 0

                Dim node2 As XmlNodeList = xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New CTonerStatusList
                For Each node3 As XmlNode In node2
                    Dim TonerStatus As New CTonerStatus
                    ' Each // path here searches the whole document, and Item(num) takes the text
                    ' at the same position as the current toner. Item gives Nothing for an index
                    ' past the end, and that Nothing goes to isNullStr instead of throwing. For
                    ' example, with toners K, C and M where C has no Color, the Color list is K,
                    ' M: toner 1 gets M and toner 2 gets Nothing. The inner paths also count
                    ' TonerStatus elements outside Toner/TonerStatusList.
                    TonerStatus.Color = isNullStr(node3.SelectNodes("//TonerStatus/Color/text()", name).Item(num))
                    TonerStatus.Exist = isNullStr(node3.SelectNodes("//TonerStatus/Exist/text()", name).Item(num))
                    TonerStatus.LevelPer = isNullStr(node3.SelectNodes("//TonerStatus/LevelPer/text()", name).Item(num))
                    TonerStatus.Status = isNullStr(node3.SelectNodes("//TonerStatus/Status/text()", name).Item(num))
                    TonerStatus.TemporaryRescue = isNullStr(node3.SelectNodes("//TonerStatus/TemporaryRescue/text()", name).Item(num))
                    TonerStatusList.Add(TonerStatus.Copy)
                    num = (num + 1)
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills the caller's CAdfStatus in place. Type is required: when it is missing, the .Value
        ''' read throws, is caught, and the method returns False with nothing written. Open,
        ''' PaperExist and TemporaryRescue are optional and read through InnerText, so an absent
        ''' element keeps the old field value and an empty one gives an empty string.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As CAdfStatus) As Boolean
            Dim name As XmlNamespaceManager
            Dim node As XmlNode
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            name = New XmlNamespaceManager(xmlDoc.NameTable)
            name.AddNamespace("m", MessageNamespace)
            Try
                AdfStatus.Type = xmlDoc.SelectSingleNode("//Adf/Type/text()", name).Value
                node = xmlDoc.SelectSingleNode("//Adf/Open")
                If (Not (node) Is Nothing) Then
                    AdfStatus.Open = node.InnerText
                End If
                node = xmlDoc.SelectSingleNode("//Adf/PaperExist")
                If (Not (node) Is Nothing) Then
                    AdfStatus.PaperExist = node.InnerText
                End If
                node = xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
                If (Not (node) Is Nothing) Then
                    AdfStatus.TemporaryRescue = node.InnerText
                End If
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
    End Class

End Namespace
