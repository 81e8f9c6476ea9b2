' Reads device settings and part status from XML messages into SDK data objects passed by
' reference. Each method loads the message into an XmlDocument with its resolver turned off,
' registers MessageNamespace under the prefix "m", and copies the text of named elements into the
' target. It returns True on success and False when a read inside its Try fails. The XPath paths
' carry no prefix, so they match only elements in no namespace. Parse errors, and reads placed
' before a Try, reach the caller as exceptions. The methods share no state. List readers other
' than the working-day one replace the caller's list with a new collection, and SetPowerSetting
' replaces the whole object.
Imports System.Xml
Imports System.IO
Imports System.Xml.Serialization
Imports DRADEVIO.BT.PSA.v4.Define.v4

Imports DRADEVIO.BT.PSA.v4.Plugin


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminInfo.PartStatus
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminInfo.PartStatus
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility

    Partial Public Class CMessageUtility

#Region "7 User Authority"

        ''' <summary>
        ''' アラート設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/machine"}</param>
        ''' <param name="Alert"></param>
        ''' <returns></returns>
        ''' <remarks>v2.0で追加対応</remarks>

        Public Shared Function SetAlertSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                              ByRef Alert As MFP.Device.AdminSetting.Permanent.CAlert) As Boolean
            ' Returns False when the message has no Alert element. Otherwise it copies the text of
            ' Enable, ReportAddress, ReportTime and every ReportItem flag into Alert. All of these
            ' are required: a missing one makes .Value fail on Nothing, and the Catch returns
            ' False with the fields read so far already changed.
            Dim xmldoc As New XmlDocument

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            Dim xns As New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            Dim NodeComponent As XmlNode
            Try
                ' This check runs first, so a message without Alert gives False before any field
                ' is touched.
                NodeComponent = xmldoc.SelectSingleNode("//Alert")
                If NodeComponent Is Nothing Then
                    Return False
                End If
                Alert.Enable = xmldoc.SelectSingleNode("//Alert/Enable/text()", xns).Value
                Alert.ReportAddress = xmldoc.SelectSingleNode("//Alert/ReportAddress/text()", xns).Value
                Alert.ReportTime = xmldoc.SelectSingleNode("//Alert/ReportTime/text()", xns).Value
                ' The ReportItem flags are assigned through Alert.ReportItem, so if that member is
                ' Nothing the first assignment throws and the method returns False.
                Alert.ReportItem.Jam = xmldoc.SelectSingleNode("//Alert/ReportItem/Jam/text()", xns).Value
                Alert.ReportItem.JobDone = xmldoc.SelectSingleNode("//Alert/ReportItem/JobDone/text()", xns).Value
                Alert.ReportItem.Maintenance = xmldoc.SelectSingleNode("//Alert/ReportItem/Maintenance/text()", xns).Value
                Alert.ReportItem.NoPaper = xmldoc.SelectSingleNode("//Alert/ReportItem/NoPaper/text()", xns).Value
                Alert.ReportItem.NoStaple = xmldoc.SelectSingleNode("//Alert/ReportItem/NoStaple/text()", xns).Value
                Alert.ReportItem.NoToner = xmldoc.SelectSingleNode("//Alert/ReportItem/NoToner/text()", xns).Value
                Alert.ReportItem.OutputFull = xmldoc.SelectSingleNode("//Alert/ReportItem/OutputFull/text()", xns).Value
                Alert.ReportItem.PunchDustFull = xmldoc.SelectSingleNode("//Alert/ReportItem/PunchDustFull/text()", xns).Value
                Alert.ReportItem.ServiceCall = xmldoc.SelectSingleNode("//Alert/ReportItem/ServiceCall/text()", xns).Value
                Alert.ReportItem.UnCompletedJob = xmldoc.SelectSingleNode("//Alert/ReportItem/UnCompletedJob/text()", xns).Value
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function


        ''' <summary>
        ''' コピー機能の設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace="http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" </param>
        ''' <param name="CopyConfiguration"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>

        Public Shared Function SetCopyConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                              ByRef CopyConfiguration As MFP.Device.Address.CCopyConfiguration) As Boolean
            ' Reads MaxValue and Support from CopyProgramInfo. If either text node is absent, or
            ' CopyProgramInfo itself is, the lookup yields Nothing and the method returns False,
            ' possibly after MaxValue was already set.
            Dim xmldoc As New XmlDocument

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            Dim xns As New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            Dim NodeCopy As XmlNode = xmldoc.SelectSingleNode("//CopyProgramInfo")
            Try
                CopyConfiguration.MaxValue = xmldoc.SelectSingleNode("//CopyProgramInfo/MaxValue/text()", xns).Value
                CopyConfiguration.Support = xmldoc.SelectSingleNode("//CopyProgramInfo/Support/text()", xns).Value
                Return True
            Catch ex As Exception
                NodeCopy = Nothing
                Return False
            End Try
        End Function

#End Region

#Region "9 Power Control"

        ''' <summary>
        ''' 省エネ設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/machine"}</param>
        ''' <param name="Power"></param>
        ''' <returns></returns>
        ''' <remarks>v2.0で追加対応</remarks>
        Public Shared Function SetPowerSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef Power As MFP.Device.AdminSetting.Permanent.CPower) As Boolean
            ' Unlike the other readers, this one deserializes the whole Power element with
            ' XmlSerializer and replaces the caller's Power reference with the new object instead
            ' of filling the existing one. There is no Try. In a message without a Power element,
            ' NodeComponent is Nothing and reading OuterXml throws to the caller, and
            ' deserialization errors also propagate.
            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            Dim NodeComponent As XmlNode = xmldoc.SelectSingleNode("//Power")
            Dim obj As Object
            Dim xs As New XmlSerializer(GetType(MFP.Device.AdminSetting.Permanent.CPower))
            obj = xs.Deserialize(New StringReader(NodeComponent.OuterXml))
            ' False is returned only when Deserialize yields Nothing.
            If obj IsNot Nothing Then
                Power = CType(obj, MFP.Device.AdminSetting.Permanent.CPower)
                Return True
            End If
            Return False
        End Function
#End Region

#Region "10 Weekly Timer"
        ''' <summary>
        ''' 週間タイマー設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace="http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" </param>
        ''' <param name="WeeklyTimer"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                            ByRef WeeklyTimer As MFP.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean
            ' The top-level fields are read before the Try: Enable, the lunch-time on and off
            ' times, and overtime Enable. A missing one therefore throws to the caller instead of
            ' returning False.
            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager
            Dim NodeComponent As XmlNode
            Dim weeklytimersetting As MFP.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            ' Each read dereferences its lookup result, so the LunchTime and OverTime structures
            ' must be present in the message. The target's LunchTime, OffTime, OnTime and OverTime
            ' members must also be set.
            WeeklyTimer.Enable = xmldoc.SelectSingleNode("//WeeklyTimer/Enable/text()", xns).Value
            WeeklyTimer.LunchTime.Enable = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", xns).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", xns).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", xns).Value
            WeeklyTimer.LunchTime.OnTime.Hour = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", xns).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmldoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", xns).Value
            WeeklyTimer.OverTime.Enable = xmldoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", xns).Value
            NodeComponent = xmldoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            ' Password is optional and taken as the element's InnerText. An empty Password element
            ' gives an empty string, and an absent one leaves the earlier value.
            If NodeComponent IsNot Nothing Then
                WeeklyTimer.OverTime.Password = NodeComponent.InnerText
            End If

            Try
                Dim SettingNodeList As XmlNodeList = xmldoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")

                '週間タイマー設定リスト初期化
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                ' The setting list is rebuilt from scratch, so entries from an earlier call are
                ' discarded. With no WeeklyTimerSetting elements, the result is an empty list and
                ' True.
                WeeklyTimer.WeeklyTimerSettingList = New MFP.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                For Each Setting As XmlNode In SettingNodeList
                    NodeComponent = Setting

                    weeklytimersetting = New MFP.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    weeklytimersetting.Enable = isNullStr(Setting.SelectSingleNode("Enable/text()"))
                    weeklytimersetting.Week = isNullStr(Setting.SelectSingleNode("Week/text()"))
                    weeklytimersetting.OnTime.Hour = isNullStr(Setting.SelectSingleNode("OnTime/Hour/text()"))
                    weeklytimersetting.OnTime.Minute = isNullStr(Setting.SelectSingleNode("OnTime/Minute/text()"))
                    weeklytimersetting.OffTime.Hour = isNullStr(Setting.SelectSingleNode("OffTime/Hour/text()"))
                    weeklytimersetting.OffTime.Minute = isNullStr(Setting.SelectSingleNode("OffTime/Minute/text()"))
                    WeeklyTimer.WeeklyTimerSettingList.Add(weeklytimersetting.Copy)
                Next
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try
        End Function

#End Region

#Region "14 Working Day Setting"

        ''' <summary>
        ''' 休日設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace="http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" </param>
        ''' <param name="WorkingDaySetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                              ByRef WorkingDaySetting As MFP.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            ' Year and Month are read once, outside the Try, and stamped onto every working day,
            ' so a message without either throws to the caller. Days are appended to
            ' WorkingDaySettingList, so calling twice with the same target keeps the first call's
            ' entries.
            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager
            Dim NodeComponent As XmlNode

            Dim MyblnWork As MFP.Device.AdminSetting.Permanent.Parameter.CWorkingDay
            Dim strYear As String = "" : Dim strMonth As String = ""

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            NodeComponent = xmldoc.SelectSingleNode("//Year")
            ' The first Year text in document order is used wherever it sits in the message, and
            ' Month is taken the same way.
            strYear = xmldoc.SelectSingleNode("//Year/text()").Value
            NodeComponent = xmldoc.SelectSingleNode("//Month")
            strMonth = xmldoc.SelectSingleNode("//Month/text()").Value

            Try
                Dim i As Integer = 0
                ' Only WorkingDay elements under a WorkingDaySettingList drive the loop. With
                ' none, nothing is added and True is returned.
                Dim NewsNodeList As XmlNodeList = xmldoc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each News As XmlNode In NewsNodeList
                    MyblnWork = New MFP.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    MyblnWork.Year = strYear
                    MyblnWork.Month = strMonth
                    ' A path starting with // searches the whole document regardless of News, so
                    ' these calls return every WorkingDay's Enable and Day text, and Item(i) picks
                    ' the one at the loop's position. With three days, the pass with i = 1 takes
                    ' the second Enable and the second Day. If there are fewer texts than days,
                    ' Item(i) returns Nothing and reading Value throws, giving False.
                    MyblnWork.Enable = News.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                    MyblnWork.Day = News.SelectNodes("//WorkingDay/Day/text()").Item(i).Value
                    WorkingDaySetting.WorkingDaySettingList.Add(MyblnWork.Copy)
                    i = i + 1
                Next

                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "15 Device Parts Status"

        ''' <summary>
        ''' デバイスパーツ状態(給紙トレイ)を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" , "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="FeedTrayStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef FeedTrayStatusList As CFeedTrayStatusList) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            Dim FeedTrayStatus As CFeedTrayStatus
            Dim NodeComponent As XmlNode
            Try
                ' Loop nodes come only from FeedTrayStatus elements directly under a
                ' FeedTrayStatusList. The field lookups below use //FeedTrayStatus, which counts
                ' every FeedTrayStatus in the document. Position i lines up with the loop node
                ' only when all of them sit in that list, in document order.
                Dim i As Integer = 0
                'Device
                Dim FeedTrayStatusListList As XmlNodeList = xmldoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                ' The caller's list is replaced rather than appended to, so earlier contents are
                ' dropped, and a message with no trays leaves an empty list with True.
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New CFeedTrayStatusList
                ' Trays are added in document order, so a tray's position in the list matches its
                ' position in the message.
                For Each FeedTrayStatusListNode As XmlNode In FeedTrayStatusListList
                    FeedTrayStatus = New CFeedTrayStatus
                    ' Each query runs within FeedTrayStatusListNode, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    FeedTrayStatus.Name = isNullStr(FeedTrayStatusListNode.SelectSingleNode("Name/text()", xns))
                    FeedTrayStatus.PaperStatus = isNullStr(FeedTrayStatusListNode.SelectSingleNode("PaperStatus/text()", xns))
                    FeedTrayStatus.PaperType = isNullStr(FeedTrayStatusListNode.SelectSingleNode("PaperType/text()", xns))
                    FeedTrayStatus.Remain = isNullStr(FeedTrayStatusListNode.SelectSingleNode("Remain/text()", xns))
                    FeedTrayStatus.TemporaryRescue = isNullStr(FeedTrayStatusListNode.SelectSingleNode("TemporaryRescue/text()", xns))
                    FeedTrayStatus.Type = isNullStr(FeedTrayStatusListNode.SelectSingleNode("Type/text()", xns))
                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(FeedTrayStatusListNode.SelectSingleNode("PaperSize/SizeCode/text()", xns))
                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(FeedTrayStatusListNode.SelectSingleNode("PaperSize/FeedDirection/text()", xns))
                    FeedTrayStatusList.Add(FeedTrayStatus.Copy)
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function


        ''' <summary>
        ''' デバイスパーツ状態を設定する(排紙トレイ)
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" , "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="OutputTrayStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef OutputTrayStatusList As COutputTrayStatusList) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager
            Dim OutputTrayStatus As COutputTray
            Dim strYear As String = "" : Dim strMonth As String = ""

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            'Device
            Dim NodeComponent As XmlNode
            Try
                Dim i As Integer = 0
                ' Loop nodes are OutputTrayStatus elements under //OutputTrayStatusList, and the
                ' fields are read from each loop node itself.
                Dim OutputTrayStatusList_lst As XmlNodeList = xmldoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                ' As with the feed trays, the caller gets a new list. Status and Type come from
                ' each tray's own children, and no trays gives an empty list and True.
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New COutputTrayStatusList
                For Each OutputTrayStatusListNode As XmlNode In OutputTrayStatusList_lst
                    OutputTrayStatus = New COutputTray
                    OutputTrayStatus.Status = isNullStr(OutputTrayStatusListNode.SelectSingleNode("Status/text()", xns))
                    OutputTrayStatus.Type = isNullStr(OutputTrayStatusListNode.SelectSingleNode("Type/text()", xns))
                    OutputTrayStatusList.Add(OutputTrayStatus.Copy)
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスパーツ状態を設定する(トナー)
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" , "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="TonerStatusList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef TonerStatusList As CTonerStatusList) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager
            Dim TonerStatus As CTonerStatus

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            TonerStatusList = Nothing
            'デバイスパーツ状態を設定する(トナー)
            Dim NodeComponent As XmlNode
            Try
                Dim i As Integer = 0
                ' Only TonerStatus elements reached through Toner/TonerStatusList drive the loop,
                ' and their count decides how many entries the new list gets.
                Dim TonerStatusListt As XmlNodeList = xmldoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New CTonerStatusList
                For Each TonerStatusListNode As XmlNode In TonerStatusListt
                    TonerStatus = New CTonerStatus
                    ' These paths begin with //, so each SelectNodes ignores the loop node and
                    ' returns the matching text from every TonerStatus in the document. Item(i)
                    ' picks the one at the loop's position, so for two toners the pass with i = 1
                    ' takes the second Color, Exist, LevelPer, Status and TemporaryRescue. Item
                    ' returns Nothing when i is past the end, and that Nothing is what isNullStr
                    ' receives. A TonerStatus that lacks one of these texts, or one outside
                    ' Toner/TonerStatusList earlier in the document, shifts the positions for
                    ' later toners.
                    TonerStatus.Color = isNullStr(TonerStatusListNode.SelectNodes("//TonerStatus/Color/text()", xns).Item(i))
                    TonerStatus.Exist = isNullStr(TonerStatusListNode.SelectNodes("//TonerStatus/Exist/text()", xns).Item(i))
                    TonerStatus.LevelPer = isNullStr(TonerStatusListNode.SelectNodes("//TonerStatus/LevelPer/text()", xns).Item(i))
                    TonerStatus.Status = isNullStr(TonerStatusListNode.SelectNodes("//TonerStatus/Status/text()", xns).Item(i))
                    TonerStatus.TemporaryRescue = isNullStr(TonerStatusListNode.SelectNodes("//TonerStatus/TemporaryRescue/text()", xns).Item(i))
                    TonerStatusList.Add(TonerStatus.Copy)
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーツ状態を設定する(原稿トレイ)
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info" , "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="AdfStatus"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                              ByRef AdfStatus As CAdfStatus) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)
            'デバイスパーツ状態を設定する(原稿トレイ)
            Dim NodeComponent As XmlNode
            Try
                ' Type is required: without it the read fails and False is returned before the
                ' optional elements are looked at.
                AdfStatus.Type = xmldoc.SelectSingleNode("//Adf/Type/text()", xns).Value
                ' Open, PaperExist and TemporaryRescue are optional, and each is copied as its
                ' element's InnerText when present; an absent element leaves the field as it was.
                ' No namespace manager is passed, which changes nothing because the paths have no
                ' prefix.
                NodeComponent = xmldoc.SelectSingleNode("//Adf/Open")
                If NodeComponent IsNot Nothing Then AdfStatus.Open = NodeComponent.InnerText
                NodeComponent = xmldoc.SelectSingleNode("//Adf/PaperExist")
                If NodeComponent IsNot Nothing Then AdfStatus.PaperExist = NodeComponent.InnerText
                NodeComponent = xmldoc.SelectSingleNode("//Adf/TemporaryRescue")
                If NodeComponent IsNot Nothing Then AdfStatus.TemporaryRescue = NodeComponent.InnerText
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーツ状態(原稿押さえ)を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="Platen"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef Platen As CPlaten) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            'デバイスパーツ状態を設定する(原稿押さえ)
            Dim NodeComponent As XmlNode = xmldoc.SelectSingleNode("//Platen")
            Try
                ' Open and PaperExist are required, and either one missing makes the method return
                ' False.
                Platen.Open = xmldoc.SelectSingleNode("//Platen/Open/text()", xns).Value
                Platen.PaperExist = xmldoc.SelectSingleNode("//Platen/PaperExist/text()", xns).Value
                'PaperExistに依存しない数が存在するためTemporaryRescuが存在しない。情報取得許可
                Dim TempNode As XmlNode = xmldoc.SelectSingleNode("//Platen/TemporaryRescue/text()", xns)
                ' A missing TemporaryRescue text, whether the element is absent or empty, falls
                ' back to "Off", so on success the field is set by one branch or the other.
                If TempNode IsNot Nothing Then
                    Platen.TemporaryRescue = TempNode.Value
                Else
                    Platen.TemporaryRescue = "Off"  '仮救済でない場合の設定
                End If

                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' デバイスパーツ状態を設定する(キーデバイス)
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/machine"}</param>
        ''' <param name="KeyDevice"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef KeyDevice As CKeyDevice) As Boolean
            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            Dim NodeComponent As XmlNode = xmldoc.SelectSingleNode("//KeyDevice")
            Try
                ' Installed is required. Status and Type are read only when Installed equals
                ' "TRUE" ignoring case, such as "true" or "True". Any other value, such as
                ' "false", leaves them untouched and still returns True.
                KeyDevice.Installed = xmldoc.SelectSingleNode("//KeyDevice/Installed/text()", xns).Value
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    ' Once the device counts as installed, Status and Type are required. A missing
                    ' one returns False with Installed already set.
                    KeyDevice.Status = xmldoc.SelectSingleNode("//KeyDevice/Status/text()", xns).Value
                    KeyDevice.Type = xmldoc.SelectSingleNode("//KeyDevice/Type/text()", xns).Value
                End If
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' デバイスパーツ状態を設定する(HDD)
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="Hdd"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef Hdd As CHdd) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            Dim NodeComponent As XmlNode = xmldoc.SelectSingleNode("//Hdd")
            Try
                ' Exist is required and read first; without it, neither Status nor TemporaryRescue
                ' is looked at. Both of those are optional and copied as element InnerText only
                ' when present.
                Hdd.Exist = xmldoc.SelectSingleNode("//Hdd/Exist/text()", xns).Value
                NodeComponent = xmldoc.SelectSingleNode("//Hdd/Status")
                If NodeComponent IsNot Nothing Then Hdd.Status = NodeComponent.InnerText
                NodeComponent = xmldoc.SelectSingleNode("//Hdd/TemporaryRescue")
                If NodeComponent IsNot Nothing Then Hdd.TemporaryRescue = NodeComponent.InnerText

                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function


        ''' <summary>
        ''' デバイスパーツ状態(RDS)を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="Rds"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef Rds As CRds) As Boolean

            Dim xmldoc As New XmlDocument
            Dim xns As XmlNamespaceManager

            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            xns = New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            Dim NodeComponent As XmlNode = xmldoc.SelectSingleNode("//Rds")

            Try
                ' Modem and Controller must both have text. If Modem is missing, Controller is not
                ' read and False is returned.
                Rds.Modem = xmldoc.SelectSingleNode("//Rds/Modem/text()", xns).Value
                Rds.Controller = xmldoc.SelectSingleNode("//Rds/Controller/text()", xns).Value
                Return True
            Catch ex As Exception
                NodeComponent = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "23 Box"

        ''' <summary>
        ''' ボックスの設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage">入力メッセージ</param>
        ''' <param name="MessageNamespace">MessageNamespace={"http://www.openmfp.org/mfp/sdk/sdk4.1.7/message/info", "http://www.openmfp.org/mfp/sdk/sdk4.4/message/machine", "http://www.openmfp.org/mfp/sdk/sdk4.3/message/machine"}</param>
        ''' <param name="BoxConfigurationInfo"></param>
        ''' <returns></returns>
        ''' <remarks>CControllerのみ、v2.1で追加対応</remarks>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                              ByRef BoxConfigurationInfo As MFP.Device.Box.CBoxConfigurationInfo) As Boolean
            Dim xmldoc As New XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)
            Dim xns As New XmlNamespaceManager(xmldoc.NameTable)
            xns.AddNamespace("m", MessageNamespace)

            Try
                ' Reads MaxNumberOfBox and NumberOfBox for the bulletin-board, relay and user box
                ' sections. All six values are required: the first missing one stops the reads and
                ' returns False, leaving earlier values written. BoxConfiguration and its
                ' BulletinBoard, Relay and User members must be set, or the assignment throws and
                ' also gives False.
                With BoxConfigurationInfo.BoxConfiguration
                    .BulletinBoard.MaxNumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", xns).Value
                    .BulletinBoard.NumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", xns).Value
                    .Relay.MaxNumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", xns).Value
                    .Relay.NumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", xns).Value
                    .User.MaxNumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", xns).Value
                    .User.NumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", xns).Value
                End With
            Catch ex As Exception
                Return False
            End Try

            ' Reached only when all six reads succeeded.
            Return True
        End Function
#End Region

    End Class

End Namespace
