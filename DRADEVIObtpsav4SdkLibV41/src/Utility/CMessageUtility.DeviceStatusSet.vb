' These shared functions fill device status and setting objects from XML reply messages. Each one
' parses its own copy of the message string into an XmlDocument and finds values by element name
' anywhere in the document. It then copies text values onto the object that the caller passes
' ByRef. The functions share no state and can be called in any order, but each expects a reply
' that contains the elements it reads. Most of them catch failures and return False.
' SetDeviceStatus, SetPowerSetting and the steps that come before each Try let exceptions reach
' the caller.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Fills the printer, scanner, system, power and temporary-rescue fields of StatusInfo in
        ''' place, so StatusInfo and each of those sub-objects must already exist. There is no Try
        ''' here. Any missing required text node raises NullReferenceException to the caller, and
        ''' fields assigned before the failure keep their new values. When it returns, the result is
        ''' always True.
        ''' </summary>
        Public Shared Function SetDeviceStatus(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef StatusInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.CDeviceStatusInfo _
                                        ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            ' With no resolver, the document does not fetch external DTDs or entities that the
            ' message refers to. Every function in this class sets this before LoadXml.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml throws XmlException on malformed or empty input. In every function here this
            ' call comes before any Try, so a bad message always reaches the caller rather than
            ' producing False.
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            ' The paths below are written without a prefix. Under XPath 1.0 they match only
            ' elements that carry no namespace, whatever is registered for "m".
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminInfo/PrinterStatus
            xmlElement = xmlDoc.SelectSingleNode("//PrinterStatus")
            ' The leading "//" finds the first PrinterStatus in document order anywhere in the
            ' message. An absent or empty Status or Detail element yields no text node, and .Value
            ' on Nothing throws.
            StatusInfo.PrinterStatus.State = xmlDoc.SelectSingleNode("//PrinterStatus/Status/text()", xmlNameSpace).Value
            StatusInfo.PrinterStatus.Detail = xmlDoc.SelectSingleNode("//PrinterStatus/Detail/text()", xmlNameSpace).Value
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminInfo/ScannerStatus
            xmlElement = xmlDoc.SelectSingleNode("//ScannerStatus")
            StatusInfo.ScannerStatus.State = xmlDoc.SelectSingleNode("//ScannerStatus/Status/text()", xmlNameSpace).Value
            StatusInfo.ScannerStatus.Detail = xmlDoc.SelectSingleNode("//ScannerStatus/Detail/text()", xmlNameSpace).Value
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminInfo/SystemStatus
            xmlElement = xmlDoc.SelectSingleNode("//SystemStatus")
            ' All six SystemStatus children are required. If, say, TwainLock is missing, AdminMode
            ' through ServiceMode are already set when the exception leaves the function.
            StatusInfo.SystemStatus.AdminMode = xmlDoc.SelectSingleNode("//SystemStatus/AdminMode/text()", xmlNameSpace).Value
            StatusInfo.SystemStatus.DeviceLock = xmlDoc.SelectSingleNode("//SystemStatus/DeviceLock/text()", xmlNameSpace).Value
            StatusInfo.SystemStatus.Interrupt = xmlDoc.SelectSingleNode("//SystemStatus/Interrupt/text()", xmlNameSpace).Value
            StatusInfo.SystemStatus.ProgramUpdate = xmlDoc.SelectSingleNode("//SystemStatus/ProgramUpdate/text()", xmlNameSpace).Value
            StatusInfo.SystemStatus.ServiceMode = xmlDoc.SelectSingleNode("//SystemStatus/ServiceMode/text()", xmlNameSpace).Value
            StatusInfo.SystemStatus.TwainLock = xmlDoc.SelectSingleNode("//SystemStatus/TwainLock/text()", xmlNameSpace).Value
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminInfo/PowerStatus
            xmlElement = xmlDoc.SelectSingleNode("//PowerStatus")
            ' SubPower, Sleep and LowPower are required in the same way as the status values
            ' above.
            StatusInfo.PowerStatus.SubPower = xmlDoc.SelectSingleNode("//PowerStatus/SubPower/text()", xmlNameSpace).Value
            StatusInfo.PowerStatus.Sleep = xmlDoc.SelectSingleNode("//PowerStatus/Sleep/text()", xmlNameSpace).Value
            StatusInfo.PowerStatus.LowPower = xmlDoc.SelectSingleNode("//PowerStatus/LowPower/text()", xmlNameSpace).Value
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminInfo/TemporaryRescue
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1")
            ' Each TemporaryRescue child is optional. When the element is absent, its field keeps
            ' whatever value it had before the call. An element that is present but empty, such as
            ' <Tray1/>, passes this check but has no text node, so the next line throws.
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray1 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray1/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray2 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray2/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray3 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray3/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Tray4 = xmlDoc.SelectSingleNode("//TemporaryRescue/Tray4/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Lct = xmlDoc.SelectSingleNode("//TemporaryRescue/Lct/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.IrEdh = xmlDoc.SelectSingleNode("//TemporaryRescue/IrEdh/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.ManualTray = xmlDoc.SelectSingleNode("//TemporaryRescue/ManualTray/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.YMCUnit = xmlDoc.SelectSingleNode("//TemporaryRescue/YMCUnit/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Adf = xmlDoc.SelectSingleNode("//TemporaryRescue/Adf/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Hdd = xmlDoc.SelectSingleNode("//TemporaryRescue/Hdd/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.PaperInputTray = xmlDoc.SelectSingleNode("//TemporaryRescue/PaperInputTray/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Punch = xmlDoc.SelectSingleNode("//TemporaryRescue/Punch/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.PZFolder = xmlDoc.SelectSingleNode("//TemporaryRescue/PZFolder/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Folder = xmlDoc.SelectSingleNode("//TemporaryRescue/Folder/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Fax = xmlDoc.SelectSingleNode("//TemporaryRescue/Fax/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Network")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Network = xmlDoc.SelectSingleNode("//TemporaryRescue/Network/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Parallel = xmlDoc.SelectSingleNode("//TemporaryRescue/Parallel/text()", xmlNameSpace).Value
            End If
            xmlElement = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb")
            If xmlElement IsNot Nothing Then
                StatusInfo.TemporaryRescue.Usb = xmlDoc.SelectSingleNode("//TemporaryRescue/Usb/text()", xmlNameSpace).Value
            End If
            '-----------------------------------------------------------

            Return True
        End Function

        ''' <summary>
        ''' Copies the Alert element's Enable, report address, report time and report-item flags
        ''' into Alert, whose ReportItem sub-object must already exist. It returns False, leaving
        ''' Alert untouched, when the message has no Alert element. It also returns False when any
        ''' child is missing, but then the fields assigned before that child stay changed.
        ''' </summary>
        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef Alert As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CAlert _
                                       ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------
            Try
                xmlElement = xmlDoc.SelectSingleNode("//Alert")

                ' This is the only early check. Once an Alert element exists, each child below is
                ' assumed to have text.
                If xmlElement Is Nothing Then
                    Return False
                End If

                '-- /GetDeviceStatus/Device/AdminSetting/Permanent/Power/Alert
                Alert.Enable = xmlDoc.SelectSingleNode("//Alert/Enable/text()", xmlNameSpace).Value
                Alert.ReportAddress = xmlDoc.SelectSingleNode("//Alert/ReportAddress/text()", xmlNameSpace).Value
                Alert.ReportTime = xmlDoc.SelectSingleNode("//Alert/ReportTime/text()", xmlNameSpace).Value
                ' ReportItem values come from the first Alert's ReportItem children. A missing one
                ' throws NullReferenceException, which the Catch turns into False.
                Alert.ReportItem.Jam = xmlDoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", xmlNameSpace).Value
                Alert.ReportItem.JobDone = xmlDoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", xmlNameSpace).Value
                Alert.ReportItem.Maintenance = xmlDoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", xmlNameSpace).Value
                Alert.ReportItem.NoPaper = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", xmlNameSpace).Value
                Alert.ReportItem.NoStaple = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", xmlNameSpace).Value
                Alert.ReportItem.NoToner = xmlDoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", xmlNameSpace).Value
                Alert.ReportItem.OutputFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", xmlNameSpace).Value
                Alert.ReportItem.PunchDustFull = xmlDoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", xmlNameSpace).Value
                Alert.ReportItem.ServiceCall = xmlDoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", xmlNameSpace).Value
                Alert.ReportItem.UnCompletedJob = xmlDoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", xmlNameSpace).Value
                Return True
            Catch ex As Exception
                xmlElement = Nothing
            End Try
            ' Reached only after the Catch. The successful path returns from inside the Try.
            Return False
        End Function

        ''' <summary>
        ''' Reads MaxValue and Support from the first CopyProgramInfo element into the caller's
        ''' existing CopyConfiguration. Both are required. If MaxValue is present but Support is
        ''' not, MaxValue stays assigned and the result is False.
        ''' </summary>
        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, _
                                      ByVal MessageNamespace As String, _
                                      ByRef CopyConfiguration As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CCopyConfiguration _
                                       ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            xmlElement = xmlDoc.SelectSingleNode("//CopyProgramInfo")
            Try
                ' Assignment order matters for partial results, because a failure on Support
                ' leaves MaxValue already written.
                CopyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", xmlNameSpace).Value
                CopyConfiguration.Support = xmlDoc.SelectSingleNode("//CopyProgramInfo/Support/text()", xmlNameSpace).Value
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rebuilds the whole power setting by deserializing the first Power element rather than
        ''' reading fields one by one. On success, the caller's Power variable points at a new
        ''' object. None of this is inside a Try, so every failure reaches the caller.
        ''' </summary>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef Power As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CPower _
                                       ) As Boolean
            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminSetting/Permanent/Power
            xmlElement = xmlDoc.SelectSingleNode("//Power")
            ' The serializer maps the XML onto CPower using the type's own serialization
            ' attributes. The element name and namespace must match what it expects for CPower, or
            ' Deserialize throws InvalidOperationException.
            Dim _STG As New System.Xml.Serialization.XmlSerializer(GetType(CPower))
            Dim _tmpPower As Object
            ' When the message has no Power element, xmlElement is Nothing and OuterXml throws
            ' NullReferenceException before deserialization starts. Only the first match is used,
            ' even if several Power elements exist.
            _tmpPower = _STG.Deserialize(New System.IO.StringReader(xmlElement.OuterXml))
            If _tmpPower IsNot Nothing Then
                ' This replaces the caller's reference through ByRef. Any other variable that
                ' still holds the old CPower does not see the new values.
                Power = CType(_tmpPower, CPower)
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' Fills WeeklyTimer's enable flag, lunch-time and overtime settings, then rebuilds its
        ''' list of per-day timer entries. The scalar reads come before the Try, so a missing one
        ''' raises an exception to the caller. Only failures while building the list produce False.
        ''' </summary>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                               ByRef WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer _
                                              ) As Boolean
            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-----------------------------------------------------------
            '-- /GetDeviceStatus/Device/AdminSetting/Permanent/WeeklyTimer
            WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", xmlNameSpace).Value
            ' LunchTime and its OffTime and OnTime sub-objects must exist on WeeklyTimer. Each of
            ' these hour and minute values is required in the message.
            WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", xmlNameSpace).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", xmlNameSpace).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", xmlNameSpace).Value
            WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", xmlNameSpace).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", xmlNameSpace).Value
            WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", xmlNameSpace).Value
            ' Password is optional. InnerText gives an empty string for an empty element, and a
            ' missing element leaves the old password in place.
            xmlElement = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If xmlElement IsNot Nothing Then
                WeeklyTimer.OverTime.Password = xmlElement.InnerText
            End If

            Try
                ' If no WeeklyTimerSetting elements exist, SelectNodes returns an empty list. The
                ' loop then does nothing, and the function returns True with an empty collection.
                Dim weeklyTimerSettingList As Xml.XmlNodeList = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")

                WeeklyTimer.WeeklyTimerSettingList = Nothing
                ' The previous list is discarded, so entries never carry over between calls. If an
                ' exception occurs partway through, the collection holds only the settings added
                ' before it.
                WeeklyTimer.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()

                Dim xn As Xml.XmlNode
                Dim wt As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

                For Each xn In weeklyTimerSettingList
                    xmlElement = xn
                    wt = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    wt.Enable = isNullStr(xn.SelectSingleNode("Enable/text()"))
                    wt.Week = isNullStr(xn.SelectSingleNode("Week/text()"))
                    wt.OnTime.Hour = isNullStr(xn.SelectSingleNode("OnTime/Hour/text()"))
                    wt.OnTime.Minute = isNullStr(xn.SelectSingleNode("OnTime/Minute/text()"))
                    wt.OffTime.Hour = isNullStr(xn.SelectSingleNode("OffTime/Hour/text()"))
                    wt.OffTime.Minute = isNullStr(xn.SelectSingleNode("OffTime/Minute/text()"))
                    ' What is stored is the result of wt.Copy(), not wt itself.
                    WeeklyTimer.WeeklyTimerSettingList.Add(wt.Copy())
                Next
                ' True means every WeeklyTimerSetting element was visited. The result does not
                ' report whether any child value was empty.
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------
        End Function

        ''' <summary>
        ''' Builds one CWorkingDay per WorkingDay element. It stamps each one with the single Year
        ''' and Month read from the message and appends them to
        ''' WorkingDaySetting.WorkingDaySettingList, which must already exist. Year and Month are
        ''' read before the Try, so a missing one raises an exception to the caller.
        ''' </summary>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, _
                                      ByVal MessageNamespace As String, _
                                      ByRef WorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWorkingDaySetting _
                                      ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            Dim WorkingDay As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            Dim xList As Xml.XmlNodeList
            Dim xn As Xml.XmlNode
            Dim year As String = ""
            Dim month As String = ""
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminSetting/Permanent/WorkingDaySetting/Year
            xmlElement = xmlDoc.SelectSingleNode("//Year")
            ' This reads the first Year element anywhere in the document. Its text is applied to
            ' every WorkingDay below. The query passes no namespace manager, which unprefixed
            ' names do not need.
            year = xmlDoc.SelectSingleNode("//Year/text()").Value

            '-- /GetDeviceStatus/Device/AdminSetting/Permanent/WorkingDaySetting/Month
            xmlElement = xmlDoc.SelectSingleNode("//Month")
            month = xmlDoc.SelectSingleNode("//Month/text()").Value

            '-- /GetDeviceStatus/Device/AdminSetting/Permanent/WorkingDaySetting/WorkingDaySettingList/WorkingDay
            Try

                Dim i As Integer = 0
                ' Only WorkingDay elements directly under a WorkingDaySettingList are iterated.
                ' The indexes below, however, count WorkingDay elements wherever they occur.
                xList = xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each xn In xList
                    WorkingDay = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    WorkingDay.Year = year
                    WorkingDay.Month = month
                    ' A path beginning with "//" searches the whole document even when called on
                    ' xn. So Item(i) takes the i-th Enable text in document order. With two
                    ' WorkingDay entries, i = 0 and 1 give the first and second Enable. This
                    ' pairing holds only while every WorkingDay has exactly one non-empty Enable
                    ' and Day. Otherwise Item(i) returns Nothing, .Value throws, and the function
                    ' returns False.
                    WorkingDay.Enable = xn.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                    WorkingDay.Day = xn.SelectNodes("//WorkingDay/Day/text()").Item(i).Value
                    ' The list is not cleared first, so calling this twice with the same message
                    ' appends every day twice.
                    WorkingDaySetting.WorkingDaySettingList.Add(WorkingDay.Copy())
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------

        End Function


#Region "GetDevicePartsStatus"
        ''' <summary>
        ''' Replaces the caller's FeedTrayStatusList with a new list that holds one CFeedTrayStatus
        ''' per FeedTrayStatus element under a FeedTrayStatusList. Each field is read relative to
        ''' its own tray element.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, _
                                             ByVal MessageNamespace As String, _
                                             ByRef FeedTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CFeedTrayStatusList _
                                             ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            Dim FeedTrayStatus As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CFeedTrayStatus
            Dim xList As Xml.XmlNodeList
            Dim xn As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/FeedTray/FeedTrayStatusList/FeedTrayStatus
            Try
                Dim i As Integer = 0
                ' With no matching elements, the caller receives a new empty list and True.
                xList = xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                FeedTrayStatusList = Nothing
                ' The reference is reassigned before the loop. If an exception is caught partway
                ' through, the caller still gets the partly filled list along with False.
                FeedTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CFeedTrayStatusList
                For Each xn In xList
                    FeedTrayStatus = New CFeedTrayStatus
                    ' Each query runs within xn, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    FeedTrayStatus.Name = isNullStr(xn.SelectSingleNode("Name/text()", xmlNameSpace))

                    FeedTrayStatus.PaperStatus = isNullStr(xn.SelectSingleNode("PaperStatus/text()", xmlNameSpace))

                    FeedTrayStatus.PaperType = isNullStr(xn.SelectSingleNode("PaperType/text()", xmlNameSpace))

                    FeedTrayStatus.Remain = isNullStr(xn.SelectSingleNode("Remain/text()", xmlNameSpace))

                    FeedTrayStatus.TemporaryRescue = isNullStr(xn.SelectSingleNode("TemporaryRescue/text()", xmlNameSpace))

                    FeedTrayStatus.Type = isNullStr(xn.SelectSingleNode("Type/text()", xmlNameSpace))

                    ' PaperSize must already exist on a newly constructed CFeedTrayStatus for
                    ' these two assignments to succeed.
                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(xn.SelectSingleNode("PaperSize/SizeCode/text()", xmlNameSpace))

                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(xn.SelectSingleNode("PaperSize/FeedDirection/text()", xmlNameSpace))

                    ' The list receives the result of Copy(). A fresh CFeedTrayStatus is built on
                    ' each pass in any case.
                    FeedTrayStatusList.Add(FeedTrayStatus.Copy())
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try

            '-----------------------------------------------------------
        End Function

        ''' <summary>
        ''' Replaces the caller's OutputTrayStatusList with one COutputTray per OutputTrayStatus
        ''' element, reading Status and Type from each tray's own element.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef OutputTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.COutputTrayStatusList _
                                              ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            Dim OutputTray As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.COutputTray
            Dim xList As Xml.XmlNodeList
            Dim xn As Xml.XmlNode
            Dim year As String = ""
            Dim month As String = ""
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/OutputTray/OutputTrayStatusList/OutputTrayStatus
            Try
                Dim i As Integer = 0
                xList = xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                ' The caller's previous list is dropped here. On an exception, the new partial
                ' list is what the caller sees.
                OutputTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.COutputTrayStatusList
                For Each xn In xList
                    OutputTray = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.COutputTray
                    ' As in the feed-tray reader, Status and Type are read from this tray's own
                    ' element, or Nothing is passed on when the tray lacks one.
                    OutputTray.Status = isNullStr(xn.SelectSingleNode("Status/text()", xmlNameSpace))
                    OutputTray.Type = isNullStr(xn.SelectSingleNode("Type/text()", xmlNameSpace))
                    OutputTrayStatusList.Add(OutputTray.Copy())
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------

        End Function

        ''' <summary>
        ''' Replaces the caller's TonerStatusList with one CTonerStatus per TonerStatus element
        ''' under Toner/TonerStatusList. Each field is matched to its toner by position in document
        ''' order, not by parent element.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef TonerStatusList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CTonerStatusList _
                                              ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            Dim TonerStatus As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CTonerStatus
            Dim xList As Xml.XmlNodeList
            Dim xn As Xml.XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            ' The caller's reference is cleared before any XPath work. It is cleared again and
            ' replaced inside the Try.
            TonerStatusList = Nothing
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/Toner/TonerStatusList/TonerStatus
            Try
                Dim i As Integer = 0
                ' This defines how many toners are built. The queries below count TonerStatus
                ' elements anywhere, so the positions line up only when every TonerStatus lies in
                ' this list.
                xList = xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CTonerStatusList
                For Each xn In xList
                    TonerStatus = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CTonerStatus

                    ' "//" ignores xn and lists every TonerStatus Color in the document, and
                    ' Item(i) picks the i-th one. It returns Nothing rather than throwing when i
                    ' is out of range. With toners A (Color K), B (no Color) and C (Color C), the
                    ' list is [K, C]. So B gets C, and C gets Nothing.
                    TonerStatus.Color = isNullStr(xn.SelectNodes("//TonerStatus/Color/text()", xmlNameSpace).Item(i))

                    TonerStatus.Exist = isNullStr(xn.SelectNodes("//TonerStatus/Exist/text()", xmlNameSpace).Item(i))

                    TonerStatus.LevelPer = isNullStr(xn.SelectNodes("//TonerStatus/LevelPer/text()", xmlNameSpace).Item(i))

                    TonerStatus.Status = isNullStr(xn.SelectNodes("//TonerStatus/Status/text()", xmlNameSpace).Item(i))

                    TonerStatus.TemporaryRescue = isNullStr(xn.SelectNodes("//TonerStatus/TemporaryRescue/text()", xmlNameSpace).Item(i))

                    ' A toner whose children are all missing still adds an entry, built from
                    ' whatever isNullStr returns for Nothing.
                    TonerStatusList.Add(TonerStatus.Copy())
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------

        End Function

        ''' <summary>
        ''' Fills the caller's existing AdfStatus from the first Adf element. Type is required.
        ''' Open, PaperExist and TemporaryRescue are optional.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, _
                                      ByVal MessageNamespace As String, _
                                      ByRef AdfStatus As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CAdfStatus _
                                      ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/Adf/Type
            Try
                ' A missing or empty Type throws NullReferenceException, which makes the function
                ' return False before any optional field is touched.
                AdfStatus.Type = xmlDoc.SelectSingleNode("//Adf/Type/text()", xmlNameSpace).Value
                ' InnerText, unlike the text() query, gives an empty string for a present but
                ' empty element. An absent element leaves the field unchanged.
                xmlElement = xmlDoc.SelectSingleNode("//Adf/Open")
                If xmlElement IsNot Nothing Then
                    AdfStatus.Open = xmlElement.InnerText
                End If
                xmlElement = xmlDoc.SelectSingleNode("//Adf/PaperExist")
                If xmlElement IsNot Nothing Then
                    AdfStatus.PaperExist = xmlElement.InnerText
                End If
                xmlElement = xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
                If xmlElement IsNot Nothing Then
                    AdfStatus.TemporaryRescue = xmlElement.InnerText
                End If

                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try

            '-----------------------------------------------------------

        End Function

        ''' <summary>
        ''' Fills the caller's existing Platen from the first Platen element. Open and PaperExist
        ''' are required, and TemporaryRescue falls back to a fixed value.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, _
                                       ByVal MessageNamespace As String, _
                                       ByRef Platen As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CPlaten _
                                       ) As Boolean

            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/Platen
            xmlElement = xmlDoc.SelectSingleNode("//Platen")
            Try
                ' If Open is present but PaperExist is missing, Open stays assigned and the
                ' function returns False.
                Platen.Open = xmlDoc.SelectSingleNode("//Platen/Open/text()", xmlNameSpace).Value
                Platen.PaperExist = xmlDoc.SelectSingleNode("//Platen/PaperExist/text()", xmlNameSpace).Value

                ' Both an absent TemporaryRescue and an empty one give no text node here. In
                ' either case the field becomes "Off" rather than keeping its earlier value.
                Dim xNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlNameSpace)
                If xNode IsNot Nothing Then
                    Platen.TemporaryRescue = xNode.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If

                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------

        End Function

        ''' <summary>
        ''' Reads Installed from the first KeyDevice element. It reads Status and Type only when
        ''' Installed says true, so for a device that is not installed those fields keep their
        ''' previous values.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, _
                               ByVal MessageNamespace As String, _
                               ByRef KeyDevice As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CKeyDevice _
                               ) As Boolean
            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/KeyDevice
            xmlElement = xmlDoc.SelectSingleNode("//KeyDevice")
            Try
                KeyDevice.Installed = xmlDoc.SelectSingleNode("//KeyDevice/Installed/text()", xmlNameSpace).Value
                ' The comparison ignores case: "true", "True" and "TRUE" all read the two further
                ' values. Any other text, such as "false" or "1", skips them. When the branch is
                ' taken, Status and Type are both required.
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    KeyDevice.Status = xmlDoc.SelectSingleNode("//KeyDevice/Status/text()", xmlNameSpace).Value
                    KeyDevice.Type = xmlDoc.SelectSingleNode("//KeyDevice/Type/text()", xmlNameSpace).Value
                End If
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------

        End Function

        ''' <summary>
        ''' Fills the caller's existing Hdd from the first Hdd element. Exist is required, while
        ''' Status and TemporaryRescue are optional and read with InnerText.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, _
                                                        ByVal MessageNamespace As String, _
                                                        ByRef Hdd As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CHdd _
                                                        ) As Boolean
            '-----------------------------------------------------------
            '----------- XmlDocument, XmlNamespaceManager
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameSpace As Xml.XmlNamespaceManager
            Dim xmlElement As Xml.XmlNode
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameSpace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            '-----------------------------------------------------------

            '-- /GetDeviceStatus/Device/AdminInfo/PartsStatus/PartStatus/Hdd
            xmlElement = xmlDoc.SelectSingleNode("//Hdd")
            Try
                ' A missing or empty Exist throws before the optional fields are read, so the
                ' function returns False with Hdd unchanged.
                Hdd.Exist = xmlDoc.SelectSingleNode("//Hdd/Exist/text()", xmlNameSpace).Value
                ' The first Hdd/Status anywhere in the document is used. An empty element sets
                ' Status to an empty string, and an absent one leaves the old value.
                xmlElement = xmlDoc.SelectSingleNode("//Hdd/Status")
                If xmlElement IsNot Nothing Then
                    Hdd.Status = xmlElement.InnerText
                End If
                xmlElement = xmlDoc.SelectSingleNode("//Hdd/TemporaryRescue")
                If xmlElement IsNot Nothing Then
                    Hdd.TemporaryRescue = xmlElement.InnerText
                End If
                Return True
            Catch ex As Exception
                xmlElement = Nothing
                Return False
            End Try
            '-----------------------------------------------------------
        End Function
#End Region

    End Class
End Namespace
