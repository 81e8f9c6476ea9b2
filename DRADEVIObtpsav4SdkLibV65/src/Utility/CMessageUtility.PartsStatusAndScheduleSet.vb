' Reads device setting and part-status XML messages into the SDK's data objects. Each Shared
' function parses its string into an XmlDocument and pulls values with XPath. It writes them into
' the ByRef target and returns True, or False when an exception is raised inside its Try block.
' The functions share no state, so each call stands alone and they may run in any order.
' Exceptions raised before a Try reach the caller instead. Most functions replace their target
' list with a new one, but SetWorkingDaySetting appends to the list it is given.
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace Utility
    Partial Public Class CMessageUtility

#Region "パラメータ設定API用"

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="WeeklyTimer">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        '保存先のnamespaceを引数で指定する
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef WeeklyTimer As Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

            ' LoadXml runs before the Try, so malformed XML raises an XmlException to the caller
            ' instead of returning False; every function in this class has the same layout.
            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            ' The prefix "m" registered below is used in none of this file's paths; in XPath 1.0
            ' an unprefixed name matches only elements that have no namespace.
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim OneWTS As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            Dim xmlnode As XmlNode
            Dim itemNodes As XmlNodeList

            ' These reads run before the Try. A path starting with // takes the first match
            ' anywhere in the document. If WeeklyTimer/Enable or any LunchTime or OverTime value
            ' below is missing, SelectSingleNode returns Nothing and .Value throws a
            ' NullReferenceException straight to the caller.
            WeeklyTimer.Enable = doc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr).Value
            ' This selects the element rather than its text node. A present but empty
            ' <OffPowerMode/> therefore yields "" through InnerText, while an absent one leaves
            ' the property's earlier value untouched.
            xmlnode = doc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            If (Not xmlnode Is Nothing) Then
                WeeklyTimer.OffPowerMode = xmlnode.InnerText
            End If
            ' The fields are assigned one by one. If OnTime/Minute is missing, for example,
            ' LunchTime.Enable and both OffTime parts have already been overwritten when the
            ' exception escapes.
            WeeklyTimer.LunchTime.Enable = doc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OffTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OffTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OnTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr).Value
            WeeklyTimer.LunchTime.OnTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr).Value
            WeeklyTimer.OverTime.Enable = doc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr).Value
            ' Password is optional in the same way as OffPowerMode: absent keeps the old value,
            ' and empty gives "".
            xmlnode = doc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If (Not xmlnode Is Nothing) Then
                WeeklyTimer.OverTime.Password = xmlnode.InnerText
            End If

            Try
                ' SelectNodes returns an empty list when nothing matches, so the loop is skipped
                ' and the setting list ends up empty rather than Nothing.
                itemNodes = doc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")

                ' A fresh collection drops any settings from an earlier call, so the list reflects
                ' only this message.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection '2010.04.14 Upd 

                For Each item As XmlNode In itemNodes
                    xmlnode = item
                    OneWTS = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    OneWTS.Enable = isNullStr(item.SelectSingleNode("Enable/text()"))
                    OneWTS.Week = isNullStr(item.SelectSingleNode("Week/text()"))
                    OneWTS.OnTime.Hour = isNullStr(item.SelectSingleNode("OnTime/Hour/text()"))
                    OneWTS.OnTime.Minute = isNullStr(item.SelectSingleNode("OnTime/Minute/text()"))
                    OneWTS.OffTime.Hour = isNullStr(item.SelectSingleNode("OffTime/Hour/text()"))
                    OneWTS.OffTime.Minute = isNullStr(item.SelectSingleNode("OffTime/Minute/text()"))
                    ' The Copy of OneWTS is stored rather than the variable itself. A new OneWTS
                    ' is also built on each pass, so no two entries share the object being filled.
                    WeeklyTimer.WeeklyTimerSettingList.Add(OneWTS.Copy)
                Next

                'Learning TimerList 設定
                Dim Child As XmlNode
                ' A missing Enable text sets IsEnable to False. A present one is written to Enable
                ' instead, so each branch touches a different property.
                Child = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsmgr)
                If Child Is Nothing Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = Child.Value
                End If

                ' AutoAdjustmentLevel falls back to "1" both when the element is absent and when
                ' it is empty. For example, <AutoAdjustmentLevel/> has no text node, so "1" is
                ' used.
                Child = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsmgr)
                If Child Is Nothing Then
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = Child.Value
                End If

                '↓2010.04.01 Add
                Dim j As Integer = 0

                ' This path is anchored at any LearningSetting in the document, not only one under
                ' WeeklyTimer. Timers from every matching LearningSetting are collected into this
                ' one list.
                itemNodes = doc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")

                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                ' As with the weekly settings, the learning timer list is rebuilt from scratch on
                ' each call.
                WeeklyTimer.LearningSetting.LearningTimerList = New Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection

                Dim OneLTL As Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing

                For Each item As XmlNode In itemNodes
                    xmlnode = item

                    OneLTL = New Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    Child = item.SelectSingleNode("Week/text()", nsmgr)
                    ' Each missing value gets its own default: Week becomes "Sun" and each time
                    ' part becomes "0". For example, a timer holding only <Week>Mon</Week> becomes
                    ' Mon with OnTime 0:0 and OffTime 0:0.
                    If Child Is Nothing Then
                        OneLTL.Week = "Sun"
                    Else
                        OneLTL.Week = Child.Value
                    End If
                    Child = item.SelectSingleNode("OnTime/Hour/text()", nsmgr)
                    If Child Is Nothing Then
                        OneLTL.OnTime.Hour = "0"
                    Else
                        OneLTL.OnTime.Hour = Child.Value
                    End If
                    Child = item.SelectSingleNode("OnTime/Minute/text()", nsmgr)
                    If Child Is Nothing Then
                        OneLTL.OnTime.Minute = "0"
                    Else
                        OneLTL.OnTime.Minute = Child.Value
                    End If
                    Child = item.SelectSingleNode("OffTime/Hour/text()", nsmgr)
                    If Child Is Nothing Then
                        OneLTL.OffTime.Hour = "0"
                    Else
                        OneLTL.OffTime.Hour = Child.Value
                    End If
                    Child = item.SelectSingleNode("OffTime/Minute/text()", nsmgr)
                    If Child Is Nothing Then
                        OneLTL.OffTime.Minute = "0"
                    Else
                        OneLTL.OffTime.Minute = Child.Value
                    End If
                    ' Each timer is added as a Copy, just like the weekly settings.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(OneLTL.Copy)
                    j = j + 1
                Next
                '↑2010.04.01 Add
                Return True
            Catch ex As Exception
                ' Returning False does not undo anything. Fields set earlier, and a partly filled
                ' list, remain on WeeklyTimer.
                xmlnode = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="WorkingDaySetting">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        '保存先のnamespaceを引数で指定
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                    ByRef WorkingDaySetting As Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean

            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            ' Year and Month are read once and shared by every WorkingDay entry built below.
            Dim Year As String = ""
            Dim Month As String = ""
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            '年月を作成――start
            Dim node As XmlNode
            ' These reads sit outside the Try. The first Year and Month anywhere in the document
            ' are used, and if either has no text node, .Value throws to the caller.
            node = doc.SelectSingleNode("//Year")
            Year = doc.SelectSingleNode("//Year/text()").Value
            node = doc.SelectSingleNode("//Month")
            Month = doc.SelectSingleNode("//Month/text()").Value
            '年月を作成――end

            Try
                Dim workingday As Device.AdminSetting.Permanent.Parameter.CWorkingDay
                Dim item As XmlNode
                Dim itemNodes As XmlNodeList
                Dim i As Integer = 0
                ' WorkingDaySettingList is not replaced, so it must already exist, and entries are
                ' appended. Two calls with a two-day message leave four entries.
                itemNodes = doc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each item In itemNodes
                    workingday = New DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    workingday.Year = Year
                    workingday.Month = Month
                    ' A path starting with // searches the whole document even when called on
                    ' item, so values are paired by position. For example, with days 3 and 4, pass
                    ' i=0 takes the first Day text (3) and i=1 takes the second (4). Once i passes
                    ' the end of a list, Item returns Nothing, .Value throws, and False is
                    ' returned with the earlier days already added.
                    workingday.Enable = item.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                    workingday.Day = item.SelectNodes("//WorkingDay/Day/text()").Item(i).Value

                    ' Every entry carries the same Year and Month taken before the loop.
                    WorkingDaySetting.WorkingDaySettingList.Add(workingday.Copy)
                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="FeedTrayStatusList">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Rebuilds the feed tray list from every FeedTrayStatus under a FeedTrayStatusList, one
        ''' entry per tray, in document order.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef FeedTrayStatusList As Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean

            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode
            Try
                Dim FeedTray As Device.AdminInfo.PartStatus.CFeedTrayStatus
                Dim item As XmlNode
                Dim itemNodes As XmlNodeList
                Dim i As Integer = 0
                itemNodes = doc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")

                ' The list parameter is ByRef, so the caller's variable is pointed at a new list.
                ' The object it referred to before is not cleared or changed.
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New Device.AdminInfo.PartStatus.CFeedTrayStatusList

                For Each item In itemNodes
                    FeedTray = New Device.AdminInfo.PartStatus.CFeedTrayStatus

                    ' Each query runs within item, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    FeedTray.Name = isNullStr(item.SelectSingleNode("Name/text()", nsmgr))
                    FeedTray.PaperStatus = isNullStr(item.SelectSingleNode("PaperStatus/text()", nsmgr))
                    FeedTray.PaperType = isNullStr(item.SelectSingleNode("PaperType/text()", nsmgr))
                    FeedTray.Remain = isNullStr(item.SelectSingleNode("Remain/text()", nsmgr))
                    FeedTray.TemporaryRescue = isNullStr(item.SelectSingleNode("TemporaryRescue/text()", nsmgr))
                    FeedTray.Type = isNullStr(item.SelectSingleNode("Type/text()", nsmgr))
                    FeedTray.PaperSize.SizeCode = isNullStr(item.SelectSingleNode("PaperSize/SizeCode/text()", nsmgr))
                    FeedTray.PaperSize.FeedDirection = isNullStr(item.SelectSingleNode("PaperSize/FeedDirection/text()", nsmgr))

                    ' The tray is added as a Copy; a new FeedTray is also built on each pass.
                    FeedTrayStatusList.Add(FeedTray.Copy)

                    i = i + 1
                Next
                Return True
            Catch ex As Exception
                ' Any exception in the loop returns False. By then the caller's variable already
                ' holds the new list with the trays added so far.
                xmlnode = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="OutputTrayStatusList">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Rebuilds the output tray list, taking Status and Type from each OutputTrayStatus.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef OutputTrayStatusList As Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean
            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            Dim Year As String = ""
            Dim Month As String = ""
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode
            Try

                Dim OutputTray As Device.AdminInfo.PartStatus.COutputTray
                Dim item As XmlNode
                Dim itemNodes As XmlNodeList
                Dim i As Integer = 0
                itemNodes = doc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")

                ' As with feed trays, the caller's variable receives a brand-new list, even when
                ' no OutputTrayStatus is found.
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New Device.AdminInfo.PartStatus.COutputTrayStatusList

                For Each item In itemNodes
                    OutputTray = New Device.AdminInfo.PartStatus.COutputTray

                    ' These paths are relative to item, so each tray's Status and Type come from
                    ' its own element. isNullStr receives Nothing for an absent or empty child.
                    OutputTray.Status = isNullStr(item.SelectSingleNode("Status/text()", nsmgr))
                    OutputTray.Type = isNullStr(item.SelectSingleNode("Type/text()", nsmgr))

                    OutputTrayStatusList.Add(OutputTray.Copy)

                    i = i + 1

                Next

                Return True
            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="TonerStatusList">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Rebuilds the toner list, one entry for each TonerStatus under Toner/TonerStatusList.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef TonerStatusList As Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean

            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)
            TonerStatusList = Nothing

            Dim xmlnode As XmlNode
            Try
                Dim Toner As Device.AdminInfo.PartStatus.CTonerStatus
                Dim item As XmlNode
                Dim itemNodes As XmlNodeList
                Dim i As Integer = 0
                ' Only this outer selection is anchored at Toner/TonerStatusList. The per-field
                ' queries below match TonerStatus elements anywhere in the document.
                itemNodes = doc.SelectNodes("//Toner/TonerStatusList/TonerStatus")

                TonerStatusList = Nothing
                ' The new list replaces the caller's reference even if the loop later fails.
                TonerStatusList = New Device.AdminInfo.PartStatus.CTonerStatusList

                For Each item In itemNodes
                    Toner = New Device.AdminInfo.PartStatus.CTonerStatus

                    ' Each field path starts with //, so it returns that field's text from every
                    ' TonerStatus in the document, and Item(i) picks by position. For example,
                    ' with three toners, pass i=2 takes the third Color text. When the list is
                    ' shorter than i+1, Item returns Nothing, which is handed to isNullStr rather
                    ' than dereferenced here.
                    Toner.Color = isNullStr(item.SelectNodes("//TonerStatus/Color/text()", nsmgr).Item(i))
                    Toner.Exist = isNullStr(item.SelectNodes("//TonerStatus/Exist/text()", nsmgr).Item(i))
                    Toner.LevelPer = isNullStr(item.SelectNodes("//TonerStatus/LevelPer/text()", nsmgr).Item(i))
                    Toner.Status = isNullStr(item.SelectNodes("//TonerStatus/Status/text()", nsmgr).Item(i))
                    Toner.TemporaryRescue = isNullStr(item.SelectNodes("//TonerStatus/TemporaryRescue/text()", nsmgr).Item(i))

                    TonerStatusList.Add(Toner.Copy)

                    i = i + 1
                Next

                Return True
            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="AdfStatus">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Fills AdfStatus in place. Type is required, while Open, PaperExist and TemporaryRescue
        ''' are taken only when present.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef AdfStatus As Device.AdminInfo.PartStatus.CAdfStatus) As Boolean
            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Try
                ' Type is read first, so if it has no text node, the exception is raised before
                ' any AdfStatus field changes and False is returned.
                AdfStatus.Type = doc.SelectSingleNode("//Adf/Type/text()", nsmgr).Value
                ' The optional fields select the element, not its text. Absent leaves the old
                ' value, and an empty element gives "".
                xmlNode = doc.SelectSingleNode("//Adf/Open")
                If (Not xmlNode Is Nothing) Then
                    AdfStatus.Open = xmlNode.InnerText
                End If

                xmlNode = doc.SelectSingleNode("//Adf/PaperExist")
                If (Not xmlNode Is Nothing) Then
                    AdfStatus.PaperExist = xmlNode.InnerText
                End If

                xmlNode = doc.SelectSingleNode("//Adf/TemporaryRescue")
                If (Not xmlNode Is Nothing) Then
                    AdfStatus.TemporaryRescue = xmlNode.InnerText
                End If
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="Platen">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Fills Platen in place. Open and PaperExist are required, while TemporaryRescue has a
        ''' default.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef Platen As Device.AdminInfo.PartStatus.CPlaten) As Boolean
            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = doc.SelectSingleNode("//Platen")

            Try
                ' Open is written before PaperExist is read. A message lacking PaperExist
                ' therefore returns False with Open already updated.
                Platen.Open = doc.SelectSingleNode("//Platen/Open/text()", nsmgr).Value
                Platen.PaperExist = doc.SelectSingleNode("//Platen/PaperExist/text()", nsmgr).Value
                Dim rcvNode As XmlNode
                ' A missing TemporaryRescue becomes "Off". So does an empty <TemporaryRescue/>,
                ' because it has no text node.
                rcvNode = doc.SelectSingleNode("//Platen/TemporaryRescue/text()", nsmgr)
                If Not rcvNode Is Nothing Then
                    Platen.TemporaryRescue = rcvNode.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If
                Return True
            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fills KeyDevice in place. Installed is always required, while Status and Type are
        ''' required only when the device is installed.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef KeyDevice As Device.AdminInfo.PartStatus.CKeyDevice) As Boolean

            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = doc.SelectSingleNode("//KeyDevice")
            Try
                ' If Installed has no text node, the exception is caught and False is returned,
                ' with KeyDevice unchanged.
                KeyDevice.Installed = doc.SelectSingleNode("//KeyDevice/Installed/text()", nsmgr).Value
                ' The ToUpper comparison makes "true", "True" and "TRUE" all match. Any other
                ' value, such as "false", returns True and keeps the earlier Status and Type.
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    KeyDevice.Status = doc.SelectSingleNode("//KeyDevice/Status/text()", nsmgr).Value
                    KeyDevice.Type = doc.SelectSingleNode("//KeyDevice/Type/text()", nsmgr).Value
                End If
                Return True
            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function
#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="Hdd">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Fills Hdd in place. Exist is required, while Status and TemporaryRescue are optional.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef Hdd As Device.AdminInfo.PartStatus.CHdd) As Boolean

            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = doc.SelectSingleNode("//Hdd")

            Try
                ' A missing Exist text ends the method with False before the optional fields are
                ' read.
                Hdd.Exist = doc.SelectSingleNode("//Hdd/Exist/text()", nsmgr).Value

                ' These reads use InnerText on the element. Absent keeps the earlier value, and an
                ' empty element gives "".
                xmlnode = doc.SelectSingleNode("//Hdd/Status")
                If (Not xmlnode Is Nothing) Then
                    Hdd.Status = xmlnode.InnerText
                End If

                xmlnode = doc.SelectSingleNode("//Hdd/TemporaryRescue")
                If (Not xmlnode Is Nothing) Then
                    Hdd.TemporaryRescue = xmlnode.InnerText
                End If
                Return True
            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

#Region "概要"
        ''' <summary>
        ''' </summary>
        ''' <param name="xmlMessage">設定値の入っているXMLメッセージ</param>
        ''' <param name="Rds">各設定オブジェクト</param>
        ''' --------------------------------------------------------------
        ''' <summary>
        ''' <returns>True：成功/False：失敗</returns>
        ''' --------------------------------------------------------------
        ''' <remarks></remarks>
        ''' </summary>
#End Region
        ''' <summary>
        ''' Fills Rds in place from two required values.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, _
                                          ByVal MessageNamespace As String, _
                                          ByRef Rds As Device.AdminInfo.PartStatus.CRds) As Boolean

            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlnode As XmlNode = doc.SelectSingleNode("//Rds")
            Try
                ' Modem is written before Controller is read. Without a Controller text, False is
                ' returned with Modem already changed.
                Rds.Modem = doc.SelectSingleNode("//Rds/Modem/text()", nsmgr).Value
                Rds.Controller = doc.SelectSingleNode("//Rds/Controller/text()", nsmgr).Value
                Return True
            Catch ex As Exception
                xmlnode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 共有ファイル設定の情報の設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="BoxConfigurationInfo"></param>
        ''' <returns></returns>
        ''' <remarks>2010/06/17 Add</remarks>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, _
                                                   ByVal MessageNamespace As String,
                                                   ByRef BoxConfigurationInfo As Device.Box.CBoxConfigurationInfo) As Boolean


            ' Reads the maximum and current box counts for the bulletin board, relay and user box
            ' configurations.
            Dim doc As New XmlDocument()
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            '名前空間の定義
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' The With target is evaluated once, and all six values are required. The first
                ' missing text node raises the exception, and the values assigned before it remain
                ' set.
                With BoxConfigurationInfo.BoxConfiguration
                    .BulletinBoard.MaxNumberOfBox = doc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
                    .BulletinBoard.NumberOfBox = doc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", nsmgr).Value
                    .Relay.MaxNumberOfBox = doc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
                    .Relay.NumberOfBox = doc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", nsmgr).Value
                    .User.MaxNumberOfBox = doc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
                    .User.NumberOfBox = doc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", nsmgr).Value
                End With
            Catch e As Exception
                Return False
            End Try
            ' This line is reached only when all six reads succeed, since the Catch returns False
            ' first.
            Return True

        End Function

#End Region


    End Class

End Namespace
