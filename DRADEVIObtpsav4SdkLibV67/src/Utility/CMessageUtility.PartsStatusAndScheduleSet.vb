' Parses XML messages about device settings and parts status into data objects that the caller
' passes by reference, with one Shared function per object. Every function loads the string into
' an XmlDocument, registers MessageNamespace under the prefix m, and then copies text found by
' XPath into the target's properties or into a newly built list of copied entries. None of the
' paths use the m prefix, so they match only elements that have no namespace URI. Option Strict
' Off lets these text values be assigned to properties of other types, with the conversion done at
' run time. Each function returns True when its Try block finishes and False when an exception is
' caught there, while LoadXml and any read placed before the Try throw to the caller instead; the
' functions share no state and can be called in any order.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.Utility

Namespace Utility
Partial Public Class CMessageUtility


    ''' <summary>
    ''' WeeklyTimerセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="WeeklyTimer">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    ''' <remarks>意味的な検証は行わず</remarks>
    Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

        ' xmlDoc is local to each call, so every parse starts from a new document built only from
        ' xmlMessage.
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager
        Dim wts As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
        Dim wts_list As System.Xml.XmlNodeList

        ' LoadXml is outside the Try, so malformed or empty XML raises an exception to the caller
        ' instead of returning False.
        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' Enable, the four LunchTime times and OverTime Enable are required. If one is missing,
        ' SelectSingleNode returns Nothing and .Value throws, and because this runs before the Try
        ' the exception escapes instead of giving False.
        WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsmgr).Value

        Dim nd As System.Xml.XmlNode
        ' OffPowerMode is optional: when the element is absent, the property keeps the value it
        ' had on entry. InnerText takes the text of the element and of any descendants.
        nd = xmlDoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
        If nd IsNot Nothing Then WeeklyTimer.OffPowerMode = nd.InnerText

        ' The lunch times are copied as four separate text values, and nothing here checks their
        ' order or whether the hours and minutes are in range.
        WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsmgr).Value
        WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsmgr).Value

        WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsmgr).Value
        ' Password uses the same optional pattern and is assigned only when the element exists.
        nd = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
        If nd IsNot Nothing Then WeeklyTimer.OverTime.Password = nd.InnerText

        Dim wt As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLearningTimer
        Dim nl As System.Xml.XmlNodeList
        Dim n1, n2, n3 As System.Xml.XmlNode

        Try
            ' Only WeeklyTimerSetting elements inside a WeeklyTimerSettingList that is a child of
            ' some WeeklyTimer element are read, in document order.
            wts_list = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
            WeeklyTimer.WeeklyTimerSettingList = Nothing
            ' The list is rebuilt instead of appended to, so entries from an earlier call are
            ' dropped. A message with no WeeklyTimerSetting elements leaves an empty collection,
            ' not Nothing.
            WeeklyTimer.WeeklyTimerSettingList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            For Each n2 In wts_list
                nd = n2
                ' A new object is built for each element, and the list receives the result of its
                ' Copy method, not wts itself.
                wts = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                ' An empty or missing child gives an empty value for that field only.
                wts.Enable = isNullStr(n2.SelectSingleNode("Enable/text()"))
                wts.Week = isNullStr(n2.SelectSingleNode("Week/text()"))
                wts.OnTime.Hour = isNullStr(n2.SelectSingleNode("OnTime/Hour/text()"))
                wts.OnTime.Minute = isNullStr(n2.SelectSingleNode("OnTime/Minute/text()"))
                wts.OffTime.Hour = isNullStr(n2.SelectSingleNode("OffTime/Hour/text()"))
                wts.OffTime.Minute = isNullStr(n2.SelectSingleNode("OffTime/Minute/text()"))
                WeeklyTimer.WeeklyTimerSettingList.Add(wts.Copy())
            Next

            '学習のON/OFF
            n1 = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsmgr)
            ' When there is no LearningSetting Enable text, the code sets IsEnable to False. When
            ' the text exists, it goes to Enable instead, so the two branches write different
            ' properties.
            If n1 Is Nothing Then
                WeeklyTimer.LearningSetting.IsEnable = False
            Else
                WeeklyTimer.LearningSetting.Enable = n1.Value
            End If

            '学習　実行レベル設定
            n1 = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsmgr)
            ' A missing AutoAdjustmentLevel defaults to the string 1.
            If n1 Is Nothing Then
                WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
            Else
                WeeklyTimer.LearningSetting.AutoAdjustmentLevel = n1.Value
            End If


            ' This path is not anchored under WeeklyTimer, so LearningTimer elements under any
            ' LearningSetting in the document are collected.
            nl = xmlDoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
            WeeklyTimer.LearningSetting.LearningTimerList = Nothing
            ' Like the setting list, the timer list is replaced on every call, so afterwards it
            ' holds only the timers found in this message.
            WeeklyTimer.LearningSetting.LearningTimerList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection
            wt = Nothing
            For Each n3 In nl
                nd = n3
                wt = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CLearningTimer
                ' Each value is read from this timer's own element. A value the timer lacks
                ' falls back to the default below instead of failing.
                n1 = n3.SelectSingleNode("Week/text()", nsmgr)
                ' Example: a LearningTimer that contains only Week Mon and OnTime Hour 8 yields
                ' Week Mon, OnTime 8 and 0, and OffTime 0 and 0.
                If n1 Is Nothing Then
                    wt.Week = "Sun"
                Else
                    wt.Week = n1.Value
                End If

                n1 = n3.SelectSingleNode("OnTime/Hour/text()", nsmgr)
                If n1 Is Nothing Then
                    wt.OnTime.Hour = "0"
                Else
                    wt.OnTime.Hour = n1.Value
                End If

                n1 = n3.SelectSingleNode("OnTime/Minute/text()", nsmgr)
                If n1 Is Nothing Then
                    wt.OnTime.Minute = "0"
                Else
                    wt.OnTime.Minute = n1.Value
                End If

                n1 = n3.SelectSingleNode("OffTime/Hour/text()", nsmgr)
                If n1 Is Nothing Then
                    wt.OffTime.Hour = "0"
                Else
                    wt.OffTime.Hour = n1.Value
                End If

                n1 = n3.SelectSingleNode("OffTime/Minute/text()", nsmgr)
                If n1 Is Nothing Then
                    wt.OffTime.Minute = "0"
                Else
                    wt.OffTime.Minute = n1.Value
                End If

                ' Timers are appended in the order SelectNodes returned them.
                WeeklyTimer.LearningSetting.LearningTimerList.Add(wt.Copy())
            Next

            ' True is returned only after both lists are complete. If an exception is caught
            ' partway through, the result is False, but WeeklyTimer already holds the scalar
            ' fields set above and any entries added so far.
            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' WorkingDaySetting
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="WorkingDaySetting">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager
        Dim wd As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWorkingDay
        Dim lnl As System.Xml.XmlNodeList
        Dim n As System.Xml.XmlNode
        Dim nm As String = ""
        Dim yr As String = ""

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        'Year
        n = xmlDoc.SelectSingleNode("//Year")
        ' Year and Month come from the first such elements anywhere in the document. Both are
        ' required, and because they are read before the Try, a missing one throws to the caller.
        yr = xmlDoc.SelectSingleNode("//Year/text()").Value

        'Month
        n = xmlDoc.SelectSingleNode("//Month")
        nm = xmlDoc.SelectSingleNode("//Month/text()").Value

        Dim i As Integer
        Try
            i = 0
            lnl = xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")
            For Each n In lnl
                wd = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CWorkingDay
                ' Every entry built from one message gets the same Year and Month, the ones read
                ' above.
                wd.Year = yr
                wd.Month = nm
                '定時制御
                wd.Enable = n.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                'カウンタリセット実行日
                wd.Day = n.SelectNodes("//WorkingDay/Day/text()").Item(i).Value
                ' Unlike the other list readers, this one appends to the caller's existing
                ' WorkingDaySettingList and never replaces it, so calling twice with the same
                ' message doubles the entries.
                WorkingDaySetting.WorkingDaySettingList.Add(wd.Copy())
                ' i pairs the current WorkingDay with the i-th Enable and Day text. Those paths
                ' start with //, so they search the whole document rather than n, and the pairing
                ' holds only when every WorkingDay has exactly one of each. Example: with three
                ' WorkingDay elements where the second lacks Enable, the second entry gets the
                ' third Enable. On the third pass Item(2) is Nothing, so .Value throws and False
                ' is returned after two entries were already added.
                i += 1
            Next
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' FeedTrayStatusセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="FeedTrayStatusList">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager
        Dim fts As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CFeedTrayStatus
        Dim ftsl As System.Xml.XmlNodeList

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim i As Integer
        Dim n As System.Xml.XmlNode

        Try
            i = 0
            ' The paths inside the loop are relative, so each one reads the current FeedTrayStatus
            ' element's own children, and a missing child affects only that tray.
            ftsl = xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
            FeedTrayStatusList = Nothing
            ' The ByRef parameter now points at a new list, so the caller's variable refers to it
            ' even if a later step fails. The previous list object is not modified.
            FeedTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CFeedTrayStatusList
            For Each n In ftsl
                fts = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CFeedTrayStatus
                'トレイ名称
                fts.Name = isNullStr(n.SelectSingleNode("Name/text()", nsmgr))
                'トレイ状態
                fts.PaperStatus = isNullStr(n.SelectSingleNode("PaperStatus/text()", nsmgr))
                '適用用紙タイプID
                fts.PaperType = isNullStr(n.SelectSingleNode("PaperType/text()", nsmgr))
                '残量
                fts.Remain = isNullStr(n.SelectSingleNode("Remain/text()", nsmgr))
                '補修設定
                fts.TemporaryRescue = isNullStr(n.SelectSingleNode("TemporaryRescue/text()", nsmgr))
                '種類
                fts.Type = isNullStr(n.SelectSingleNode("Type/text()", nsmgr))
                '用紙サイズ
                fts.PaperSize.SizeCode = isNullStr(n.SelectSingleNode("PaperSize/SizeCode/text()", nsmgr))
                '原稿給紙方向
                fts.PaperSize.FeedDirection = isNullStr(n.SelectSingleNode("PaperSize/FeedDirection/text()", nsmgr))
                ' Trays are added in document order, one copied entry per FeedTrayStatus.
                FeedTrayStatusList.Add(fts.Copy())
                i += 1
            Next
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' OutputTrayStatusセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="OutputTrayStatusList">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager
        Dim ots As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.COutputTray
        Dim otsl As System.Xml.XmlNodeList

        Dim nm As String = ""
        Dim yr As String = ""

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim i As Integer
        Dim n As System.Xml.XmlNode

        Try
            i = 0
            ' Only Status and Type are read from each OutputTrayStatus; its other children are
            ' ignored.
            otsl = xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
            OutputTrayStatusList = Nothing
            ' As with the feed trays, the caller's reference is replaced by a new list at this
            ' point.
            OutputTrayStatusList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.COutputTrayStatusList
            For Each n In otsl
                ots = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.COutputTray
                'ステータス
                ots.Status = isNullStr(n.SelectSingleNode("Status/text()", nsmgr))
                ots.Type = isNullStr(n.SelectSingleNode("Type/text()", nsmgr))
                ' Each tray adds one copied entry, in document order.
                OutputTrayStatusList.Add(ots.Copy())
                i += 1
            Next
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' TonerStatusセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="TonerStatusList">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager
        Dim ts As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CTonerStatus
        Dim tst As System.Xml.XmlNodeList

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' The caller's reference is cleared before the Try and replaced by a new list inside it.
        ' After any return it therefore refers either to Nothing or to this call's list.
        TonerStatusList = Nothing
        Dim i As Integer
        Dim n As System.Xml.XmlNode

        Try
            i = 0
            ' The rows come from TonerStatus elements that sit under Toner/TonerStatusList.
            tst = xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
            TonerStatusList = Nothing
            TonerStatusList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CTonerStatusList
            For Each n In tst
                ts = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CTonerStatus
                ' Unlike the relative reads for the tray lists, these paths start with // and
                ' search the whole document, and Item(i) then picks by position. This assumes that
                ' field i belongs to TonerStatus i. A TonerStatus with no Color shifts the later
                ' colors up by one: with A (Color K), B (none) and C (Color C), B receives C, and
                ' C receives Item(2), which is Nothing and is passed to isNullStr. TonerStatus
                ' elements outside Toner/TonerStatusList are also counted.
                ts.Color = isNullStr(n.SelectNodes("//TonerStatus/Color/text()", nsmgr).Item(i))
                ts.Exist = isNullStr(n.SelectNodes("//TonerStatus/Exist/text()", nsmgr).Item(i))
                ts.LevelPer = isNullStr(n.SelectNodes("//TonerStatus/LevelPer/text()", nsmgr).Item(i))
                ts.Status = isNullStr(n.SelectNodes("//TonerStatus/Status/text()", nsmgr).Item(i))
                ts.TemporaryRescue = isNullStr(n.SelectNodes("//TonerStatus/TemporaryRescue/text()", nsmgr).Item(i))
                TonerStatusList.Add(ts.Copy())
                ' i advances once per TonerStatus in step with the For Each, which keeps the
                ' positional pairing above aligned.
                i += 1
            Next
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' AdfStatusセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="AdfStatus">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CAdfStatus) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim n As System.Xml.XmlNode
        Try
            ' Type is required. This read is inside the Try, so a missing Type gives False instead
            ' of an exception, and nothing has been assigned yet.
            AdfStatus.Type = xmlDoc.SelectSingleNode("//Adf/Type/text()", nsmgr).Value
            ' Open, PaperExist and TemporaryRescue are optional. Each is assigned from InnerText
            ' only when its element exists and is otherwise left as it was.
            n = xmlDoc.SelectSingleNode("//Adf/Open")
            If n IsNot Nothing Then
                AdfStatus.Open = n.InnerText
            End If
            n = xmlDoc.SelectSingleNode("//Adf/PaperExist")
            If n IsNot Nothing Then
                AdfStatus.PaperExist = n.InnerText
            End If
            n = xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
            If n IsNot Nothing Then
                AdfStatus.TemporaryRescue = n.InnerText
            End If
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Platenセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="Platen">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CPlaten) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim n As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Platen")
        Try
            ' Open and PaperExist are required. A missing one throws inside the Try and gives
            ' False, possibly after Open has already been set.
            Platen.Open = xmlDoc.SelectSingleNode("//Platen/Open/text()", nsmgr).Value
            Platen.PaperExist = xmlDoc.SelectSingleNode("//Platen/PaperExist/text()", nsmgr).Value
            Dim wn As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Platen/TemporaryRescue/text()", nsmgr)
            ' A missing TemporaryRescue is written as Off instead of being left unchanged, unlike
            ' the optional fields of Adf and Hdd.
            If wn IsNot Nothing Then
                Platen.TemporaryRescue = wn.Value
            Else
                '補修設定
                Platen.TemporaryRescue = "Off"
            End If
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' KeyDeviceセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="KeyDevice">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CKeyDevice) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim n As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//KeyDevice")
        Try
            ' Installed is required in every message, and a missing one gives False.
            KeyDevice.Installed = xmlDoc.SelectSingleNode("//KeyDevice/Installed/text()", nsmgr).Value
            ' Installed is compared after ToUpper, so true counts in any letter case. Only then
            ' are Status and Type read, and both are then required; for any other Installed value
            ' they keep their previous values.
            If KeyDevice.Installed.ToUpper = "TRUE" Then
                KeyDevice.Status = xmlDoc.SelectSingleNode("//KeyDevice/Status/text()", nsmgr).Value
                KeyDevice.Type = xmlDoc.SelectSingleNode("//KeyDevice/Type/text()", nsmgr).Value
            End If
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Hddセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="Hdd">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CHdd) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim n As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Hdd")
        Try
            ' Exist is required. Status and TemporaryRescue below are optional and keep their
            ' prior values when their elements are absent.
            Hdd.Exist = xmlDoc.SelectSingleNode("//Hdd/Exist/text()", nsmgr).Value
            n = xmlDoc.SelectSingleNode("//Hdd/Status")
            If n IsNot Nothing Then
                Hdd.Status = n.InnerText
            End If
            n = xmlDoc.SelectSingleNode("//Hdd/TemporaryRescue")
            If n IsNot Nothing Then
                Hdd.TemporaryRescue = n.InnerText
            End If
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rdsセット
    ''' </summary>
    ''' <param name="xmlMessage">設定値XML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="Rds">設定値</param>
    ''' <returns>解析結果　True:成功　False:失敗</returns>
    Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.PartStatus.CRds) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim n As System.Xml.XmlNode = xmlDoc.SelectSingleNode("//Rds")
        Try
            ' Both Modem and Controller are required. If Controller is missing, False is returned
            ' after Modem has already been set.
            Rds.Modem = xmlDoc.SelectSingleNode("//Rds/Modem/text()", nsmgr).Value
            Rds.Controller = xmlDoc.SelectSingleNode("//Rds/Controller/text()", nsmgr).Value
            Return True

        Catch ex As Exception
            n = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the bulletin-board, relay and user box counts of BoxConfigurationInfo, each with a
    ''' maximum and a current number. All six values are required, and a missing one ends the With
    ''' block with False while keeping the values assigned before it. LoadXml is outside the Try
    ''' here as well.
    ''' </summary>
    Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CBoxConfigurationInfo) As Boolean
        Dim xmlDoc As New System.Xml.XmlDocument
        Dim nsmgr As System.Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        nsmgr = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' The With target is evaluated once, so all six assignments go to the same
            ' BoxConfiguration object.
            With BoxConfigurationInfo.BoxConfiguration
                .BulletinBoard.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
                .BulletinBoard.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", nsmgr).Value
                .Relay.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
                .Relay.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", nsmgr).Value
                .User.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
                .User.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", nsmgr).Value
            End With
        Catch ex As Exception
            Return False
        End Try
        ' True is returned after End Try, which is reached only when no exception was caught.
        Return True

    End Function

End Class
End Namespace
