' Decodes XML device messages into DataObjectV54 setting and status objects. There is one Shared
' method per message kind, and the methods share no state between calls. Each method parses the
' string into a new XmlDocument, registers the caller's namespace under the prefix m, and pulls
' values out with XPath queries. Results reach the caller through the ByRef argument in one of two
' ways. Some methods write into the existing object and its sub-objects, which must therefore
' already exist, while others replace the argument or one of its lists with a new instance.
' Malformed XML always throws from LoadXml, and reads outside a Try also throw; most methods catch
' lookup failures and return False, leaving any fields set before the failure changed.
#Region " Imports "

Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54

#End Region

Namespace Utility
    Partial Public Class CMessageUtility

#Region " Methods "

        ''' <summary>
        ''' decode xmlMessage to status information object
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="StatusInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDeviceStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef StatusInfo As DataObjectV54.Device.AdminInfo.CDeviceStatusInfo) As Boolean
            Dim doc As XmlDocument = New XmlDocument
            ' With no resolver, LoadXml fetches nothing outside the message string, such as an
            ' external DTD or entity the message refers to. Every method below loads its document
            ' the same way.
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            ' Unprefixed steps in the XPath paths below match only elements in no namespace; the
            ' prefix m is registered for paths written as m:Name.
            Dim nsmgr = New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode

            'create device object
            tmpNode = doc.SelectSingleNode("//PrinterStatus")
            ' These reads are required. If an element or its text is missing, SelectSingleNode
            ' returns Nothing and reading Value throws NullReferenceException, which leaves this
            ' method because it has no Try. StatusInfo and its PrinterStatus, ScannerStatus,
            ' SystemStatus and PowerStatus members must already exist, since values are written
            ' into them in place.
            StatusInfo.PrinterStatus.State = doc.SelectSingleNode("//PrinterStatus/Status/text()", nsmgr).Value
            StatusInfo.PrinterStatus.Detail = doc.SelectSingleNode("//PrinterStatus/Detail/text()", nsmgr).Value
            tmpNode = doc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = doc.SelectSingleNode("//ScannerStatus/Status/text()", nsmgr).Value
            StatusInfo.ScannerStatus.Detail = doc.SelectSingleNode("//ScannerStatus/Detail/text()", nsmgr).Value
            tmpNode = doc.SelectSingleNode("//SystemStatus")
            ' SystemStatus and PowerStatus are read child by child in the same required way, so
            ' the first missing one stops the method and leaves the earlier fields already
            ' overwritten.
            StatusInfo.SystemStatus.AdminMode = doc.SelectSingleNode("//SystemStatus/AdminMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.DeviceLock = doc.SelectSingleNode("//SystemStatus/DeviceLock/text()", nsmgr).Value
            StatusInfo.SystemStatus.Interrupt = doc.SelectSingleNode("//SystemStatus/Interrupt/text()", nsmgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = doc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", nsmgr).Value
            StatusInfo.SystemStatus.ServiceMode = doc.SelectSingleNode("//SystemStatus/ServiceMode/text()", nsmgr).Value
            StatusInfo.SystemStatus.TwainLock = doc.SelectSingleNode("//SystemStatus/TwainLock/text()", nsmgr).Value
            tmpNode = doc.SelectSingleNode("//PowerStatus")
            StatusInfo.PowerStatus.SubPower = doc.SelectSingleNode("//PowerStatus/SubPower/text()", nsmgr).Value
            StatusInfo.PowerStatus.Sleep = doc.SelectSingleNode("//PowerStatus/Sleep/text()", nsmgr).Value
            StatusInfo.PowerStatus.LowPower = doc.SelectSingleNode("//PowerStatus/LowPower/text()", nsmgr).Value

            ' Each TemporaryRescue child is optional: when the element is absent, the field keeps
            ' whatever value StatusInfo already held. When the element is present but empty, such
            ' as <Tray1/>, it has no text node, so the read inside the If throws.
            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Tray1")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = doc.SelectSingleNode("//TemporaryRescue/Tray1/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Tray2")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = doc.SelectSingleNode("//TemporaryRescue/Tray2/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Tray3")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = doc.SelectSingleNode("//TemporaryRescue/Tray3/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Tray4")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = doc.SelectSingleNode("//TemporaryRescue/Tray4/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Lct")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Lct = doc.SelectSingleNode("//TemporaryRescue/Lct/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = doc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = doc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = doc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Adf")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Adf = doc.SelectSingleNode("//TemporaryRescue/Adf/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Hdd")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Hdd = doc.SelectSingleNode("//TemporaryRescue/Hdd/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = doc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Punch")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Punch = doc.SelectSingleNode("//TemporaryRescue/Punch/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = doc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Folder")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Folder = doc.SelectSingleNode("//TemporaryRescue/Folder/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Fax")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Fax = doc.SelectSingleNode("//TemporaryRescue/Fax/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Network")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Network = doc.SelectSingleNode("//TemporaryRescue/Network/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Parallel")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Parallel = doc.SelectSingleNode("//TemporaryRescue/Parallel/text()", nsmgr).Value
            End If

            tmpNode = doc.SelectSingleNode("//TemporaryRescue/Usb")
            If Not tmpNode Is Nothing Then
                StatusInfo.TemporaryRescue.Usb = doc.SelectSingleNode("//TemporaryRescue/Usb/text()", nsmgr).Value
            End If

            ' True only means every required read succeeded; any failure above has already thrown
            ' rather than returning False.
            Return True

        End Function

        ''' <summary>
        ''' decode xmlMessage to Alert Setting object
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Alert"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Alert As DataObjectV54.Device.AdminSetting.Permanent.CAlert) As Boolean

            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            ' Everything after loading is inside Try, so a missing node gives False, while
            ' malformed XML in LoadXml still throws to the caller.
            Try
                'object processing
                tmpNode = doc.SelectSingleNode("//Alert")
                ' A message with no Alert element anywhere returns False before any field of Alert
                ' is touched.
                If tmpNode Is Nothing Then
                    Return False
                End If

                ' Fields are written in order. If a later child such as ReportItem/NoToner is
                ' missing, the exception returns False, but the fields already written stay
                ' changed, so Alert can be left partly updated. Alert.ReportItem must already
                ' exist for the ReportItem writes.
                Alert.Enable = doc.SelectSingleNode("//Alert/Enable/text()", nsmgr).Value
                Alert.ReportAddress = doc.SelectSingleNode("//Alert/ReportAddress/text()", nsmgr).Value
                Alert.ReportTime = doc.SelectSingleNode("//Alert/ReportTime/text()", nsmgr).Value
                Alert.ReportItem.Jam = doc.SelectSingleNode("//Alert/ReportItem/Jam/text()", nsmgr).Value
                Alert.ReportItem.JobDone = doc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", nsmgr).Value
                Alert.ReportItem.Maintenance = doc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", nsmgr).Value
                Alert.ReportItem.NoPaper = doc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", nsmgr).Value
                Alert.ReportItem.NoStaple = doc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", nsmgr).Value
                Alert.ReportItem.NoToner = doc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", nsmgr).Value
                Alert.ReportItem.OutputFull = doc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", nsmgr).Value
                Alert.ReportItem.PunchDustFull = doc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", nsmgr).Value
                Alert.ReportItem.ServiceCall = doc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", nsmgr).Value
                Alert.ReportItem.UnCompletedJob = doc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", nsmgr).Value

                ' True here means all twelve values were found and written.
                Return True

            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set copy configuration
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="CopyConfiguration"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CopyConfiguration As DataObjectV54.Device.Address.CCopyConfiguration) As Boolean

            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode

            tmpNode = doc.SelectSingleNode("//CopyProgramInfo")
            Try

                ' Both children of CopyProgramInfo are required. If Support is missing, False is
                ' returned after MaxValue has already been set. A missing CopyProgramInfo parent
                ' fails the same way as a missing child.
                CopyConfiguration.MaxValue = doc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", nsmgr).Value
                CopyConfiguration.Support = doc.SelectSingleNode("//CopyProgramInfo/Support/text()", nsmgr).Value
                Return True
            Catch ex As Exception
                tmpNode = Nothing

                Return False
            End Try
        End Function

        ''' <summary>
        ''' set power setting
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="Power"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Power As DataObjectV54.Device.AdminSetting.Permanent.CPower) As Boolean
            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            ' There is no Try here: a message without a Power element makes tmpNode Nothing, and
            ' OuterXml throws NullReferenceException to the caller.
            tmpNode = doc.SelectSingleNode("//Power")
            ' The Power element's markup is deserialized on its own as a CPower. Its name and
            ' namespace must match the root the serializer expects for that type; a mismatch makes
            ' Deserialize throw InvalidOperationException.
            Dim powerSerializer As New XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.Permanent.CPower))
            Dim tmpPower = powerSerializer.Deserialize(New StringReader(tmpNode.OuterXml))
            If Not tmpPower Is Nothing Then
                ' The caller's Power is replaced by the new object rather than filled in, so any
                ' other reference to the old object does not see these values.
                Power = CType(tmpPower, DataObjectV54.Device.AdminSetting.Permanent.CPower)
                Return True
            Else
                ' Power is left as it was when Deserialize yields Nothing.
                Return False
            End If
        End Function

        ''' <summary>
        ''' set weekly timer setting
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="WeeklyTimer"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DataObjectV54.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpElement As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim tmpNodeList As XmlNodeList
            ' Enable and the LunchTime values are read before the Try block, so a missing one
            ' throws to the caller instead of giving False. WeeklyTimer, its LunchTime with
            ' OffTime and OnTime, its OverTime and its LearningSetting must already exist.
            WeeklyTimer.Enable = doc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr).Value
            ' OffPowerMode is optional. InnerText gives an empty string for an empty element
            ' instead of throwing, and an absent element keeps the current value.
            Dim tmpNode As XmlNode = doc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            If tmpNode IsNot Nothing Then
                WeeklyTimer.OffPowerMode = tmpNode.InnerText
            End If

            WeeklyTimer.LunchTime.Enable = doc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OffTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OffTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OnTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OnTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr).Value
            WeeklyTimer.OverTime.Enable = doc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr).Value

            ' Password follows the same optional rule as OffPowerMode.
            tmpNode = doc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If tmpNode IsNot Nothing Then
                WeeklyTimer.OverTime.Password = tmpNode.InnerText
            End If

            Try
                'Set WeeklyTimer/WeeklyTimerSettingList information
                tmpNodeList = doc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                ' The list is replaced, not cleared. Entries from earlier calls are dropped, and a
                ' reference to the old collection is left untouched.
                WeeklyTimer.WeeklyTimerSettingList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
                For Each item As XmlNode In tmpNodeList
                    tmpElement = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    tmpElement.Enable = isNullStr(item.SelectSingleNode("Enable/text()"))
                    tmpElement.Week = isNullStr(item.SelectSingleNode("Week/text()"))
                    tmpElement.OnTime.Hour = isNullStr(item.SelectSingleNode("OnTime/Hour/text()"))
                    tmpElement.OnTime.Minute = isNullStr(item.SelectSingleNode("OnTime/Minute/text()"))
                    tmpElement.OffTime.Hour = isNullStr(item.SelectSingleNode("OffTime/Hour/text()"))
                    tmpElement.OffTime.Minute = isNullStr(item.SelectSingleNode("OffTime/Minute/text()"))

                    ' Each pass builds a new tmpElement, so no object is reused across passes; the
                    ' list receives its Copy cast back to CWeeklyTimerSetting.
                    WeeklyTimer.WeeklyTimerSettingList.Add(CType(tmpElement.Copy, DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting))
                Next

                tmpNode = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsmgr)
                ' Without LearningSetting/Enable text, the feature is switched off through
                ' IsEnable. Otherwise the text is stored in Enable, and IsEnable is not assigned
                ' here.
                If (tmpNode Is Nothing) Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = tmpNode.Value
                End If

                'Set WeeklyTimer/LearningSetting/AutoAdjustmentLevel information
                tmpNode = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsmgr)
                ' Both branches assign, so the level never keeps a value from an earlier message.
                If (tmpNode Is Nothing) Then
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = tmpNode.Value
                End If

                ' Unlike the settings list, this path is not tied to WeeklyTimer: every
                ' LearningSetting/LearningTimerList/LearningTimer anywhere in the message is
                ' collected.
                tmpNodeList = doc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection()
                Dim tempElement As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing

                For Each item1 As XmlNode In tmpNodeList
                    tempElement = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    tmpNode = item1.SelectSingleNode("Week/text()", nsmgr)
                    ' For example, a timer with Week Mon and OnTime Hour 8 but no OnTime Minute
                    ' and no OffTime becomes Week Mon, OnTime 8:0 and OffTime 0:0. A timer with no
                    ' Week child is stored as Sun.
                    If (tmpNode Is Nothing) Then
                        tempElement.Week = "Sun"
                    Else
                        tempElement.Week = tmpNode.Value
                    End If

                    tmpNode = item1.SelectSingleNode("OnTime/Hour/text()", nsmgr)
                    If (tmpNode Is Nothing) Then
                        tempElement.OnTime.Hour = "0"
                    Else
                        tempElement.OnTime.Hour = tmpNode.Value
                    End If

                    tmpNode = item1.SelectSingleNode("OnTime/Minute/text()", nsmgr)
                    If (tmpNode Is Nothing) Then
                        tempElement.OnTime.Minute = "0"
                    Else
                        tempElement.OnTime.Minute = tmpNode.Value
                    End If


                    tmpNode = item1.SelectSingleNode("OffTime/Hour/text()", nsmgr)
                    If (tmpNode Is Nothing) Then
                        tempElement.OffTime.Hour = "0"
                    Else
                        tempElement.OffTime.Hour = tmpNode.Value
                    End If

                    tmpNode = item1.SelectSingleNode("OffTime/Minute/text()", nsmgr)
                    If (tmpNode Is Nothing) Then
                        tempElement.OffTime.Minute = "0"
                    Else
                        tempElement.OffTime.Minute = tmpNode.Value
                    End If

                    ' As with the settings list, each new tempElement is copied into the list,
                    ' cast back to CLearningTimer.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(CType(tempElement.Copy, DataObjectV54.Device.AdminSetting.Permanent.Parameter.CLearningTimer))

                Next

                ' Reaching here means both lists were rebuilt. On an exception inside Try, False
                ' is returned, but the fields set before it and any list already replaced keep
                ' their new values.
                Return True
            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set working day setting
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="WorkingDaySetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DataObjectV54.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean

            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing

            Dim tmpSetting As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            Dim tmpNodeList As XmlNodeList
            Dim tmpYear As String = ""
            Dim tmpMonth As String = ""
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim tmpNode As XmlNode

            tmpNode = doc.SelectSingleNode("//Year")
            ' Year and Month come from the first Year and Month text anywhere in the message. They
            ' are read outside the Try, so a missing one throws NullReferenceException to the
            ' caller. The same pair is stamped on every WorkingDay entry below.
            tmpYear = doc.SelectSingleNode("//Year/text()").Value

            tmpNode = doc.SelectSingleNode("//Month")
            tmpMonth = doc.SelectSingleNode("//Month/text()").Value

            Try
                'object processing
                'Set WorkingDaySetting/WorkingDay/WorkingDaySettingList information
                Dim i As Integer = 0
                ' The counter i pairs each WorkingDay with the i-th value of each kind found in
                ' the document.
                tmpNodeList = doc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each item As XmlNode In tmpNodeList
                    tmpSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWorkingDay()
                    tmpSetting.Year = tmpYear
                    tmpSetting.Month = tmpMonth
                    ' The path begins with //, so even though it is called on item, it searches
                    ' the whole document and returns every WorkingDay/Enable text in document
                    ' order; Item(i) takes the one at the loop position. Values match their
                    ' WorkingDay only while each WorkingDay has exactly one non-empty Enable and
                    ' Day. With days (Enable 1, Day 3) and (Enable 0, Day 4), i = 0 gives 1 and 3,
                    ' and i = 1 gives 0 and 4. Fewer texts than days make Item(i) Nothing, so
                    ' Value throws and False is returned.
                    tmpSetting.Enable = item.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                    tmpSetting.Day = item.SelectNodes("//WorkingDay/Day/text()").Item(i).Value

                    ' Entries are appended to the existing WorkingDaySettingList, which must
                    ' already exist and is not emptied here. Repeated calls therefore add to
                    ' earlier entries, and a failure part way through leaves the days already
                    ' added.
                    WorkingDaySetting.WorkingDaySettingList.Add(CType(tmpSetting.Copy, DataObjectV54.Device.AdminSetting.Permanent.Parameter.CWorkingDay))
                    i = i + 1
                Next

                ' True also when no WorkingDay matched, in which case the list is unchanged.
                Return True
            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set device part status info, feed tray status
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="FeedTrayStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As DataObjectV54.Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean
            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpElement As DataObjectV54.Device.AdminInfo.PartStatus.CFeedTrayStatus
            Dim tmpNodeList As XmlNodeList

            Dim tmpNode As XmlNode
            Try
                'Set FeedTray information
                Dim i As Integer = 0
                ' The caller's list is replaced before any tray is read. An exception part way
                ' through returns False with a list holding only the trays read so far, and no
                ' match yields an empty list with True.
                tmpNodeList = doc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New DataObjectV54.Device.AdminInfo.PartStatus.CFeedTrayStatusList()
                For Each item As XmlNode In tmpNodeList
                    tmpElement = New DataObjectV54.Device.AdminInfo.PartStatus.CFeedTrayStatus()
                    ' Each query runs within item, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    tmpElement.Name = isNullStr(item.SelectSingleNode("Name/text()", nsmgr))
                    tmpElement.PaperStatus = isNullStr(item.SelectSingleNode("PaperStatus/text()", nsmgr))
                    tmpElement.PaperType = isNullStr(item.SelectSingleNode("PaperType/text()", nsmgr))
                    tmpElement.Remain = isNullStr(item.SelectSingleNode("Remain/text()", nsmgr))
                    tmpElement.TemporaryRescue = isNullStr(item.SelectSingleNode("TemporaryRescue/text()", nsmgr))
                    tmpElement.Type = isNullStr(item.SelectSingleNode("Type/text()", nsmgr))

                    'Set FeedTrayStatus/PaperSize/SizeCode information
                    tmpElement.PaperSize.SizeCode = isNullStr(item.SelectSingleNode("PaperSize/SizeCode/text()", nsmgr))

                    'Set FeedTrayStatus/PaperSize/FeedDirection information
                    tmpElement.PaperSize.FeedDirection = isNullStr(item.SelectSingleNode("PaperSize/FeedDirection/text()", nsmgr))

                    ' Each tray's Copy is added, cast back to CFeedTrayStatus. A new
                    ' CFeedTrayStatus must come with its PaperSize object for the PaperSize writes
                    ' above to succeed.
                    FeedTrayStatusList.Add(CType(tmpElement.Copy, DataObjectV54.Device.AdminInfo.PartStatus.CFeedTrayStatus))
                    i = i + 1
                Next

                Return True
            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set device part status info, output tray status
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="OutputTrayStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As DataObjectV54.Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean
            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            Dim tmpYear As String = ""
            Dim tmpMonth As String = ""
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpElement As DataObjectV54.Device.AdminInfo.PartStatus.COutputTray
            Dim tmpNodeList As XmlNodeList

            'modify reference to BT-533
            Dim tmpNode As XmlNode
            Try
                'Set OutputTray information
                Dim i As Integer = 0
                ' Only OutputTrayStatus elements directly inside an OutputTrayStatusList are
                ' taken. The ByRef list is replaced by a fresh one first, so the caller ends with
                ' exactly the trays read, or an empty list when none match.
                tmpNodeList = doc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New DataObjectV54.Device.AdminInfo.PartStatus.COutputTrayStatusList()

                For Each item As XmlNode In tmpNodeList
                    tmpElement = New DataObjectV54.Device.AdminInfo.PartStatus.COutputTray()
                    ' Status and Type are read relative to this tray, so a tray lacking one
                    ' affects only its own entry; the Nothing from a missing text node is what
                    ' isNullStr receives.
                    tmpElement.Status = isNullStr(item.SelectSingleNode("Status/text()", nsmgr))
                    tmpElement.Type = isNullStr(item.SelectSingleNode("Type/text()", nsmgr))

                    OutputTrayStatusList.Add(CType(tmpElement.Copy, DataObjectV54.Device.AdminInfo.PartStatus.COutputTray))
                    i = i + 1
                Next

                Return True

            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set device part status info, toner status
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="TonerStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As DataObjectV54.Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean
            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' LoadXml has already succeeded here, so from this point the caller's list is Nothing
            ' until the new list is created inside Try.
            TonerStatusList = Nothing

            Dim tmpElement As DataObjectV54.Device.AdminInfo.PartStatus.CTonerStatus
            Dim tmpNodeList As XmlNodeList

            Dim tmpNode As XmlNode
            Try
                'Set Toner/TonerStatusList information
                Dim i As Integer = 0
                ' The loop visits only TonerStatus elements under Toner/TonerStatusList, while the
                ' field paths below use //TonerStatus, which matches TonerStatus anywhere in the
                ' document.
                tmpNodeList = doc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New DataObjectV54.Device.AdminInfo.PartStatus.CTonerStatusList()

                For Each item As XmlNode In tmpNodeList
                    tmpElement = New DataObjectV54.Device.AdminInfo.PartStatus.CTonerStatus()
                    ' Each path starts with //, so it returns that child's text from every
                    ' TonerStatus in document order, and Item(i) takes the one at the loop
                    ' position. With three toners where the second has no Exist text, i = 1 takes
                    ' the third toner's Exist, and i = 2 gets Nothing because Item returns Nothing
                    ' past the end. That Nothing goes to isNullStr rather than throwing here.
                    tmpElement.Color = isNullStr(item.SelectNodes("//TonerStatus/Color/text()", nsmgr).Item(i))
                    tmpElement.Exist = isNullStr(item.SelectNodes("//TonerStatus/Exist/text()", nsmgr).Item(i))
                    tmpElement.LevelPer = isNullStr(item.SelectNodes("//TonerStatus/LevelPer/text()", nsmgr).Item(i))
                    tmpElement.Status = isNullStr(item.SelectNodes("//TonerStatus/Status/text()", nsmgr).Item(i))
                    tmpElement.TemporaryRescue = isNullStr(item.SelectNodes("//TonerStatus/TemporaryRescue/text()", nsmgr).Item(i))

                    ' Each toner's Copy is added, cast back to CTonerStatus, in the order the loop
                    ' visits them.
                    TonerStatusList.Add(CType(tmpElement.Copy, DataObjectV54.Device.AdminInfo.PartStatus.CTonerStatus))
                    i = i + 1
                Next

                Return True
            Catch ex As Exception
                tmpNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' set device part status info, adf status
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="AdfStatus"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As DataObjectV54.Device.AdminInfo.PartStatus.CAdfStatus) As Boolean

            Dim doc As XmlDocument = New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim tmpNode As XmlNode
            Try
                'Set Adf information
                AdfStatus.Type = doc.SelectSingleNode("//Adf/Type/text()", nsmgr).Value
                ' Open, PaperExist and TemporaryRescue are optional. An absent element keeps the
                ' value AdfStatus already had, and InnerText turns an empty element into an empty
                ' string instead of failing.
                tmpNode = doc.SelectSingleNode("//Adf/Open")
                If tmpNode IsNot Nothing Then
                    AdfStatus.Open = tmpNode.InnerText
                End If
                tmpNode = doc.SelectSingleNode("//Adf/PaperExist")
                If tmpNode IsNot Nothing Then
                    AdfStatus.PaperExist = tmpNode.InnerText
                End If
                tmpNode = doc.SelectSingleNode("//Adf/TemporaryRescue")
                If tmpNode IsNot Nothing Then
                    AdfStatus.TemporaryRescue = tmpNode.InnerText
                End If

                ' True means Type was found; the optional fields may still hold values from before
                ' the call.
                Return True
            Catch ex As Exception
                tmpNode = Nothing

                Return False
            End Try
        End Function

#End Region
    End Class
End Namespace
