' Parses device XML status messages into data objects. Each shared function loads the message
' string into its own XmlDocument with external resolution turned off. It then copies text values
' from fixed element paths into the object or list the caller passes ByRef, and reports success as
' a Boolean. The functions share no state, can be called in any order, and each call parses the
' whole message again. Errors from LoadXml occur before every Try block and so reach the caller as
' exceptions, while a missing required value inside a Try makes the function return False.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.Notification
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.SettableByCondition
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.SettableByCondition.AuditLogSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.SettableByCondition.Package
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.SettableByCondition.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.TemporaryRescue
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Authentication.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Appends one CWorkingDay per WorkingDaySettingList/WorkingDay element to the caller's
    ''' existing WorkingDaySettingList, stamping each with the document's single Year and Month. The
    ''' list is not cleared, so repeated calls accumulate entries, and WorkingDaySetting and its
    ''' list must already exist.
    ''' </summary>
    Public Shared Function SetWorkingDaySetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
            ByRef WorkingDaySetting As CWorkingDaySetting _
            ) As Boolean
        Dim targetXmlDoc As New System.Xml.XmlDocument
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim xmlnsManager As System.Xml.XmlNamespaceManager
        Dim workingDay As CWorkingDay
        Dim nd As System.Xml.XmlNode
        Dim year As String = ""
        Dim month As String = ""

        ' With no resolver, the XmlDocument does not fetch external DTDs or entities referenced by
        ' the message.
        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        xmlnsManager = New System.Xml.XmlNamespaceManager(targetXmlDoc.NameTable)
        ' The prefix is registered, but none of the XPath expressions in this function use "m:" or
        ' receive the manager, so they match only elements that have no namespace.
        xmlnsManager.AddNamespace("m", MessageNamespace)

        ' Year and Month are read outside the Try, so a message lacking either one raises a
        ' NullReferenceException to the caller instead of returning False. The first match
        ' anywhere in the document is used.
        nd = targetXmlDoc.SelectSingleNode("//Year")
        year = targetXmlDoc.SelectSingleNode("//Year/text()").Value

        nd = targetXmlDoc.SelectSingleNode("//Month")
        month = targetXmlDoc.SelectSingleNode("//Month/text()").Value

        Try

            'working day
            Dim index As Integer = 0
            ' The pairing below relies on each WorkingDay holding exactly one Enable and one Day.
            xmlNodeList = targetXmlDoc.SelectNodes("//WorkingDaySettingList/WorkingDay")
            For Each nd In xmlNodeList
                workingDay = New CWorkingDay()
                workingDay.Year = year
                workingDay.Month = month
                ' A path starting with // is evaluated from the document root even when called on
                ' nd, so Item(index) takes the index-th Enable in document order. For example,
                ' with two WorkingDay elements, index 0 reads the first Enable and Day, and index
                ' 1 reads the second pair. If a list runs short, Item returns Nothing and .Value
                ' throws, which the Catch turns into False.
                workingDay.Enable = nd.SelectNodes("//WorkingDay/Enable/text()").Item(index).Value
                workingDay.Day = nd.SelectNodes("//WorkingDay/Day/text()").Item(index).Value
                ' The list receives the result of Copy rather than the working object; entries
                ' added before a failure remain in the list.
                WorkingDaySetting.WorkingDaySettingList.Add(workingDay.Copy())
                index = index + 1
            Next

            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

#Region "DevicePartsStatus"

    ''' <summary>
    ''' Replaces the caller's FeedTrayStatusList with a new list holding one CFeedTrayStatus per
    ''' FeedTrayStatusList/FeedTrayStatus element. Fields are read relative to each element, so an
    ''' element lacking a child does not shift values between trays.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef FeedTrayStatusList As CFeedTrayStatusList) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument
        Dim xmlNodeList As System.Xml.XmlNodeList

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode

        Try
            'target xmlMsg sec-1   
            Dim index As Integer = 0
            xmlNodeList = targetXmlDoc.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")

            ' The caller's list reference is replaced, not cleared, so any other holder of the old
            ' list keeps the old contents. If an exception occurs mid-loop, the caller is left
            ' with a partially filled new list and False.
            FeedTrayStatusList = Nothing
            FeedTrayStatusList = New CFeedTrayStatusList
            For Each nd In xmlNodeList
                Dim feedTrayStatus As New CFeedTrayStatus()
                ' The text node is passed to isNullStr as found, and it is Nothing when the child
                ' element is absent.
                feedTrayStatus.Name = isNullStr(nd.SelectSingleNode("Name/text()", xmlnsManager))
                feedTrayStatus.PaperStatus = isNullStr(nd.SelectSingleNode("PaperStatus/text()", xmlnsManager))
                feedTrayStatus.PaperType = isNullStr(nd.SelectSingleNode("PaperType/text()", xmlnsManager))
                feedTrayStatus.Remain = isNullStr(nd.SelectSingleNode("Remain/text()", xmlnsManager))
                feedTrayStatus.TemporaryRescue = isNullStr(nd.SelectSingleNode("TemporaryRescue/text()", xmlnsManager))
                feedTrayStatus.Type = isNullStr(nd.SelectSingleNode("Type/text()", xmlnsManager))
                ' PaperSize is written through without being created here, so it must already be
                ' set up by CFeedTrayStatus.
                feedTrayStatus.PaperSize.SizeCode = isNullStr(nd.SelectSingleNode("PaperSize/SizeCode/text()", xmlnsManager))
                feedTrayStatus.PaperSize.FeedDirection = isNullStr(nd.SelectSingleNode("PaperSize/FeedDirection/text()", xmlnsManager))
                FeedTrayStatusList.Add(feedTrayStatus.Copy)
                ' index is counted but not read in this method.
                index += 1

            Next
            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a new COutputTrayStatusList with one COutputTray per
    ''' OutputTrayStatusList/OutputTrayStatus element, taking Status and Type through isNullStr. An
    ''' empty message section yields an empty list and True.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                    ByRef OutputTrayStatusList As COutputTrayStatusList) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim paperStatus As String = ""
        Dim paperType As String = ""

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode

        Try

            ' Status and Type are read from each element itself, as in the feed tray method.
            Dim index As Integer = 0
            xmlNodeList = targetXmlDoc.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
            Dim Otst As COutputTray
            OutputTrayStatusList = Nothing
            OutputTrayStatusList = New COutputTrayStatusList()
            For Each nd In xmlNodeList
                Otst = New COutputTray
                Otst.Status = isNullStr(nd.SelectSingleNode("Status/text()", xmlnsManager))
                Otst.Type = isNullStr(nd.SelectSingleNode("Type/text()", xmlnsManager))

                OutputTrayStatusList.Add(Otst.Copy)
                index += 1

            Next
            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces the caller's TonerStatusList with one CTonerStatus per
    ''' Toner/TonerStatusList/TonerStatus element.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                    ByRef TonerStatusList As CTonerStatusList) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument
        Dim xmlNodeList As System.Xml.XmlNodeList

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        ' This runs after LoadXml, so a parse failure leaves the caller's list untouched, while a
        ' failure from here on leaves it Nothing or partially filled.
        TonerStatusList = Nothing

        Dim nd As System.Xml.XmlNode

        Try
            'target xmlMsg sec-1   
            Dim index As Integer = 0
            xmlNodeList = targetXmlDoc.SelectNodes("//Toner/TonerStatusList/TonerStatus")

            TonerStatusList = Nothing
            TonerStatusList = New CTonerStatusList
            Dim tonerStatus As CTonerStatus
            For Each nd In xmlNodeList
                tonerStatus = New CTonerStatus
                ' Unlike the tray methods, these paths begin at the document root, so Item(index)
                ' picks the index-th Color in the whole document. A missing value does not throw
                ' here, because the Nothing from Item goes to isNullStr, but it shifts every later
                ' toner's value up by one.
                tonerStatus.Color = isNullStr(nd.SelectNodes("//TonerStatus/Color/text()", xmlnsManager).Item(index))
                tonerStatus.Exist = isNullStr(nd.SelectNodes("//TonerStatus/Exist/text()", xmlnsManager).Item(index))
                tonerStatus.LevelPer = isNullStr(nd.SelectNodes("//TonerStatus/LevelPer/text()", xmlnsManager).Item(index))
                tonerStatus.Status = isNullStr(nd.SelectNodes("//TonerStatus/Status/text()", xmlnsManager).Item(index))
                tonerStatus.TemporaryRescue = isNullStr(nd.SelectNodes("//TonerStatus/TemporaryRescue/text()", xmlnsManager).Item(index))

                TonerStatusList.Add(tonerStatus.Copy)
                index += 1
            Next

            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's existing AdfStatus in place. Type is required: if Adf/Type is missing,
    ''' .Value on Nothing throws and the method returns False.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef AdfStatus As CAdfStatus) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)
        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim node As System.Xml.XmlNode

        Try
            'target xmlMsg sec-1   
            AdfStatus.Type = targetXmlDoc.SelectSingleNode("//Adf/Type/text()", xmlnsManager).Value
            ' Open, PaperExist and TemporaryRescue are optional. When absent, the property keeps
            ' whatever value it had before the call. InnerText joins all descendant text of the
            ' element.
            node = targetXmlDoc.SelectSingleNode("//Adf/Open")
            If node IsNot Nothing Then
                AdfStatus.Open = node.InnerText
            End If
            node = targetXmlDoc.SelectSingleNode("//Adf/PaperExist")
            If node IsNot Nothing Then
                AdfStatus.PaperExist = node.InnerText
            End If
            node = targetXmlDoc.SelectSingleNode("//Adf/TemporaryRescue")
            If node IsNot Nothing Then
                AdfStatus.TemporaryRescue = node.InnerText
            End If

            Return True

        Catch ex As Exception
            node = Nothing
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Fills the caller's Platen in place. Open and PaperExist are required, and their absence
    ''' returns False. Open is assigned first, so if only PaperExist is missing, Open has already
    ''' been updated.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef Platen As CPlaten) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode
        nd = targetXmlDoc.SelectSingleNode("//Platen")

        Try

            Platen.Open = targetXmlDoc.SelectSingleNode("//Platen/Open/text()", xmlnsManager).Value
            Platen.PaperExist = targetXmlDoc.SelectSingleNode("//Platen/PaperExist/text()", xmlnsManager).Value
            Dim tempResNode As System.Xml.XmlNode
            tempResNode = targetXmlDoc.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlnsManager)
            ' A message without Platen/TemporaryRescue sets the property to the literal "Off", so
            ' the value from an earlier call is not carried over.
            If tempResNode IsNot Nothing Then
                Platen.TemporaryRescue = tempResNode.Value
            Else
                Platen.TemporaryRescue = "Off"
            End If

            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's KeyDevice. Installed is required, and Status and Type are read only for
    ''' an installed device.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef KeyDevice As CKeyDevice) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode
        nd = targetXmlDoc.SelectSingleNode("//KeyDevice")

        Try

            KeyDevice.Installed = targetXmlDoc.SelectSingleNode("//KeyDevice/Installed/text()", xmlnsManager).Value

            ' ToUpper makes the check case-insensitive, so "true", "True" and "TRUE" all read
            ' Status and Type. Any other value, such as "false", leaves both properties unchanged.
            ' In the installed case, a missing Status or Type returns False.
            If KeyDevice.Installed.ToUpper = "TRUE" Then
                KeyDevice.Status = targetXmlDoc.SelectSingleNode("//KeyDevice/Status/text()", xmlnsManager).Value
                KeyDevice.Type = targetXmlDoc.SelectSingleNode("//KeyDevice/Type/text()", xmlnsManager).Value
            End If

            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Fills the caller's Hdd. Exist is required and makes the method return False when missing,
    ''' while Status and TemporaryRescue are copied only when present and otherwise keep their prior
    ''' values.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef Hdd As CHdd) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode
        nd = targetXmlDoc.SelectSingleNode("//Hdd")

        Try

            Hdd.Exist = targetXmlDoc.SelectSingleNode("//Hdd/Exist/text()", xmlnsManager).Value
            nd = targetXmlDoc.SelectSingleNode("//Hdd/Status")
            If nd IsNot Nothing Then
                Hdd.Status = nd.InnerText
            End If
            nd = targetXmlDoc.SelectSingleNode("//Hdd/TemporaryRescue")
            If nd IsNot Nothing Then
                Hdd.TemporaryRescue = nd.InnerText
            End If


            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's Rds from Rds/Modem and Rds/Controller. Both are required, and Modem is
    ''' assigned before Controller is looked up, so a missing Controller still leaves Modem updated
    ''' when False is returned.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef Rds As CRds) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode
        nd = targetXmlDoc.SelectSingleNode("//Rds")

        Try

            Rds.Modem = targetXmlDoc.SelectSingleNode("//Rds/Modem/text()", xmlnsManager).Value
            Rds.Controller = targetXmlDoc.SelectSingleNode("//Rds/Controller/text()", xmlnsManager).Value


            Return True

        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Copies the maximum and current box counts for the bulletin board, relay and user box kinds
    ''' into BoxConfigurationInfo.BoxConfiguration. All six values are required. They are assigned
    ''' in order, so a missing value returns False after the earlier ones have already been written.
    ''' </summary>
    Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                    ByRef BoxConfigurationInfo As CBoxConfigurationInfo) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument
        Dim xmlnsManager As System.Xml.XmlNamespaceManager

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        xmlnsManager = New System.Xml.XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Try
            With BoxConfigurationInfo.BoxConfiguration
                .BulletinBoard.MaxNumberOfBox = targetXmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", xmlnsManager).Value
                .BulletinBoard.NumberOfBox = targetXmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", xmlnsManager).Value
                .Relay.MaxNumberOfBox = targetXmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", xmlnsManager).Value
                .Relay.NumberOfBox = targetXmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", xmlnsManager).Value
                .User.MaxNumberOfBox = targetXmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", xmlnsManager).Value
                .User.NumberOfBox = targetXmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", xmlnsManager).Value
            End With

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function


    ''' <summary>
    ''' Rebuilds the four counter lists of CounterInfo in sequence: total, copy, print and scan/fax.
    ''' Each section has its own Try and its own reset of i. A failure in one section returns False
    ''' at once, leaving earlier lists already replaced and later lists as they were.
    ''' </summary>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                            ByRef CounterInfo As CDeviceCounterInfo) As Boolean
        Dim i As Integer = 0

        Dim targetXmlDoc As New System.Xml.XmlDocument
        Dim xmlnsManager As System.Xml.XmlNamespaceManager
        Dim CopyInfo As CCopyCounterInfo
        Dim PrintInfo As CPrintCounterInfo
        Dim ScanFaxInfo As CScanFaxCounterInfo
        Dim TotalInfo As CTotalCounterInfo
        Dim xmlNodeList As System.Xml.XmlNodeList

        Dim year = ""
        Dim month = ""

        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)
        xmlnsManager = New System.Xml.XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode

        Try
            i = 0

            ' Total가져옴
            xmlNodeList = targetXmlDoc.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
            CounterInfo.TotalCounterInfoList = Nothing
            CounterInfo.TotalCounterInfoList = New CTotalCounterInfoList
            For Each nd In xmlNodeList
                TotalInfo = New CTotalCounterInfo
                ' The root-based path makes Item(i) the i-th Type in the document, paired with the
                ' i-th TotalCounter. A counter lacking Type or Count makes Item return Nothing and
                ' .Value throw, which ends the whole method with False.
                TotalInfo.Type = nd.SelectNodes("//TotalCounter/Type/text()", xmlnsManager).Item(i).Value
                TotalInfo.Count = nd.SelectNodes("//TotalCounter/Count/text()", xmlnsManager).Item(i).Value
                ' Unlike the parts-status methods, the working object is added directly without
                ' Copy, which is safe only because a new instance is created for each iteration.
                CounterInfo.TotalCounterInfoList.Add(TotalInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        Try
            i = 0

            ' Copy 
            xmlNodeList = targetXmlDoc.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New CCopyCounterInfoList
            For Each nd In xmlNodeList
                CopyInfo = New CCopyCounterInfo
                CopyInfo.Type = nd.SelectNodes("//CopyCounter/Type/text()", xmlnsManager).Item(i).Value
                CopyInfo.Count = nd.SelectNodes("//CopyCounter/Count/text()", xmlnsManager).Item(i).Value
                CounterInfo.CopyCounterInfoList.Add(CopyInfo)
                i = i + 1
            Next
        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

        Try
            i = 0
            ' Print
            xmlNodeList = targetXmlDoc.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New CPrintCounterInfoList
            For Each nd In xmlNodeList
                PrintInfo = New CPrintCounterInfo
                PrintInfo.Type = nd.SelectNodes("//PrintCounter/Type/text()", xmlnsManager).Item(i).Value
                PrintInfo.Count = nd.SelectNodes("//PrintCounter/Count/text()", xmlnsManager).Item(i).Value
                CounterInfo.PrintCounterInfoList.Add(PrintInfo)
                i = i + 1
            Next
        Catch ex As Exception
            nd = Nothing
            Return False
        End Try

        Try
            i = 0
            ' ScanFax
            xmlNodeList = targetXmlDoc.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New CScanFaxCounterInfoList
            For Each nd In xmlNodeList
                ScanFaxInfo = New CScanFaxCounterInfo
                ScanFaxInfo.Type = nd.SelectNodes("//ScanFaxCounter/Type/text()", xmlnsManager).Item(i).Value
                ScanFaxInfo.Count = nd.SelectNodes("//ScanFaxCounter/Count/text()", xmlnsManager).Item(i).Value
                CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxInfo)
                i = i + 1
            Next
        Catch ex As Exception
            nd = Nothing
            Return False
        End Try


        Return True

    End Function

    ''' <summary>
    ''' Replaces CounterInfo.DetailCounterInfo.BySizeCounterInfoList with one CBySizeCounterInfo per
    ''' BySizeCounterInfoList/BySizeCounterInfo element. DetailCounterInfo must already exist.
    ''' </summary>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                        ByRef CounterInfo As CDeviceCounterInfo) As Boolean

        Dim targetXmlDoc As New System.Xml.XmlDocument
        targetXmlDoc.XmlResolver = Nothing
        targetXmlDoc.LoadXml(xmlMessage)

        Dim xmlnsManager As XmlNamespaceManager
        xmlnsManager = New XmlNamespaceManager(targetXmlDoc.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim nd As System.Xml.XmlNode

        Try
            Dim ByInfo As CBySizeCounterInfo
            Dim xmlNodeList As System.Xml.XmlNodeList

            '----------------------------------CBySizeCounterInfo
            'target xmlMsg sec-1
            Dim i As Integer = 0
            xmlNodeList = targetXmlDoc.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New CBySizeCounterInfoList
            For Each nd In xmlNodeList
                ByInfo = New CBySizeCounterInfo
                ' Each of the four fields takes the i-th match of a root-based path. With three
                ' BySizeCounterInfo elements, for example, i runs 0 to 2 and reads the first to
                ' third PaperType, Index, Count and SizeCode. A missing child throws and returns
                ' False, with the entries added so far kept in the list.
                ByInfo.PaperType = nd.SelectNodes("//BySizeCounterInfo/PaperType/text()", xmlnsManager).Item(i).Value
                ByInfo.Index = nd.SelectNodes("//BySizeCounterInfo/Index/text()", xmlnsManager).Item(i).Value
                ByInfo.Count = nd.SelectNodes("//BySizeCounterInfo/Count/text()", xmlnsManager).Item(i).Value
                ByInfo.SizeCode = nd.SelectNodes("//BySizeCounterInfo/SizeCode/text()", xmlnsManager).Item(i).Value
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(ByInfo)
                i = i + 1
            Next

            Return True
        Catch ex As Exception
            nd = Nothing
            Return False
        End Try


    End Function

End Class
End Namespace
