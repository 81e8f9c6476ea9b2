' Fills device status, admin setting and part status objects from XML message bodies, with one
' shared function per target type. Most of them load the string into an XmlDocument with no
' resolver, register the caller's namespace under prefix "m", and then copy text nodes found by
' XPath into the object passed ByRef. Scalar fields come from SelectSingleNode. Lists are built by
' iterating the result of SelectNodes and adding one copied entry per element. Every LoadXml call
' sits before any Try, so malformed XML always reaches the caller as an exception, while failures
' inside a Try give False. The functions use only locals and their arguments, so they need no
' calling order.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.xml.Serialization
Imports System.IO
Imports System.Security.Cryptography

Imports DRADEVIO.bt.psa.v4.DataObjectV521

Namespace Utility

    Partial Public Class CMessageUtility

#Region "Device"

        ''' <summary>
        ''' set message data to the ICC.5.3.2.xx device status list object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="StatusInfo">allocation CDeviceStatusInfo object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetDeviceStatus( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                     ByRef StatusInfo As Device.AdminInfo.CDeviceStatusInfo) As Boolean
            ' StatusInfo is filled in place, and its PrinterStatus, ScannerStatus, SystemStatus,
            ' PowerStatus and TemporaryRescue members must already exist. No Try surrounds the
            ' reads, so any failure reaches the caller as an exception, and True is the only value
            ' this function returns.
            Dim xmlDoc As New XmlDocument
            ' With no resolver the document does not fetch external resources, such as a DTD, that
            ' the message refers to.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml throws XmlException on malformed or empty input, and this function does not
            ' catch it.
            xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode

            xmlNode = xmlDoc.SelectSingleNode("//PrinterStatus")
            ' Each required read takes the first matching text node anywhere in the document. If
            ' the element is missing or empty there is no text node, so .Value throws
            ' NullReferenceException, and fields assigned before that point keep their new values.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", xmlNsMgr).Value
            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", xmlNsMgr).Value

            xmlNode = xmlDoc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", xmlNsMgr).Value
            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", xmlNsMgr).Value

            xmlNode = xmlDoc.SelectSingleNode("//SystemStatus")
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", xmlNsMgr).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", xmlNsMgr).Value
            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", xmlNsMgr).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", xmlNsMgr).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", xmlNsMgr).Value
            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", xmlNsMgr).Value

            xmlNode = xmlDoc.SelectSingleNode("//PowerStatus")
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", xmlNsMgr).Value
            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", xmlNsMgr).Value
            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", xmlNsMgr).Value

            ' TemporaryRescue entries are optional: an absent element is skipped and its field
            ' keeps its old value. An element that is present but empty, such as <Tray1/>, passes
            ' this test, but it has no text node, so the read that follows throws.
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", xmlNsMgr).Value
            xmlNode = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
            If xmlNode IsNot Nothing Then StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", xmlNsMgr).Value


            Return True

        End Function
#End Region

#Region "Device.AdminSetting"

#Region "Device.AdminSetting.Permanent"

        ''' <summary>
        ''' set message data to the ICC.5.4.1.03 Alert List object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="Alert">allocation CAlert object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetAlertSetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef Alert As Device.AdminSetting.Permanent.CAlert) _
                    As Boolean


            ' Alert is changed in place and never replaced. Its ReportItem member must already
            ' exist, because its fields are assigned directly.
            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim _xmlNode As XmlNode

            ' Inside the Try, a missing value makes the function return False. Fields assigned
            ' before the failure keep their new values on the caller's object.
            Try
                _xmlNode = _xmlDoc.SelectSingleNode("//Alert")

                'IF NO NODE EXIST DO NOTHING
                If _xmlNode Is Nothing Then
                    Return False
                End If

                ' Enable, ReportAddress, ReportTime and all ten ReportItem values are required.
                ' For example, a message lacking ReportTime sets Enable and ReportAddress, then
                ' returns False before any ReportItem value is read.
                Alert.Enable = _xmlDoc.SelectSingleNode("//Alert/Enable/text()", _xmlNsMgr).Value
                Alert.ReportAddress = _xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", _xmlNsMgr).Value
                Alert.ReportTime = _xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", _xmlNsMgr).Value

                Alert.ReportItem.Jam = _xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", _xmlNsMgr).Value
                Alert.ReportItem.JobDone = _xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", _xmlNsMgr).Value
                Alert.ReportItem.Maintenance = _xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", _xmlNsMgr).Value
                Alert.ReportItem.NoPaper = _xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", _xmlNsMgr).Value
                Alert.ReportItem.NoStaple = _xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", _xmlNsMgr).Value
                Alert.ReportItem.NoToner = _xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", _xmlNsMgr).Value
                Alert.ReportItem.OutputFull = _xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", _xmlNsMgr).Value
                Alert.ReportItem.PunchDustFull = _xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", _xmlNsMgr).Value
                Alert.ReportItem.ServiceCall = _xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", _xmlNsMgr).Value
                Alert.ReportItem.UnCompletedJob = _xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", _xmlNsMgr).Value


                Return True

            Catch ex As Exception
                _xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' set message data to the ICC.5.4.1.06 Copy Configuration List object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="CopyConfiguration">allocation CCopyConfiguration object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetCopyConfiguration( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef CopyConfiguration As Device.Address.CCopyConfiguration) _
                    As Boolean


            ' CopyConfiguration is filled in place and is not replaced.
            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim _xmlNode As XmlNode

            _xmlNode = _xmlDoc.SelectSingleNode("//CopyProgramInfo")

            Try
                ' Both values are required. If MaxValue is present but Support is not, MaxValue is
                ' already written when the read of Support throws and False is returned.
                CopyConfiguration.MaxValue = _xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", _xmlNsMgr).Value
                CopyConfiguration.Support = _xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", _xmlNsMgr).Value

                Return True

            Catch ex As Exception
                _xmlNode = Nothing
                Return False
            End Try


        End Function


        ''' <summary>
        ''' set message data to the ICC.5.4.1.10 Power List object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="Power">allocation CPower object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetPowerSetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef Power As Device.AdminSetting.Permanent.CPower) _
                    As Boolean
            Dim rtnObj As Object
            Dim serializer As XmlSerializer

            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)
            Dim _xmlNode As XmlNode
            ' Nothing guards this lookup. A message without a Power element fails at OuterXml with
            ' an exception that reaches the caller, because this function has no Try.
            _xmlNode = _xmlDoc.SelectSingleNode("//Power")

            'Deserialize VO
            serializer = New XmlSerializer(GetType(Device.AdminSetting.Permanent.CPower))
            ' OuterXml includes the Power element itself, so the serializer receives markup rooted
            ' at it, and CPower's serialization setup decides which names map to which members. A
            ' root the serializer does not accept makes Deserialize throw
            ' InvalidOperationException, which also reaches the caller.
            rtnObj = serializer.Deserialize(New StringReader(_xmlNode.OuterXml))


            If rtnObj IsNot Nothing Then
                ' Unlike the other functions, this one replaces the caller's Power reference with
                ' the newly deserialized object instead of filling the object passed in. The old
                ' reference is kept only on the False path.
                Power = DirectCast(rtnObj, Device.AdminSetting.Permanent.CPower)
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' set message data to the ICC.5.4.1.13 Weekly Timer List object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="WeeklyTimer">allocation CWeeklyTimer object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetWeeklyTimer( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef WeeklyTimer As Device.AdminSetting.Permanent.CWeeklyTimer) _
                    As Boolean


            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)

            ' Enable is read before the Try, so a missing or empty WeeklyTimer/Enable throws to
            ' the caller instead of returning False.
            WeeklyTimer.Enable = _xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", _xmlNsMgr).Value

            Dim _xmlNode As XmlNode

            ' OffPowerMode is optional and read with InnerText. An empty element gives an empty
            ' string rather than failing, and an absent one leaves the old value.
            _xmlNode = _xmlDoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")

            If _xmlNode IsNot Nothing Then
                WeeklyTimer.OffPowerMode = _xmlNode.InnerText
            End If
            ' These LunchTime and OverTime reads are also outside the Try. LunchTime with its
            ' OffTime and OnTime, and OverTime, must already exist on WeeklyTimer.
            WeeklyTimer.LunchTime.Enable = _xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", _xmlNsMgr).Value
            WeeklyTimer.LunchTime.OffTime.Hour = _xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", _xmlNsMgr).Value
            WeeklyTimer.LunchTime.OffTime.Minute = _xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", _xmlNsMgr).Value
            WeeklyTimer.LunchTime.OnTime.Hour = _xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", _xmlNsMgr).Value
            WeeklyTimer.LunchTime.OnTime.Minute = _xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", _xmlNsMgr).Value

            WeeklyTimer.OverTime.Enable = _xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", _xmlNsMgr).Value

            ' Password follows the same optional InnerText rule as OffPowerMode.
            _xmlNode = _xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")

            If _xmlNode IsNot Nothing Then
                WeeklyTimer.OverTime.Password = _xmlNode.InnerText
            End If

            Try
                'get weekly timer setting list
                Dim objlist As XmlNodeList = _xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")

                ' The list is replaced, not appended to, so settings from an earlier call are
                ' dropped. Each WeeklyTimerSetting element, in document order, becomes one entry,
                ' and an empty match leaves an empty list.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

                Dim obj As XmlNode
                For Each obj In objlist
                    _xmlNode = obj
                    ' A fresh setting per element keeps one element's values out of the next. Its
                    ' OnTime and OffTime must exist on a new CWeeklyTimerSetting for the
                    ' assignments below.
                    Dim _WeeklyTimerSetting As New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    _WeeklyTimerSetting.Enable = isNullStr(obj.SelectSingleNode("Enable/text()"))
                    _WeeklyTimerSetting.Week = isNullStr(obj.SelectSingleNode("Week/text()"))
                    _WeeklyTimerSetting.OnTime.Hour = isNullStr(obj.SelectSingleNode("OnTime/Hour/text()"))
                    _WeeklyTimerSetting.OnTime.Minute = isNullStr(obj.SelectSingleNode("OnTime/Minute/text()"))
                    _WeeklyTimerSetting.OffTime.Hour = isNullStr(obj.SelectSingleNode("OffTime/Hour/text()"))
                    _WeeklyTimerSetting.OffTime.Minute = isNullStr(obj.SelectSingleNode("OffTime/Minute/text()"))
                    WeeklyTimer.WeeklyTimerSettingList.Add(_WeeklyTimerSetting.Copy)

                Next

                ' When LearningSetting/Enable has no text node, only IsEnable is set to False and
                ' Enable keeps whatever it held. Otherwise Enable gets the text and IsEnable is
                ' not touched here.
                If _xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", _xmlNsMgr) Is Nothing Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = _xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", _xmlNsMgr).Value
                End If
                ' A missing or empty AutoAdjustmentLevel falls back to "1", so this value is never
                ' left unset by this step.
                If _xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", _xmlNsMgr) Is Nothing Then
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = _xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", _xmlNsMgr).Value
                End If

                'ARRAY NODE & OBJECT NEED CHECK IF is null
                objlist = _xmlDoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                ' The query above matches LearningSetting anywhere in the document, not only under
                ' WeeklyTimer. The timer list is rebuilt from scratch on each call.
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection()
                Dim _LearningSetting As Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing

                For Each obj In objlist
                    _xmlNode = obj

                    ' For a timer such as
                    ' <LearningTimer><Week>Mon</Week><OnTime><Hour>8</Hour></OnTime></LearningTimer>,
                    ' the entry gets Week "Mon", OnTime.Hour "8" and OnTime.Minute "0", and both
                    ' OffTime values "0".
                    _LearningSetting = New Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    _xmlNode = obj.SelectSingleNode("Week/text()", _xmlNsMgr)
                    If _xmlNode Is Nothing Then
                        _LearningSetting.Week = "Sun"
                    Else
                        _LearningSetting.Week = obj.SelectSingleNode("Week/text()", _xmlNsMgr).Value
                    End If

                    _xmlNode = obj.SelectSingleNode("OnTime/Hour/text()", _xmlNsMgr)
                    If _xmlNode Is Nothing Then
                        _LearningSetting.OnTime.Hour = "0"
                    Else
                        _LearningSetting.OnTime.Hour = obj.SelectSingleNode("OnTime/Hour/text()", _xmlNsMgr).Value
                    End If

                    _xmlNode = obj.SelectSingleNode("OnTime/Minute/text()", _xmlNsMgr)
                    If _xmlNode Is Nothing Then
                        _LearningSetting.OnTime.Minute = "0"
                    Else
                        _LearningSetting.OnTime.Minute = obj.SelectSingleNode("OnTime/Minute/text()", _xmlNsMgr).Value
                    End If

                    _xmlNode = obj.SelectSingleNode("OffTime/Hour/text()", _xmlNsMgr)
                    If _xmlNode Is Nothing Then
                        _LearningSetting.OffTime.Hour = "0"
                    Else
                        _LearningSetting.OffTime.Hour = obj.SelectSingleNode("OffTime/Hour/text()", _xmlNsMgr).Value
                    End If

                    _xmlNode = obj.SelectSingleNode("OffTime/Minute/text()", _xmlNsMgr)
                    If _xmlNode Is Nothing Then
                        _LearningSetting.OffTime.Minute = "0"
                    Else
                        _LearningSetting.OffTime.Minute = obj.SelectSingleNode("OffTime/Minute/text()", _xmlNsMgr).Value
                    End If
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(_LearningSetting.Copy)

                Next

                ' Reaching here means every element was read. An exception anywhere above inside
                ' the Try returns False, leaving whichever lists were already rebuilt in a partly
                ' filled state.
                Return True

            Catch ex As Exception
                _xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' set message data to the ICC.5.4.1.14 Working Day List object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="WorkingDaySetting">allocation CWorkingDaySetting object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetWorkingDaySetting( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef WorkingDaySetting As Device.AdminSetting.Permanent.CWorkingDaySetting) _
                    As Boolean


            Dim _xmlDoc As New XmlDocument,
                _year As String = "", _month As String = ""
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)

            Dim _xmlNode As XmlNode
            ' Year and Month come from the first such elements anywhere in the document and are
            ' read outside the Try, so a missing or empty one throws to the caller. The same two
            ' values are stamped on every WorkingDay added below.
            _xmlNode = _xmlDoc.SelectSingleNode("//Year")
            ' Get year
            _year = _xmlDoc.SelectSingleNode("//Year/text()").Value
            _xmlNode = _xmlDoc.SelectSingleNode("//Month")
            ' Get month
            _month = _xmlDoc.SelectSingleNode("//Month/text()").Value

            Try
                ' index pairs the loop with absolute queries. The nth WorkingDay takes the nth
                ' Enable and nth Day text node found under any WorkingDay in the whole document,
                ' not necessarily the ones inside _obj.
                Dim index As Integer = 0
                'Get all WorkingDay nodes
                Dim _objList As XmlNodeList = _xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")

                'Add all nodes value to WorkingDaySetting
                For Each _obj As XmlNode In _objList
                    Dim _WorkingDay As New Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    _WorkingDay.Year = _year
                    _WorkingDay.Month = _month
                    ' For example, with two WorkingDay elements holding Enable 1 and 0 and Day 3
                    ' and 4, the entries become (1, 3) and (0, 4). If there are fewer text nodes
                    ' than elements, Item(index) returns Nothing, .Value throws, and False is
                    ' returned.
                    _WorkingDay.Enable = _obj.SelectNodes("//WorkingDay/Enable/text()").Item(index).Value
                    _WorkingDay.Day = _obj.SelectNodes("//WorkingDay/Day/text()").Item(index).Value
                    ' Entries are appended to the caller's existing WorkingDaySettingList, which
                    ' is neither replaced nor cleared. That list must already exist, and repeated
                    ' calls accumulate days.
                    WorkingDaySetting.WorkingDaySettingList.Add(_WorkingDay.Copy)

                    index += 1
                Next

                Return True

            Catch ex As Exception
                _xmlNode = Nothing
                Return False
            End Try

        End Function

#End Region

#End Region

#Region "Device.AdminInfo"

#Region "Device.AdminInfo.PartStatus"

        ''' <summary>
        ''' set message data to the ICC.5.3.2.xx device status list object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="FeedTrayStatusList">allocation CFeedTrayStatusList object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetDevicePartsStatus_FeedTray( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef FeedTrayStatusList As Device.AdminInfo.PartStatus.CFeedTrayStatusList) _
                    As Boolean


            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                'get message detail in the list object
                Dim index As Integer = 0
                Dim obj As XmlNode
                Dim objlist As XmlNodeList

                ' Each FeedTrayStatus element, in document order, gives one entry. An empty match
                ' gives the caller a new, empty list and True.
                objlist = _xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                ' The caller's reference is replaced before any tray is read. After a failure
                ' mid-loop, the caller holds a list with only the trays read so far, and False is
                ' returned.
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New Device.AdminInfo.PartStatus.CFeedTrayStatusList()

                For Each obj In objlist

                    ' A new tray object per element means values from one tray never carry into
                    ' the next.
                    Dim _FeedTrayStatus As New Device.AdminInfo.PartStatus.CFeedTrayStatus


                    ' Each query runs within obj, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    _FeedTrayStatus.Name = isNullStr(obj.SelectSingleNode("Name/text()", _xmlNsMgr))
                    _FeedTrayStatus.PaperStatus = isNullStr(obj.SelectSingleNode("PaperStatus/text()", _xmlNsMgr))
                    _FeedTrayStatus.PaperType = isNullStr(obj.SelectSingleNode("PaperType/text()", _xmlNsMgr))
                    _FeedTrayStatus.Remain = isNullStr(obj.SelectSingleNode("Remain/text()", _xmlNsMgr))
                    _FeedTrayStatus.TemporaryRescue = isNullStr(obj.SelectSingleNode("TemporaryRescue/text()", _xmlNsMgr))
                    _FeedTrayStatus.Type = isNullStr(obj.SelectSingleNode("Type/text()", _xmlNsMgr))

                    ' PaperSize must already exist on a new CFeedTrayStatus for these two
                    ' assignments to succeed.
                    _FeedTrayStatus.PaperSize.SizeCode = isNullStr(
                        obj.SelectSingleNode("PaperSize/SizeCode/text()", _xmlNsMgr))
                    _FeedTrayStatus.PaperSize.FeedDirection = isNullStr(
                        obj.SelectSingleNode("PaperSize/FeedDirection/text()", _xmlNsMgr))

                    FeedTrayStatusList.Add(_FeedTrayStatus.Copy)

                    index += 1
                Next

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' set message data to the ICC.5.3.2.xx device status list object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="OutputTrayStatusList">allocation COutputTrayStatusList object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetDevicePartsStatus_OutputTray( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef OutputTrayStatusList As Device.AdminInfo.PartStatus.COutputTrayStatusList) _
                    As Boolean


            Dim _xmlDoc As New XmlDocument,
                _year As String = "", _month As String = ""
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)
            Dim _xmlNode As XmlNode


            Try
                'get message detail in the list object
                Dim index As Integer = 0
                Dim obj As XmlNode
                Dim objlist As XmlNodeList

                ' Each OutputTrayStatus element, in document order, gives one entry. As with feed
                ' trays, the caller's list is replaced first and may be left partly filled on
                ' failure.
                objlist = _xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New Device.AdminInfo.PartStatus.COutputTrayStatusList()
                Dim _PartStatus As Device.AdminInfo.PartStatus.COutputTray
                For Each obj In objlist

                    ' A new object is created on each pass, so entries never share one instance.
                    _PartStatus = New Device.AdminInfo.PartStatus.COutputTray

                    ' Status and Type are read from this entry's own element.
                    _PartStatus.Status = isNullStr(obj.SelectSingleNode("Status/text()", _xmlNsMgr))
                    _PartStatus.Type = isNullStr(obj.SelectSingleNode("Type/text()", _xmlNsMgr))

                    OutputTrayStatusList.Add(_PartStatus.Copy)

                    index += 1
                Next

                Return True

            Catch ex As Exception
                _xmlNode = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' set message data to the ICC.5.3.2.xx device status list object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="TonerStatusList">allocation CTonerStatusList object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetDevicePartsStatus_Toner( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef TonerStatusList As Device.AdminInfo.PartStatus.CTonerStatusList) _
                    As Boolean


            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)
            ' The caller's reference is cleared before the Try and replaced with a fresh list
            ' inside it.
            TonerStatusList = Nothing
            Try
                'get message detail in the list object
                Dim index As Integer = 0
                Dim obj As XmlNode
                Dim objlist As XmlNodeList
                ' Only TonerStatus elements under Toner/TonerStatusList drive the loop. The field
                ' queries below are absolute, however, and match TonerStatus anywhere in the
                ' document.
                objlist = _xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New Device.AdminInfo.PartStatus.CTonerStatusList()

                For Each obj In objlist

                    Dim _TonerStatus As New Device.AdminInfo.PartStatus.CTonerStatus

                    ' Item(index) takes the nth match across the document, so the nth entry gets
                    ' the nth Color text node. For example, if the second of two toners has an
                    ' empty Color element, only one Color text node exists. Item(1) is then
                    ' Nothing, and that Nothing goes to isNullStr instead of causing a throw here.
                    _TonerStatus.Color = isNullStr(obj.SelectNodes("//TonerStatus/Color/text()", _xmlNsMgr).Item(index))
                    _TonerStatus.Exist = isNullStr(obj.SelectNodes("//TonerStatus/Exist/text()", _xmlNsMgr).Item(index))
                    _TonerStatus.LevelPer = isNullStr(obj.SelectNodes("//TonerStatus/LevelPer/text()", _xmlNsMgr).Item(index))
                    _TonerStatus.Status = isNullStr(obj.SelectNodes("//TonerStatus/Status/text()", _xmlNsMgr).Item(index))
                    _TonerStatus.TemporaryRescue = isNullStr(obj.SelectNodes("//TonerStatus/TemporaryRescue/text()", _xmlNsMgr).Item(index))

                    TonerStatusList.Add(_TonerStatus.Copy)

                    index += 1
                Next

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' set message data to the ICC.5.3.2.xx device status list object.
        ''' </summary>
        ''' <param name="xmlMessage">MessageBody(XML Format) </param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="AdfStatus">allocation CAdfStatus object.</param>
        ''' <returns>Boolen</returns>
        Public Overloads Shared Function SetDevicePartsStatus_Adf( _
                    ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                     ByRef AdfStatus As Device.AdminInfo.PartStatus.CAdfStatus) As Boolean

            Dim _xmlDoc As New XmlDocument
            _xmlDoc.XmlResolver = Nothing

            _xmlDoc.LoadXml(xmlMessage)

            'ADDED NAMESPACE
            Dim _xmlNsMgr As New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlNsMgr.AddNamespace("m", MessageNamespace)
            Dim _xmlNode As XmlNode
            Try
                ' Type is the only required value here. Without it the function returns False and
                ' leaves AdfStatus unchanged, since Type is read first.
                AdfStatus.Type = _xmlDoc.SelectSingleNode("//Adf/Type/text()", _xmlNsMgr).Value

                ' Open, PaperExist and TemporaryRescue are optional and read with InnerText. An
                ' empty element yields an empty string, and an absent one keeps the field's
                ' previous value.
                _xmlNode = _xmlDoc.SelectSingleNode("//Adf/Open")
                If _xmlNode IsNot Nothing Then
                    AdfStatus.Open = _xmlNode.InnerText
                End If

                _xmlNode = _xmlDoc.SelectSingleNode("//Adf/PaperExist")
                If _xmlNode IsNot Nothing Then
                    AdfStatus.PaperExist = _xmlNode.InnerText
                End If

                _xmlNode = _xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
                If _xmlNode IsNot Nothing Then
                    AdfStatus.TemporaryRescue = _xmlNode.InnerText
                End If

                Return True

            Catch ex As Exception
                _xmlNode = Nothing
                Return False
            End Try

        End Function

#End Region

#End Region

    End Class

End Namespace
