' Shared parsers that turn one XML response string into device data objects: weekly and learning
' timers, monthly working days, feed, output and toner trays, ADF, platen, key device, HDD, Rds
' and box counts. Each function loads the string into its own XmlDocument, finds elements with
' paths that start with //, so matches anywhere in the document count, and writes the text values
' into the object passed ByRef. The functions share no state and can be called in any order. Each
' returns True when its reads finish and False when an exception inside its Try is caught. Values
' written before a failure stay in the target, and exceptions raised before the Try, such as from
' LoadXml on malformed XML, reach the caller.
Imports System.Windows.Forms
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace Utility

    Partial Public Class CMessageUtility

#Region " Create Data From Xml Message "
#Region "PrintJobList"

#Region "ScheduleSetting"

        ''' <summary>
        ''' Fills WeeklyTimer in place, so the caller's object must not be Nothing, nor its
        ''' LunchTime, OverTime or LearningSetting. The reads before the Try have no handler. If a
        ''' required text node is missing, SelectSingleNode returns Nothing and .Value throws to the
        ''' caller instead of giving False.
        ''' </summary>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As CWeeklyTimer) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            WeeklyTimer.Enable = doc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsMgr).Value
            ' OffPowerMode is optional and is read through the element's InnerText. An empty
            ' element yields an empty string, while an absent one leaves the property at its
            ' previous value.
            node = doc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            If (Not (node Is Nothing)) Then
                WeeklyTimer.OffPowerMode = node.InnerText
            End If
            ' LunchTime Enable, the four LunchTime clock values and OverTime Enable are all
            ' required. Each one takes the first match anywhere in the document because of the
            ' leading //.
            WeeklyTimer.LunchTime.Enable = doc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OffTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OffTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OnTime.Hour = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OnTime.Minute = doc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsMgr).Value
            WeeklyTimer.OverTime.Enable = doc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsMgr).Value
            ' Password follows the same optional InnerText rule as OffPowerMode.
            node = doc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If (Not (node Is Nothing)) Then
                WeeklyTimer.OverTime.Password = node.InnerText
            End If
            Try
                Dim nodelist As XmlNodeList
                Dim weeklySetting As CWeeklyTimerSetting
                Dim learnTimer As CLearningTimer

                ' WeeklyTimerSetting
                nodelist = doc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                ' A new collection drops any settings left from an earlier call. If a later read
                ' in this Try fails, the caller keeps this partly filled list and gets False.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New CWeeklyTimerSettingCollection
                ' No WeeklyTimerSetting elements gives an empty collection rather than an error.
                For Each xn As XmlNode In nodelist
                    node = xn
                    weeklySetting = New CWeeklyTimerSetting()
                    ' Each path is relative to xn, so every value comes from this WeeklyTimerSetting.
                    ' An empty or missing child gives an empty value for that field only.
                    weeklySetting.Enable = isNullStr(xn.SelectSingleNode("Enable/text()"))
                    weeklySetting.Week = isNullStr(xn.SelectSingleNode("Week/text()"))
                    weeklySetting.OnTime.Hour = isNullStr(xn.SelectSingleNode("OnTime/Hour/text()"))
                    weeklySetting.OnTime.Minute = isNullStr(xn.SelectSingleNode("OnTime/Minute/text()"))
                    weeklySetting.OffTime.Hour = isNullStr(xn.SelectSingleNode("OffTime/Hour/text()"))
                    weeklySetting.OffTime.Minute = isNullStr(xn.SelectSingleNode("OffTime/Minute/text()"))

                    ' The result of Copy() is stored rather than weeklySetting itself, and a fresh
                    ' weeklySetting is created on each pass.
                    WeeklyTimer.WeeklyTimerSettingList.Add(weeklySetting.Copy())
                Next

                ' The two branches set different properties. A missing Enable text clears
                ' IsEnable, while a present one is stored as text through Enable.
                node = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsMgr)
                If node Is Nothing Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = node.Value
                End If

                ' An element that is absent gives "1". So does an empty <AutoAdjustmentLevel/>,
                ' since it has no text() child.
                node = doc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsMgr)
                If node Is Nothing Then
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = node.Value
                End If
                ' LearningTimerList
                nodelist = doc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                ' The timer list is found under any LearningSetting in the document, not only the
                ' one inside WeeklyTimer. Like the weekly settings, it replaces the earlier list.
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New CLearningTimerListCollection
                learnTimer = Nothing
                For Each xn As XmlNode In nodelist
                    node = xn
                    learnTimer = New CLearningTimer()

                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    node = xn.SelectSingleNode("Week/text()", nsMgr)
                    ' Example: a LearningTimer holding only OnTime/Hour 7 becomes Sun, on at 7:0
                    ' and off at 0:0.
                    If node Is Nothing Then
                        learnTimer.Week = "Sun"
                    Else
                        learnTimer.Week = node.Value
                    End If

                    node = xn.SelectSingleNode("OnTime/Hour/text()", nsMgr)
                    If node Is Nothing Then
                        learnTimer.OnTime.Hour = "0"
                    Else
                        learnTimer.OnTime.Hour = node.Value
                    End If

                    node = xn.SelectSingleNode("OnTime/Minute/text()", nsMgr)
                    If node Is Nothing Then
                        learnTimer.OnTime.Minute = "0"
                    Else
                        learnTimer.OnTime.Minute = node.Value
                    End If

                    node = xn.SelectSingleNode("OffTime/Hour/text()", nsMgr)
                    If node Is Nothing Then
                        learnTimer.OffTime.Hour = "0"
                    Else
                        learnTimer.OffTime.Hour = node.Value
                    End If

                    node = xn.SelectSingleNode("OffTime/Minute/text()", nsMgr)
                    If node Is Nothing Then
                        learnTimer.OffTime.Minute = "0"
                    Else
                        learnTimer.OffTime.Minute = node.Value
                    End If


                    ' Only the Copy() of each timer enters the list, in document order.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(learnTimer.Copy())
                Next
                ' Reached only after both lists are fully rebuilt.
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Appends one CWorkingDay per WorkingDay element to the caller's existing
        ''' WorkingDaySettingList. That list must already exist and is not cleared first, so
        ''' repeated calls add up. Year and Month come from the first such elements anywhere in the
        ''' document and are stamped on every day. They are read before the Try, so if either is
        ''' missing the exception reaches the caller.
        ''' </summary>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As CWorkingDaySetting) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode = Nothing
            Dim workingDaySet As CWorkingDay
            Dim year As String = ""
            Dim month As String = ""
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            'Add 2009-12-25
            node = doc.SelectSingleNode("//Year")
            year = doc.SelectSingleNode("//Year/text()").Value
            node = doc.SelectSingleNode("//Month")
            month = doc.SelectSingleNode("//Month/text()").Value
            'add end 2009-12-25

            Try
                Dim nodelist As XmlNodeList
                Dim cnt As Integer = 0
                nodelist = doc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each xn As XmlNode In nodelist
                    ' A path starting with // searches the whole document, not just xn, so cnt
                    ' picks entries by position. Example: with three WorkingDay elements, the
                    ' second pass (cnt 1) takes the second Enable and the second Day text in
                    ' document order. The values line up only while every WorkingDay has exactly
                    ' one non-empty Enable and Day. When Item(cnt) runs past the end it returns
                    ' Nothing, .Value throws, and the method returns False.
                    workingDaySet = New CWorkingDay()
                    workingDaySet.Year = year
                    workingDaySet.Month = month
                    '2017-10-05 add for 曜日に日付が誤表示の不具合対応の対策  Start
                    workingDaySet.Enable = xn.SelectNodes("//WorkingDay/Enable/text()").Item(cnt).Value
                    '2017-10-05 add for 曜日に日付が誤表示の不具合対応の対策  End
                    workingDaySet.Day = xn.SelectNodes("//WorkingDay/Day/text()").Item(cnt).Value

                    WorkingDaySetting.WorkingDaySettingList.Add(workingDaySet.Copy())
                    ' cnt is the index of the current WorkingDay for the positional lookups above.
                    cnt = cnt + 1
                Next

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
#End Region 'End ScheduleSetting

#Region "DevicePartsStatus"
        ''' <summary>
        ''' Rebuilds FeedTrayStatusList as a new list and assigns it to the caller's variable.
        ''' Each field is read from its own tray. On failure the caller
        ''' holds the entries read so far.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As CFeedTrayStatusList) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                Dim nodelist As XmlNodeList
                Dim FeedTrayStatus As CFeedTrayStatus
                Dim cnt As Integer = 0
                nodelist = doc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                ' Reassigning the ByRef parameter points the caller's variable at a fresh list.
                ' The list object the caller held before is left as it was.
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New CFeedTrayStatusList
                For Each xn As XmlNode In nodelist
                    FeedTrayStatus = New CFeedTrayStatus()
                    FeedTrayStatus.Name = isNullStr(xn.SelectSingleNode("Name/text()", nsMgr))
                    ' For 2nd solution
                    FeedTrayStatus.PaperStatus = isNullStr(xn.SelectSingleNode("PaperStatus/text()", nsMgr))
                    ' 2nd solution Add End
                    FeedTrayStatus.PaperType = isNullStr(xn.SelectSingleNode("PaperType/text()", nsMgr))
                    FeedTrayStatus.Remain = isNullStr(xn.SelectSingleNode("Remain/text()", nsMgr))
                    FeedTrayStatus.TemporaryRescue = isNullStr(xn.SelectSingleNode("TemporaryRescue/text()", nsMgr))
                    FeedTrayStatus.Type = isNullStr(xn.SelectSingleNode("Type/text()", nsMgr))

                    ' These paths go one level down inside this tray, so SizeCode and
                    ' FeedDirection belong to the same FeedTrayStatus as its Name.
                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(xn.SelectSingleNode("PaperSize/SizeCode/text()", nsMgr))
                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(xn.SelectSingleNode("PaperSize/FeedDirection/text()", nsMgr))

                    FeedTrayStatusList.Add(FeedTrayStatus.Copy())
                    cnt = cnt + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Works like the feed tray parser. The caller's variable gets a new list with one entry
        ''' per OutputTrayStatus element, and Status and Type are read relative to that element. No
        ''' matching elements give an empty list and True.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As COutputTrayStatusList) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            Dim year As String = ""
            Dim month As String = ""
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Try
                Dim nodelist As XmlNodeList
                Dim outputTrayStatus As COutputTray
                Dim cnt As Integer = 0
                nodelist = doc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New COutputTrayStatusList
                For Each xn As XmlNode In nodelist
                    outputTrayStatus = New COutputTray()
                    outputTrayStatus.Status = isNullStr(xn.SelectSingleNode("Status/text()", nsMgr))
                    outputTrayStatus.Type = isNullStr(xn.SelectSingleNode("Type/text()", nsMgr))

                    OutputTrayStatusList.Add(outputTrayStatus.Copy())
                    cnt = cnt + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Gives the caller a new list with one entry per TonerStatus element under
        ''' Toner/TonerStatusList.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As CTonerStatusList) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            TonerStatusList = Nothing
            Try
                Dim nodelist As XmlNodeList
                Dim tonerStatus As CTonerStatus
                Dim cnt As Integer = 0
                nodelist = doc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New CTonerStatusList
                For Each xn As XmlNode In nodelist
                    tonerStatus = New CTonerStatus
                    ' Unlike the tray parsers, each value comes from a document-wide list of all
                    ' TonerStatus children, indexed by cnt, because a path starting with //
                    ' ignores xn as its context. Example: with two toners, pass 1 takes the second
                    ' Color text in the document. Each TonerStatus must hold every field for the
                    ' values to line up. Item(cnt) past the end returns Nothing, which is then
                    ' handed to isNullStr.
                    tonerStatus.Color = isNullStr(xn.SelectNodes("//TonerStatus/Color/text()", nsMgr).Item(cnt))
                    tonerStatus.Exist = isNullStr(xn.SelectNodes("//TonerStatus/Exist/text()", nsMgr).Item(cnt))
                    tonerStatus.LevelPer = isNullStr(xn.SelectNodes("//TonerStatus/LevelPer/text()", nsMgr).Item(cnt))
                    tonerStatus.Status = isNullStr(xn.SelectNodes("//TonerStatus/Status/text()", nsMgr).Item(cnt))
                    tonerStatus.TemporaryRescue = isNullStr(xn.SelectNodes("//TonerStatus/TemporaryRescue/text()", nsMgr).Item(cnt))
                    ' The Copy of each toner is added in document order.
                    TonerStatusList.Add(tonerStatus.Copy)
                    cnt = cnt + 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Only Type is required. A missing Type throws inside the Try before anything is written,
        ''' so AdfStatus stays unchanged and the method returns False. Open, PaperExist and
        ''' TemporaryRescue are taken from the element's InnerText when present and otherwise keep
        ''' their previous values.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As CAdfStatus) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                AdfStatus.Type = doc.SelectSingleNode("//Adf/Type/text()", nsMgr).Value
                'RESPONSE  CA-08 : Only "Type" is displayed  >>>
                node = doc.SelectSingleNode("//Adf/Open")
                If (Not (node Is Nothing)) Then
                    AdfStatus.Open = node.InnerText
                End If
                node = doc.SelectSingleNode("//Adf/PaperExist")
                If (Not (node Is Nothing)) Then
                    AdfStatus.PaperExist = node.InnerText
                End If
                'RESPONSE  CA-08 : Only "Type" is displayed <<<
                node = doc.SelectSingleNode("//Adf/TemporaryRescue")
                If Not (node Is Nothing) Then
                    AdfStatus.TemporaryRescue = node.InnerText
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Open and PaperExist are required. If only PaperExist is absent, Open has already been
        ''' written when False is returned.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As CPlaten) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            node = doc.SelectSingleNode("//Platen")
            Try
                Platen.Open = doc.SelectSingleNode("//Platen/Open/text()", nsMgr).Value
                Platen.PaperExist = doc.SelectSingleNode("//Platen/PaperExist/text()", nsMgr).Value

                Dim temporaryRescue As XmlNode
                temporaryRescue = doc.SelectSingleNode("//Platen/TemporaryRescue/text()", nsMgr)
                ' TemporaryRescue becomes "Off" when the element is absent and also when it is
                ' empty, since an empty element has no text() child. Unlike in the Adf and Hdd
                ' parsers, the old value is never kept.
                If temporaryRescue IsNot Nothing Then
                    Platen.TemporaryRescue = temporaryRescue.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Installed is required. It is upper-cased before the comparison, so "true" and "True"
        ''' both lead to reading Status and Type, which are then required too. Any other value, such
        ''' as "false", skips them and leaves their previous values in KeyDevice.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As CKeyDevice) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            node = doc.SelectSingleNode("//KeyDevice")
            Try
                KeyDevice.Installed = doc.SelectSingleNode("//KeyDevice/Installed/text()", nsMgr).Value
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    KeyDevice.Status = doc.SelectSingleNode("//KeyDevice/Status/text()", nsMgr).Value
                    KeyDevice.Type = doc.SelectSingleNode("//KeyDevice/Type/text()", nsMgr).Value
                End If
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Exist is required, and a missing one gives False. Status and TemporaryRescue are
        ''' optional InnerText reads, handled the same way as in the Adf parser.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As CHdd) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            node = doc.SelectSingleNode("//Hdd")
            Try
                Hdd.Exist = doc.SelectSingleNode("//Hdd/Exist/text()", nsMgr).Value

                'RESPONSE  CA-08 ：
                node = doc.SelectSingleNode("//Hdd/Status")
                If (Not (node Is Nothing)) Then
                    Hdd.Status = node.InnerText
                End If
                node = doc.SelectSingleNode("//Hdd/TemporaryRescue")
                If (Not (node Is Nothing)) Then
                    Hdd.TemporaryRescue = node.InnerText
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Modem and Controller are both required. If only Controller is absent, Modem has already
        ''' been written when False is returned.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As CRds) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            Dim node As XmlNode
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            node = doc.SelectSingleNode("//Rds")
            Try
                Rds.Modem = doc.SelectSingleNode("//Rds/Modem/text()", nsMgr).Value
                Rds.Controller = doc.SelectSingleNode("//Rds/Controller/text()", nsMgr).Value
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function
#End Region 'End DevicePartsStatus


#End Region 'End PrintJobList

#Region "BoxConfigurationInfo"
        ''' <summary>
        ''' Reads the maximum and current box counts for bulletin board, relay and user boxes into
        ''' BoxConfigurationInfo.BoxConfiguration. Its BulletinBoard, Relay and User members must
        ''' exist. All six values are required, and the first missing one ends the With block with
        ''' False while keeping the values assigned before it.
        ''' </summary>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As CBoxConfigurationInfo) As Boolean
            Dim doc As New XmlDocument()
            Dim nsMgr As XmlNamespaceManager
            doc.LoadXml(xmlMessage)
            nsMgr = New XmlNamespaceManager(doc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Try
                With BoxConfigurationInfo.BoxConfiguration
                    .BulletinBoard.MaxNumberOfBox = doc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .BulletinBoard.NumberOfBox = doc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                    .Relay.MaxNumberOfBox = doc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .Relay.NumberOfBox = doc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                    .User.MaxNumberOfBox = doc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .User.NumberOfBox = doc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                End With
            Catch ex As Exception
                Return False
            End Try

            ' Reached only when every read in the Try succeeded.
            Return True
        End Function
#End Region

#End Region

    End Class

End Namespace
