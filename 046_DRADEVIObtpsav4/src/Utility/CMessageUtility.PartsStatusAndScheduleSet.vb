' Reads admin-setting and device-status XML messages into the program's data objects, with one
' shared function per message section. Each function loads the message string into its own new
' XmlDocument, registers the given namespace under the prefix m, and then pulls values out with
' XPath queries. It writes them into the ByRef object or list it was given, returning False when
' an exception arises inside its Try block. The functions share no state, so they can be called in
' any order. Single-value sections mix required reads, where a missing node raises an exception,
' with optional reads that keep the prior value or apply a default. List sections build one item
' for each matching element and add it to a collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Admin"
        ''' <summary>
        '''   Read the weekly timer setting from the message
        ''' </summary>
        Public Shared Function SetWeeklyTimer(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WeeklyTimer As Device.AdminSetting.Permanent.CWeeklyTimer) As Boolean

            ' The message is parsed before the Try block, so malformed XML raises an exception to
            ' the caller instead of returning False. The same holds in every function below.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNodeList As XmlNodeList
            Dim WeeklyTimerSetting As Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

            ' Enable, the four LunchTime values and OverTime.Enable are required and are read
            ' outside the Try. If any of their text nodes is absent, reading Value on Nothing
            ' throws out of the function, and the fields set before it stay written in
            ' WeeklyTimer.
            WeeklyTimer.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/Enable/text()", nsMgr).Value

            ' OffPowerMode is optional and is taken from the element's InnerText. An empty
            ' <OffPowerMode/> sets an empty string, while a message with no such element leaves
            ' whatever value WeeklyTimer already held.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OffPowerMode")
            If Not xmlNode Is Nothing Then
                WeeklyTimer.OffPowerMode = xmlNode.InnerText
            End If

            WeeklyTimer.LunchTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/Enable/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OffTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Hour/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OffTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OffTime/Minute/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OnTime.Hour = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Hour/text()", nsMgr).Value
            WeeklyTimer.LunchTime.OnTime.Minute = xmlDoc.SelectSingleNode("//WeeklyTimer/LunchTime/OnTime/Minute/text()", nsMgr).Value

            WeeklyTimer.OverTime.Enable = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Enable/text()", nsMgr).Value
            ' Password follows the OffPowerMode rule: an empty element gives an empty string, and
            ' a missing one keeps the earlier value.
            xmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/OverTime/Password")
            If Not xmlNode Is Nothing Then
                WeeklyTimer.OverTime.Password = xmlNode.InnerText
            End If

            Try

                xmlNodeList = xmlDoc.SelectNodes("//WeeklyTimer/WeeklyTimerSettingList/WeeklyTimerSetting")
                ' The setting list is replaced rather than appended to, so entries from an earlier
                ' call do not carry over. A message with no WeeklyTimerSetting elements leaves the
                ' list empty.
                WeeklyTimer.WeeklyTimerSettingList = Nothing
                WeeklyTimer.WeeklyTimerSettingList = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                For Each node As XmlNode In xmlNodeList
                    'Set xmlNode
                    xmlNode = node
                    WeeklyTimerSetting = New Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                    ' Each path is relative to this WeeklyTimerSetting, so every value comes from it.
                    ' An empty or missing child gives an empty value for that field only.
                    WeeklyTimerSetting.Enable = isNullStr(node.SelectSingleNode("Enable/text()"))
                    WeeklyTimerSetting.Week = isNullStr(node.SelectSingleNode("Week/text()"))
                    WeeklyTimerSetting.OnTime.Hour = isNullStr(node.SelectSingleNode("OnTime/Hour/text()"))
                    WeeklyTimerSetting.OnTime.Minute = isNullStr(node.SelectSingleNode("OnTime/Minute/text()"))
                    WeeklyTimerSetting.OffTime.Hour = isNullStr(node.SelectSingleNode("OffTime/Hour/text()"))
                    WeeklyTimerSetting.OffTime.Minute = isNullStr(node.SelectSingleNode("OffTime/Minute/text()"))
                    ' A new setting object is built for each element, and the list receives what
                    ' its Copy returns. Three WeeklyTimerSetting elements therefore give three
                    ' entries, in document order.
                    WeeklyTimer.WeeklyTimerSettingList.Add(WeeklyTimerSetting.Copy())
                Next

                ' When LearningSetting/Enable is missing, IsEnable is set to False. When it is
                ' present, its text goes to Enable instead, so the two cases write different
                ' properties.
                xmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/Enable/text()", nsMgr)
                If IsNothing(xmlNode) = True Then
                    WeeklyTimer.LearningSetting.IsEnable = False
                Else
                    WeeklyTimer.LearningSetting.Enable = xmlNode.Value
                End If


                ' When there is no AutoAdjustmentLevel text, the level defaults to "1".
                xmlNode = xmlDoc.SelectSingleNode("//WeeklyTimer/LearningSetting/AutoAdjustmentLevel/text()", nsMgr)
                If IsNothing(xmlNode) = True Then
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = "1"
                Else
                    WeeklyTimer.LearningSetting.AutoAdjustmentLevel = xmlNode.Value
                End If


                ' This path matches a LearningSetting anywhere in the document, not only one under
                ' WeeklyTimer. The timer list is rebuilt from scratch, like the setting list
                ' above.
                xmlNodeList = xmlDoc.SelectNodes("//LearningSetting/LearningTimerList/LearningTimer")
                WeeklyTimer.LearningSetting.LearningTimerList = Nothing
                WeeklyTimer.LearningSetting.LearningTimerList = New Device.AdminSetting.Permanent.Parameter.CLearningTimerListCollection
                Dim LearningTimer As Device.AdminSetting.Permanent.Parameter.CLearningTimer = Nothing
                Dim index2 As Integer = 0
                For Each node As Xml.XmlNode In xmlNodeList
                    'Set xmlNode
                    xmlNode = node


                    LearningTimer = New Device.AdminSetting.Permanent.Parameter.CLearningTimer
                    ' Each value is read from this timer's own element. A value the timer lacks
                    ' falls back to the default below instead of failing.
                    xmlNode = node.SelectSingleNode("Week/text()", nsMgr)
                    ' Example: a LearningTimer holding only <Week>Mon</Week> yields Week "Mon"
                    ' with all four hour and minute fields "0". One with no Week text yields
                    ' "Sun".
                    If IsNothing(xmlNode) = True Then
                        LearningTimer.Week = "Sun"
                    Else
                        LearningTimer.Week = xmlNode.Value
                    End If
                    xmlNode = node.SelectSingleNode("OnTime/Hour/text()", nsMgr)
                    If IsNothing(xmlNode) = True Then
                        LearningTimer.OnTime.Hour = "0"
                    Else
                        LearningTimer.OnTime.Hour = xmlNode.Value
                    End If
                    xmlNode = node.SelectSingleNode("OnTime/Minute/text()", nsMgr)
                    If IsNothing(xmlNode) = True Then
                        LearningTimer.OnTime.Minute = "0"
                    Else
                        LearningTimer.OnTime.Minute = xmlNode.Value
                    End If
                    xmlNode = node.SelectSingleNode("OffTime/Hour/text()", nsMgr)
                    If IsNothing(xmlNode) = True Then
                        LearningTimer.OffTime.Hour = "0"
                    Else
                        LearningTimer.OffTime.Hour = xmlNode.Value
                    End If
                    xmlNode = node.SelectSingleNode("OffTime/Minute/text()", nsMgr)
                    If IsNothing(xmlNode) = True Then
                        LearningTimer.OffTime.Minute = "0"
                    Else
                        LearningTimer.OffTime.Minute = xmlNode.Value
                    End If

                    ' Each LearningTimer element adds exactly one entry, whatever defaults it
                    ' needed.
                    WeeklyTimer.LearningSetting.LearningTimerList.Add(LearningTimer.Copy())
                    index2 = index2 + 1
                Next
                ' True is returned only after both lists are built. An exception inside the Try
                ' returns False, and the fields and lists written before it stay in WeeklyTimer.
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''   Read the working day setting from the message
        ''' </summary>
        Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef WorkingDaySetting As Device.AdminSetting.Permanent.CWorkingDaySetting) As Boolean
            Dim xmlDoc As New XmlDocument
            Dim updateYear As String = ""
            Dim updateMonth As String = ""
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNodeList As XmlNodeList
            Dim workingDay As Device.AdminSetting.Permanent.Parameter.CWorkingDay
            ' Year and Month come from the first such elements anywhere in the message and are
            ' read outside the Try, so a missing one throws to the caller. Every WorkingDay built
            ' below shares these two values.
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Year")
            updateYear = xmlDoc.SelectSingleNode("//Year/text()").Value
            xmlNode = xmlDoc.SelectSingleNode("//Month")
            updateMonth = xmlDoc.SelectSingleNode("//Month/text()").Value

            Try
                Dim i As Integer = 0

                xmlNodeList = xmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")
                For Each node As XmlNode In xmlNodeList
                    workingDay = New Device.AdminSetting.Permanent.Parameter.CWorkingDay
                    workingDay.Year = updateYear
                    workingDay.Month = updateMonth
                    ' The leading // makes these queries search the whole document rather than
                    ' node, so Item(i) picks the i-th Enable or Day text in document order. That
                    ' lines up with the i-th WorkingDay when each one holds exactly one non-empty
                    ' Enable and Day. Example: on the second WorkingDay, i is 1, so the second
                    ' Enable text is used. When there are fewer than i+1 matches, Item gives
                    ' Nothing, reading Value throws, and the function returns False.
                    workingDay.Enable = node.SelectNodes("//WorkingDay/Enable/text()").Item(i).Value
                    workingDay.Day = node.SelectNodes("//WorkingDay/Day/text()").Item(i).Value
                    ' Entries are appended to the list that WorkingDaySetting already holds; this
                    ' method does not clear or replace it.
                    WorkingDaySetting.WorkingDaySettingList.Add(workingDay.Copy())
                    i = i + 1
                Next
                ' True means every WorkingDay found both an Enable and a Day text at its own
                ' index.
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

        End Function


#End Region

#Region "Device Part Status"
        ''' <summary>
        '''   Read the device part status "FeedTray" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As Device.AdminInfo.PartStatus.CFeedTrayStatusList) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNodeList As XmlNodeList
            Dim FeedTrayStatus As Device.AdminInfo.PartStatus.CFeedTrayStatus
            Dim xmlNode As XmlNode


            Try
                Dim i As Integer = 0

                xmlNodeList = xmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
                ' The caller's list variable is pointed at a new, empty list before any tray is
                ' read. After a failure partway through, the caller holds only the trays added up
                ' to that point.
                FeedTrayStatusList = Nothing
                FeedTrayStatusList = New Device.AdminInfo.PartStatus.CFeedTrayStatusList
                For Each node As XmlNode In xmlNodeList
                    FeedTrayStatus = New Device.AdminInfo.PartStatus.CFeedTrayStatus

                    ' Each query runs within node, so every value is this tray's own. A missing or empty
                    ' child has no text node, and that Nothing is what isNullStr receives.
                    FeedTrayStatus.Name = isNullStr(node.SelectSingleNode("Name/text()", nsMgr))
                    FeedTrayStatus.PaperStatus = isNullStr(node.SelectSingleNode("PaperStatus/text()", nsMgr))
                    FeedTrayStatus.PaperType = isNullStr(node.SelectSingleNode("PaperType/text()", nsMgr))
                    FeedTrayStatus.Remain = isNullStr(node.SelectSingleNode("Remain/text()", nsMgr))
                    FeedTrayStatus.TemporaryRescue = isNullStr(node.SelectSingleNode("TemporaryRescue/text()", nsMgr))
                    FeedTrayStatus.Type = isNullStr(node.SelectSingleNode("Type/text()", nsMgr))

                    FeedTrayStatus.PaperSize.SizeCode = isNullStr(node.SelectSingleNode("PaperSize/SizeCode/text()", nsMgr))
                    FeedTrayStatus.PaperSize.FeedDirection = isNullStr(node.SelectSingleNode("PaperSize/FeedDirection/text()", nsMgr))

                    ' One entry is added for each FeedTrayStatus element, in document order.
                    FeedTrayStatusList.Add(FeedTrayStatus.Copy())
                    i = i + 1
                Next
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        '''   Read the device part status "OutputTray" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As Device.AdminInfo.PartStatus.COutputTrayStatusList) As Boolean

            Dim xmlDoc As New XmlDocument
            Dim updateYear As String = ""
            Dim updateMonth As String = ""
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNodeList As XmlNodeList
            Dim outputTray As Device.AdminInfo.PartStatus.COutputTray
            Dim xmlNode As XmlNode

            Try
                Dim i As Integer = 0

                xmlNodeList = xmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
                ' As with feed trays, the ByRef list is replaced by a new one first. A message
                ' with no OutputTrayStatus elements therefore returns True with an empty list.
                OutputTrayStatusList = Nothing
                OutputTrayStatusList = New Device.AdminInfo.PartStatus.COutputTrayStatusList
                For Each node As XmlNode In xmlNodeList
                    outputTray = New Device.AdminInfo.PartStatus.COutputTray
                    ' Status and Type are read from this tray's own element.
                    outputTray.Status = isNullStr(node.SelectSingleNode("Status/text()", nsMgr))
                    outputTray.Type = isNullStr(node.SelectSingleNode("Type/text()", nsMgr))

                    OutputTrayStatusList.Add(outputTray.Copy())
                    i = i + 1
                Next
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        '''   Read the device part status "Toner" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As Device.AdminInfo.PartStatus.CTonerStatusList) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNodeList As XmlNodeList
            Dim TonerStatus As Device.AdminInfo.PartStatus.CTonerStatus
            TonerStatusList = Nothing
            Dim xmlNode As XmlNode
            Try
                Dim i As Integer = 0

                ' Only TonerStatus elements under Toner/TonerStatusList are iterated, and the
                ' ByRef list is replaced before the loop.
                xmlNodeList = xmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")
                TonerStatusList = Nothing
                TonerStatusList = New Device.AdminInfo.PartStatus.CTonerStatusList
                For Each node As XmlNode In xmlNodeList
                    TonerStatus = New Device.AdminInfo.PartStatus.CTonerStatus
                    ' Unlike the tray readers, these queries start with //, so they search the
                    ' whole document. Item(i) takes the i-th Color, Exist and so on among all
                    ' TonerStatus elements. Example: with two toners, i is 1 on the second pass
                    ' and picks the second Color text. When fewer than i+1 matches exist, Item
                    ' gives Nothing, and that Nothing is passed to isNullStr instead of throwing
                    ' here.
                    TonerStatus.Color = isNullStr(node.SelectNodes("//TonerStatus/Color/text()", nsMgr).Item(i))
                    TonerStatus.Exist = isNullStr(node.SelectNodes("//TonerStatus/Exist/text()", nsMgr).Item(i))
                    TonerStatus.LevelPer = isNullStr(node.SelectNodes("//TonerStatus/LevelPer/text()", nsMgr).Item(i))
                    TonerStatus.Status = isNullStr(node.SelectNodes("//TonerStatus/Status/text()", nsMgr).Item(i))
                    TonerStatus.TemporaryRescue = isNullStr(node.SelectNodes("//TonerStatus/TemporaryRescue/text()", nsMgr).Item(i))
                    TonerStatusList.Add(TonerStatus.Copy())
                    i = i + 1
                Next
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        '''   Read the device part status "Adf" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As Device.AdminInfo.PartStatus.CAdfStatus) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode

            Try

                ' Type is required. A missing Type text makes Value throw, so the function returns
                ' False before any optional field is read.
                AdfStatus.Type = xmlDoc.SelectSingleNode("//Adf/Type/text()", nsMgr).Value
                ' Open, PaperExist and TemporaryRescue are optional and taken from InnerText. An
                ' empty element gives an empty string, and an absent one keeps AdfStatus's
                ' previous value.
                xmlNode = xmlDoc.SelectSingleNode("//Adf/Open")
                If Not xmlNode Is Nothing Then
                    AdfStatus.Open = xmlNode.InnerText
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Adf/PaperExist")
                If Not xmlNode Is Nothing Then
                    AdfStatus.PaperExist = xmlNode.InnerText
                End If
                xmlNode = xmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
                If Not xmlNode Is Nothing Then
                    AdfStatus.TemporaryRescue = xmlNode.InnerText
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''   Read the device part status "Platen" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As Device.AdminInfo.PartStatus.CPlaten) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Platen")

            Try
                Dim xmlNode2 As XmlNode

                ' Open and PaperExist are required, and either one missing returns False. If only
                ' PaperExist was missing, Open has already been written.
                Platen.Open = xmlDoc.SelectSingleNode("//Platen/Open/text()", nsMgr).Value

                Platen.PaperExist = xmlDoc.SelectSingleNode("//Platen/PaperExist/text()", nsMgr).Value

                ' TemporaryRescue is optional and defaults to "Off" when no text is present.
                ' Unlike Adf and Hdd, a missing value never keeps an earlier one.
                xmlNode2 = xmlDoc.SelectSingleNode("//Platen/TemporaryRescue/text()", nsMgr)
                If Not xmlNode2 Is Nothing Then
                    Platen.TemporaryRescue = xmlNode2.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''   Read the device part status "KeyDevice" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As Device.AdminInfo.PartStatus.CKeyDevice) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//KeyDevice")

            Try
                ' Installed is required. Status and Type are read only when Installed equals TRUE
                ' ignoring case, and then both are required too. Example: "true" becomes "TRUE"
                ' and both are read; "false" skips them, leaving the earlier Status and Type in
                ' KeyDevice.
                KeyDevice.Installed = xmlDoc.SelectSingleNode("//KeyDevice/Installed/text()", nsMgr).Value
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    KeyDevice.Status = xmlDoc.SelectSingleNode("//KeyDevice/Status/text()", nsMgr).Value
                    KeyDevice.Type = xmlDoc.SelectSingleNode("//KeyDevice/Type/text()", nsMgr).Value
                End If
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        '''   Read the device part status "Hdd" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As Device.AdminInfo.PartStatus.CHdd) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Hdd")

            Try
                ' Exist is required; if it is absent, the function returns False before Status or
                ' TemporaryRescue are looked at.
                Hdd.Exist = xmlDoc.SelectSingleNode("//Hdd/Exist/text()", nsMgr).Value

                ' Status and TemporaryRescue are optional and use InnerText. An absent element
                ' keeps Hdd's prior value, while an empty one sets an empty string.
                xmlNode = xmlDoc.SelectSingleNode("//Hdd/Status")
                If Not xmlNode Is Nothing Then
                    Hdd.Status = xmlNode.InnerText
                End If

                xmlNode = xmlDoc.SelectSingleNode("//Hdd/TemporaryRescue")
                If Not xmlNode Is Nothing Then
                    Hdd.TemporaryRescue = xmlNode.InnerText
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        '''   Read the device part status "Rds" from the message
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As Device.AdminInfo.PartStatus.CRds) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)
            Dim xmlNode As XmlNode = xmlDoc.SelectSingleNode("//Rds")

            Try
                ' Both values are required. If Controller is missing, Modem has already been
                ' written by the time False is returned.
                Rds.Modem = xmlDoc.SelectSingleNode("//Rds/Modem/text()", nsMgr).Value
                Rds.Controller = xmlDoc.SelectSingleNode("//Rds/Controller/text()", nsMgr).Value
                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
#End Region

        ''' <summary>
        '''   Read the box configuration from the message
        ''' </summary>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As Device.Box.CBoxConfigurationInfo) As Boolean

            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' All six counts are required and are written in order into
                ' BoxConfigurationInfo.BoxConfiguration. A missing value returns False, with the
                ' counts before it already updated.
                With BoxConfigurationInfo.BoxConfiguration
                    ' BulletinBoard BoxConfiguration
                    .BulletinBoard.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .BulletinBoard.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                    ' Relay BoxConfiguration
                    .Relay.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .Relay.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                    ' User BoxConfiguration
                    .User.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .User.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                End With
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class
End Namespace
