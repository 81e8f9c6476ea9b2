' Reads device SOAP responses and copies their values into status and setting objects that the
' caller passes by reference. Each shared function parses its own copy of the message into an
' XmlDocument with no resolver. It then finds elements by name anywhere in the document with //
' paths, and either assigns text values field by field or rebuilds a list from repeated elements.
' The functions keep no state between calls, so they can be called in any order, and each reads
' only the section it is written for. Most wrap their reads in Try and report a missing required
' value as False, while SetDeviceStatus, SetPowerSetting and the first reads of SetWeeklyTimer and
' SetWorkingDaySetting let the exception reach the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address

Namespace Utility
    Partial Public Class CMessageUtility
#Region "GetMessage_GetDeviceInfo"
        ''' <summary>
        ''' Setting response data of GetDeviceInfo
        ''' </summary>
        ''' <param name="xmlMessage">Message of SOAP</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="StatusInfo">Contain data of Device Status</param>
        ''' <returns>Result of this handler. If success, return True</returns>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            ' No Try surrounds this function, so a malformed message or any missing required
            ' element below throws to the caller instead of returning False; True is the only
            ' value it ever returns.
            Dim xd As New Xml.XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities that the message
            ' refers to.
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            ' The prefix m is registered, but the paths below carry no prefix, so in XPath 1.0
            ' they match only elements that are in no namespace.
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Get More Informations
            Dim nPrintStatus As Xml.XmlNode = xd.SelectSingleNode("//PrinterStatus")
            ' Status and Detail are required: if either element is missing or empty there is no
            ' text node, SelectSingleNode returns Nothing and reading Value throws a
            ' NullReferenceException. StatusInfo.PrinterStatus must already exist, since it is
            ' written through rather than created here.
            StatusInfo.PrinterStatus.State = xd.SelectSingleNode("//PrinterStatus/Status/text()", nsmgr).Value
            StatusInfo.PrinterStatus.Detail = xd.SelectSingleNode("//PrinterStatus/Detail/text()", nsmgr).Value

            Dim nScanStatus As Xml.XmlNode = xd.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xd.SelectSingleNode("//ScannerStatus/Status/text()", nsmgr).Value
            StatusInfo.ScannerStatus.Detail = xd.SelectSingleNode("//ScannerStatus/Detail/text()", nsmgr).Value

            Dim nSysStatus As Xml.XmlNode = xd.SelectSingleNode("//SystemStatus")
            ' All six SystemStatus flags are required in the same way, and fields assigned before
            ' a missing one keep their new values, so a failure can leave StatusInfo partly
            ' updated.
            StatusInfo.SystemStatus.AdminMode = xd.SelectSingleNode("//SystemStatus/AdminMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.DeviceLock = xd.SelectSingleNode("//SystemStatus/DeviceLock/text()", nsmgr).Value
            StatusInfo.SystemStatus.Interrupt = xd.SelectSingleNode("//SystemStatus/Interrupt/text()", nsmgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = xd.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", nsmgr).Value
            StatusInfo.SystemStatus.ServiceMode = xd.SelectSingleNode("//SystemStatus/ServiceMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.TwainLock = xd.SelectSingleNode("//SystemStatus/TwainLock/text()", nsmgr).Value

            Dim nPowerStatus As Xml.XmlNode = xd.SelectSingleNode("//PowerStatus")
            ' SubPower, Sleep and LowPower are all required, and StatusInfo.PowerStatus, like the
            ' other status groups, must be non-null before the call.
            StatusInfo.PowerStatus.SubPower = xd.SelectSingleNode("//PowerStatus/SubPower/text()", nsmgr).Value
            StatusInfo.PowerStatus.Sleep = xd.SelectSingleNode("//PowerStatus/Sleep/text()", nsmgr).Value
            StatusInfo.PowerStatus.LowPower = xd.SelectSingleNode("//PowerStatus/LowPower/text()", nsmgr).Value

            ' TemporaryRescue entries are optional: each element is tested first, and a field
            ' whose element is absent keeps whatever value it had. The text is then fetched by a
            ' separate query, so an element that exists but is empty has no text node and still
            ' throws.
            Dim nTemporaryRescue As Xml.XmlNode = xd.SelectSingleNode("//TemporaryRescue/Tray1")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = xd.SelectSingleNode("//TemporaryRescue/Tray1/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Tray2")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = xd.SelectSingleNode("//TemporaryRescue/Tray2/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Tray3")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = xd.SelectSingleNode("//TemporaryRescue/Tray3/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Tray4")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = xd.SelectSingleNode("//TemporaryRescue/Tray4/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Lct")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = xd.SelectSingleNode("//TemporaryRescue/Lct/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/IrEdh")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = xd.SelectSingleNode("//TemporaryRescue/IrEdh/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/ManualTray")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = xd.SelectSingleNode("//TemporaryRescue/ManualTray/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = xd.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Adf")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = xd.SelectSingleNode("//TemporaryRescue/Adf/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Hdd")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = xd.SelectSingleNode("//TemporaryRescue/Hdd/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = xd.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Punch")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = xd.SelectSingleNode("//TemporaryRescue/Punch/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/PZFolder")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = xd.SelectSingleNode("//TemporaryRescue/PZFolder/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Folder")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = xd.SelectSingleNode("//TemporaryRescue/Folder/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Fax")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = xd.SelectSingleNode("//TemporaryRescue/Fax/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Network")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = xd.SelectSingleNode("//TemporaryRescue/Network/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Parallel")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = xd.SelectSingleNode("//TemporaryRescue/Parallel/text()", nsmgr).Value
            End If
            nTemporaryRescue = xd.SelectSingleNode("//TemporaryRescue/Usb")
            If nTemporaryRescue IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = xd.SelectSingleNode("//TemporaryRescue/Usb/text()", nsmgr).Value
            End If
            Return True
        End Function

#End Region

#Region "GetMessage_GetDeviceSetting"


        ''' <summary>
        ''' Setting response data of Alert
        ''' </summary>
        ''' <param name="xmlMessage">Message of SOAP</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Alert">Contain data of Device Setting: Alert</param>
        ''' <returns>Result of this handler. If success, return True</returns>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CAlert) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nCopyConfig As Xml.XmlNode
            ' False comes back both when the Alert element is absent and when any required child
            ' lacks text, but a malformed message still throws from LoadXml, which sits outside
            ' the Try.
            Try
                nCopyConfig = xd.SelectSingleNode("//Alert")
                ' When Alert is missing, nothing in the Alert object is touched before False is
                ' returned.
                If nCopyConfig Is Nothing Then
                    Return False
                End If
                ' From here on, a missing or empty child throws and the Catch returns False, but
                ' fields set before it keep their new values. For example, if NoToner has no text,
                ' Enable through NoStaple are already updated when False comes back.
                ' Alert.ReportItem must exist before the call.
                Alert.Enable = xd.SelectSingleNode("//Alert/Enable/text()", nsmgr).Value
                Alert.ReportAddress = xd.SelectSingleNode("//Alert/ReportAddress/text()", nsmgr).Value
                Alert.ReportTime = xd.SelectSingleNode("//Alert/ReportTime/text()", nsmgr).Value

                Alert.ReportItem.Jam = xd.SelectSingleNode("//Alert/ReportItem/Jam/text()", nsmgr).Value
                Alert.ReportItem.JobDone = xd.SelectSingleNode("//Alert/ReportItem/JobDone/text()", nsmgr).Value
                Alert.ReportItem.Maintenance = xd.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", nsmgr).Value
                Alert.ReportItem.NoPaper = xd.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", nsmgr).Value
                Alert.ReportItem.NoStaple = xd.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", nsmgr).Value
                Alert.ReportItem.NoToner = xd.SelectSingleNode("//Alert/ReportItem/NoToner/text()", nsmgr).Value
                Alert.ReportItem.OutputFull = xd.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", nsmgr).Value
                Alert.ReportItem.PunchDustFull = xd.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", nsmgr).Value
                Alert.ReportItem.ServiceCall = xd.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", nsmgr).Value
                Alert.ReportItem.UnCompletedJob = xd.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", nsmgr).Value

                Return True

            Catch ex As Exception
                nCopyConfig = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Copies MaxValue and Support from the first CopyProgramInfo element into
        ''' CopyConfiguration and returns False if either value is missing or empty. MaxValue is
        ''' assigned first, so a missing Support leaves MaxValue already changed.
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As CCopyConfiguration) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nCopyConfig As Xml.XmlNode = xd.SelectSingleNode("//CopyProgramInfo")
            Try
                CopyConfiguration.MaxValue = xd.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", nsmgr).Value
                CopyConfiguration.Support = xd.SelectSingleNode("//CopyProgramInfo/Support/text()", nsmgr).Value
                Return True
            Catch ex As Exception
                nCopyConfig = Nothing
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Setting response data of Power
        ''' </summary>
        ''' <param name="xmlMessage">Message of SOAP</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Power">Contain data of Device Setting: Power</param>
        ''' <returns>Result of this handler. If success, return True</returns>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CPower) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Only the first Power element in document order is used. If there is none, nPower is
            ' Nothing and reading OuterXml throws to the caller, since this function has no Try.
            Dim nPower As Xml.XmlNode = xd.SelectSingleNode("//Power")
            ' The element's XML, tags included, goes to XmlSerializer, so its root name and
            ' children must match what the serializer expects for CPower, or Deserialize throws
            ' InvalidOperationException.
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CPower))
            Dim data As Object = serializer.Deserialize(New System.IO.StringReader(nPower.OuterXml))


            If data IsNot Nothing Then
                ' The caller's variable now refers to the newly deserialized object, and the
                ' object it referred to before is not modified.
                Power = CType(data, DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CPower)
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Setting response data of WeeklyTimer
        ''' </summary>
        ''' <param name="xmlMessage">Message of SOAP</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="WeeklyTimer">Contain data of Device Setting: WeeklyTimer</param>
        ''' <returns>Result of this handler. If success, return True</returns>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nWeeklyTimerSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' These top-level reads sit outside the Try, so a missing Enable, LunchTime time or
            ' OverTime Enable text throws to the caller rather than returning False.
            ' WeeklyTimer.LunchTime and its OffTime and OnTime objects must already exist.
            Dim nWeeklyTimer_Enable As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr)
            WeeklyTimer.Enable = nWeeklyTimer_Enable.Value
            Dim nWeeklyTimer_LunchTime_Enable As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr)
            WeeklyTimer.LunchTime.Enable = nWeeklyTimer_LunchTime_Enable.Value
            Dim nWeeklyTimer_LunchTime_OffTime_Hour As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr)
            WeeklyTimer.LunchTime.OffTime.Hour = nWeeklyTimer_LunchTime_OffTime_Hour.Value
            Dim nWeeklyTimer_LunchTime_OffTime_Minute As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr)
            WeeklyTimer.LunchTime.OffTime.Minute = nWeeklyTimer_LunchTime_OffTime_Minute.Value
            Dim nWeeklyTimer_LunchTime_OnTime_Hour As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr)
            WeeklyTimer.LunchTime.OnTime.Hour = nWeeklyTimer_LunchTime_OnTime_Hour.Value
            Dim nWeeklyTimer_LunchTime_OnTime_Minute As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr)
            WeeklyTimer.LunchTime.OnTime.Minute = nWeeklyTimer_LunchTime_OnTime_Minute.Value
            Dim nWeeklyTimer_OverTime_Enable As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr)
            WeeklyTimer.OverTime.Enable = nWeeklyTimer_OverTime_Enable.Value
            ' Password is optional and is read as the InnerText of the element, so an empty
            ' Password element sets an empty string, while a missing one leaves the old value.
            Dim nWeeklyTimer_OverTime_Password As Xml.XmlNode = xd.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If nWeeklyTimer_OverTime_Password IsNot Nothing Then
                WeeklyTimer.OverTime.Password = nWeeklyTimer_OverTime_Password.InnerText
            End If

            Try
                ' Entries are gathered from every WeeklyTimerSetting under the list, in document
                ' order. If there are none, the loop adds nothing and the result is an empty
                ' collection.
                Dim nWeeklyTimerSettingList As Xml.XmlNodeList = xd.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                ' The collection is replaced before the loop, so the old entries are dropped even
                ' when a later exception returns False with only the entries added so far.
                WeeklyTimer.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                For Each nItem As Xml.XmlNode In nWeeklyTimerSettingList
                    nWeeklyTimer_OverTime_Password = nItem
                    ' A fresh setting object is made on each pass, so values from one
                    ' WeeklyTimerSetting never carry into the next entry.
                    nWeeklyTimerSetting = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    nWeeklyTimerSetting.Enable = isNullStr(nItem.SelectSingleNode("Enable/text()"))
                    nWeeklyTimerSetting.Week = isNullStr(nItem.SelectSingleNode("Week/text()"))
                    nWeeklyTimerSetting.OnTime.Hour = isNullStr(nItem.SelectSingleNode("OnTime/Hour/text()"))
                    nWeeklyTimerSetting.OnTime.Minute = isNullStr(nItem.SelectSingleNode("OnTime/Minute/text()"))
                    nWeeklyTimerSetting.OffTime.Hour = isNullStr(nItem.SelectSingleNode("OffTime/Hour/text()"))
                    nWeeklyTimerSetting.OffTime.Minute = isNullStr(nItem.SelectSingleNode("OffTime/Minute/text()"))

                    WeeklyTimer.WeeklyTimerSettingList.Add(nWeeklyTimerSetting.Copy)
                Next
                Return True
            Catch ex As Exception
                nWeeklyTimer_OverTime_Password = Nothing
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Setting response data of WorkingDaySetting (used in WeeklyTimer)
        ''' </summary>
        ''' <param name="xmlMessage">Message of SOAP</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="WorkingDaySetting">Contain data of Device Setting: WeeklyTimer/WorkingDaySetting</param>
        ''' <returns>Result of this handler. If success, return True</returns>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            Dim month As String = ""
            Dim year As String = ""
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim nWorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            ' Year and Month come from the first matching elements anywhere in the document and
            ' are read outside the Try, so if either is missing or empty the
            ' NullReferenceException reaches the caller. The same Year and Month pair is stamped
            ' on every WorkingDay below.
            Dim Node_Year As Xml.XmlNode = xd.SelectSingleNode("//Year")
            year = xd.SelectSingleNode("//Year/text()").Value
            Node_Year = xd.SelectSingleNode("//Month")
            month = xd.SelectSingleNode("//Month/text()").Value

            Try
                Dim i As Integer = 0
                ' The list is not cleared: entries are appended to WorkingDaySettingList, which
                ' must already exist. For example, a list holding 2 entries and a message with 3
                ' WorkingDay elements ends with 5.
                Dim nWorkingDaySettingList As Xml.XmlNodeList = xd.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each nItem As Xml.XmlNode In nWorkingDaySettingList
                    nWorkingDaySetting = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    nWorkingDaySetting.Year = year
                    nWorkingDaySetting.Month = month
                    ' The // path searches the whole document, not just nItem, and the i-th match
                    ' is taken, so the i-th WorkingDay gets the i-th Enable text in document
                    ' order. This pairing holds only while each WorkingDay has exactly one
                    ' non-empty Enable and Day. If a match list runs short, Item(i) returns
                    ' Nothing, reading Value throws, and the Catch returns False after the earlier
                    ' days were already appended.
                    nWorkingDaySetting.Enable = nItem.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                    nWorkingDaySetting.Day = nItem.SelectNodes("//WorkingDay/Day/text()").Item(i).Value
                    WorkingDaySetting.WorkingDaySettingList.Add(nWorkingDaySetting.Copy)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                Node_Year = Nothing
                Return False
            End Try

        End Function

#End Region

#Region "GetMessage_GetDevicePartsStatus"

        ''' <summary>
        ''' Rebuilds FeedTrayStatusList from every FeedTrayStatus element under FeedTrayStatusList,
        ''' one entry per element in document order.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpFeedTray As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CFeedTrayStatus
            Try
                Dim i As Integer = 0
                Dim FeedTrayList As Xml.XmlNodeList = xd.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                FeedTrayStatusList = Nothing
                ' The caller's list is replaced by a new empty one before any entry is read. On an
                ' exception the caller holds only the trays added before the failing one, and with
                ' no FeedTrayStatus elements it holds an empty list.
                FeedTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CFeedTrayStatusList

                For Each nFeedTray As Xml.XmlNode In FeedTrayList
                    ' A new tray object for each element keeps one tray's values from leaking into
                    ' the next entry.
                    tmpFeedTray = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CFeedTrayStatus

                    ' Each query runs within nFeedTray, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    tmpFeedTray.Name = isNullStr(nFeedTray.SelectSingleNode("Name/text()", nsmgr))
                    tmpFeedTray.PaperStatus = isNullStr(nFeedTray.SelectSingleNode("PaperStatus/text()", nsmgr))
                    tmpFeedTray.PaperType = isNullStr(nFeedTray.SelectSingleNode("PaperType/text()", nsmgr))
                    tmpFeedTray.Remain = isNullStr(nFeedTray.SelectSingleNode("Remain/text()", nsmgr))
                    tmpFeedTray.TemporaryRescue = isNullStr(nFeedTray.SelectSingleNode("TemporaryRescue/text()", nsmgr))
                    tmpFeedTray.Type = isNullStr(nFeedTray.SelectSingleNode("Type/text()", nsmgr))

                    ' PaperSize is written through, so it must not be Nothing once the tray object
                    ' has been created.
                    tmpFeedTray.PaperSize.SizeCode = isNullStr(nFeedTray.SelectSingleNode("PaperSize/SizeCode/text()", nsmgr))
                    tmpFeedTray.PaperSize.FeedDirection = isNullStr(nFeedTray.SelectSingleNode("PaperSize/FeedDirection/text()", nsmgr))

                    FeedTrayStatusList.Add(tmpFeedTray.Copy)
                    i += 1
                Next

                Return True
            Catch ex As Exception
                tmpFeedTray = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds OutputTrayStatusList from the OutputTrayStatus elements, reading Status and
        ''' Type relative to each element so that every entry's values come from its own element.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            Dim month As String = ""
            Dim year As String = ""
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim Node_OutputTray As Xml.XmlNode

            Dim tmpOutputTray As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.COutputTray

            Try
                Dim i As Integer = 0
                Dim OutputTrayList As Xml.XmlNodeList = xd.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                ' As with the feed trays, the caller's list is replaced before the loop, so a
                ' failure part way through leaves a partial list and no matches leave an empty
                ' one.
                OutputTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.COutputTrayStatusList

                For Each nOutputTray As Xml.XmlNode In OutputTrayList
                    tmpOutputTray = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.COutputTray

                    tmpOutputTray.Status = isNullStr(nOutputTray.SelectSingleNode("Status/text()", nsmgr))
                    tmpOutputTray.Type = isNullStr(nOutputTray.SelectSingleNode("Type/text()", nsmgr))
                    OutputTrayStatusList.Add(tmpOutputTray.Copy)
                    i += 1
                Next

                Return True
            Catch ex As Exception
                Node_OutputTray = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds TonerStatusList from the TonerStatus elements under Toner/TonerStatusList,
        ''' taking five values for each toner.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpTonerStatus As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CTonerStatus

            ' The caller's reference is cleared here and a new list is set inside the Try, so
            ' after an exception in the loop the caller sees only the entries added so far.
            TonerStatusList = Nothing

            Try
                Dim i As Integer = 0
                Dim TonerList As Xml.XmlNodeList = xd.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CTonerStatusList

                For Each nToner As Xml.XmlNode In TonerList
                    tmpTonerStatus = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CTonerStatus

                    ' These paths start with // and so search the whole document from the root,
                    ' whatever nToner is. Item(i) picks the i-th Color text node in document
                    ' order; for example, on the third pass (i = 2) the third Color text found
                    ' under any TonerStatus is used. Values line up with their own toner only
                    ' while every TonerStatus has one non-empty value for each child. When fewer
                    ' matches exist, Item(i) returns Nothing, and that is what isNullStr receives.
                    tmpTonerStatus.Color = isNullStr(nToner.SelectNodes("//TonerStatus/Color/text()", nsmgr).Item(i))
                    tmpTonerStatus.Exist = isNullStr(nToner.SelectNodes("//TonerStatus/Exist/text()", nsmgr).Item(i))
                    tmpTonerStatus.LevelPer = isNullStr(nToner.SelectNodes("//TonerStatus/LevelPer/text()", nsmgr).Item(i))
                    tmpTonerStatus.Status = isNullStr(nToner.SelectNodes("//TonerStatus/Status/text()", nsmgr).Item(i))
                    tmpTonerStatus.TemporaryRescue = isNullStr(nToner.SelectNodes("//TonerStatus/TemporaryRescue/text()", nsmgr).Item(i))

                    TonerStatusList.Add(tmpTonerStatus.Copy)
                    i += 1
                Next
                Return True
            Catch ex As Exception
                tmpTonerStatus = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Fills AdfStatus from the first Adf element. Type is required, while Open, PaperExist and
        ''' TemporaryRescue are optional.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CAdfStatus) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nAdf As Xml.XmlNode
            Try
                ' A missing or empty Type throws here, and the Catch returns False before any
                ' optional field is read.
                AdfStatus.Type = xd.SelectSingleNode("//Adf/Type/text()", nsmgr).Value
                ' Optional fields use the InnerText of the element: an empty element sets an empty
                ' string, and an absent element leaves the field's old value.
                nAdf = xd.SelectSingleNode("//Adf/Open")
                If nAdf IsNot Nothing Then
                    AdfStatus.Open = nAdf.InnerText
                End If
                nAdf = xd.SelectSingleNode("//Adf/PaperExist")
                If nAdf IsNot Nothing Then
                    AdfStatus.PaperExist = nAdf.InnerText
                End If
                nAdf = xd.SelectSingleNode("//Adf/TemporaryRescue")
                If nAdf IsNot Nothing Then
                    AdfStatus.TemporaryRescue = nAdf.InnerText
                End If
                Return True
            Catch ex As Exception
                nAdf = Nothing
                Return False
            End Try

        End Function

        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CPlaten) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nPlaten As Xml.XmlNode = xd.SelectSingleNode("//Platen")
            Try
                ' Open and PaperExist are required; if PaperExist is missing, Open has already
                ' been set when False is returned.
                Platen.Open = xd.SelectSingleNode("//Platen/Open/text()", nsmgr).Value
                Platen.PaperExist = xd.SelectSingleNode("//Platen/PaperExist/text()", nsmgr).Value

                ' TemporaryRescue falls back to Off both when the element is absent and when it is
                ' empty, because either way there is no text node.
                Dim nplate As Xml.XmlNode = xd.SelectSingleNode("//Platen/TemporaryRescue/text()", nsmgr)
                If nplate IsNot Nothing Then
                    Platen.TemporaryRescue = nplate.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If

                Return True
            Catch ex As Exception
                nPlaten = Nothing
                Return False
            End Try

        End Function

        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CKeyDevice) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nKeyDevice As Xml.XmlNode = xd.SelectSingleNode("//KeyDevice")
            Try
                ' Installed is required, so a missing or empty value throws and returns False.
                KeyDevice.Installed = xd.SelectSingleNode("//KeyDevice/Installed/text()", nsmgr).Value
                ' The comparison ignores case. An Installed value of true or True reads Status and
                ' Type, which are then required. Any other value, such as False, leaves both
                ' fields as they were and still returns True.
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    KeyDevice.Status = xd.SelectSingleNode("//KeyDevice/Status/text()", nsmgr).Value
                    KeyDevice.Type = xd.SelectSingleNode("//KeyDevice/Type/text()", nsmgr).Value
                End If
                Return True
            Catch ex As Exception
                nKeyDevice = Nothing
                Return False
            End Try
        End Function

        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CHdd) As Boolean
            Dim xd As New Xml.XmlDocument
            xd.XmlResolver = Nothing
            xd.LoadXml(xmlMessage)
            Dim nsmgr As New Xml.XmlNamespaceManager(xd.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim nHdd As Xml.XmlNode = xd.SelectSingleNode("//Hdd")
            Try
                ' Exist is required. Status and TemporaryRescue are optional and are taken as the
                ' InnerText of their elements, so an empty element gives an empty string and an
                ' absent one keeps the old value.
                Hdd.Exist = xd.SelectSingleNode("//Hdd/Exist/text()", nsmgr).Value
                nHdd = xd.SelectSingleNode("//Hdd/Status")
                If nHdd IsNot Nothing Then
                    Hdd.Status = nHdd.InnerText
                End If
                nHdd = xd.SelectSingleNode("//Hdd/TemporaryRescue")
                If nHdd IsNot Nothing Then
                    Hdd.TemporaryRescue = nHdd.InnerText
                End If
                Return True
            Catch ex As Exception
                nHdd = Nothing
                Return False
            End Try

        End Function
#End Region

    End Class
End Namespace
