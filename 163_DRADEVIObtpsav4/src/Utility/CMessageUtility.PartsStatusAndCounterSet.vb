' Fills device status, box configuration and counter objects from an XML status message. Every
' method loads the message string into its own XmlDocument, reads values with XPath and writes
' them as strings into an object or list the caller passes ByRef. Each returns True on success and
' False when an exception occurs inside its Try block. The methods share no state, so they can run
' in any order on the same message. List-building methods replace the caller's list before
' reading, while record methods overwrite fields on an object that must already exist; several
' loops match values to entries by their position among all matches in the document rather than by
' searching inside each entry.
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.PartStatus

Namespace Utility
Partial Public Class CMessageUtility


#Region "Set DevicePartsStatus Properties"

#Region "Set FeedTrayStatus"
    ''' <summary>
    ''' FeedTrayステータスを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="FeedTrayStatusList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_FeedTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FeedTrayStatusList As CFeedTrayStatusList) As Boolean
        'XmlNodeListの作成
        Dim xmlNodList As XmlNodeList

        Dim xmlDocument As New XmlDocument
        ' LoadXml runs outside the Try, so a malformed message raises XmlException to the caller
        ' instead of returning False. The same holds for every method here.
        xmlDocument.LoadXml(xmlMessage)

        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        ' The paths below carry no prefix, and XPath matches an unprefixed name only against
        ' elements in no namespace, in this method and in the others.
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        Dim feedTrayStatus As CFeedTrayStatus
        Try
            Dim i As Integer = 0

            'FeedTrayの作成
            xmlNodList = xmlDocument.SelectNodes("//FeedTrayStatusList/FeedTrayStatus")
            ' The caller's list is replaced rather than appended to, so earlier entries are
            ' dropped. If an entry throws midway, the method returns False and the caller keeps
            ' the new list holding the trays read so far.
            FeedTrayStatusList = Nothing
            FeedTrayStatusList = New CFeedTrayStatusList

            ' An empty node list leaves the new list empty and still returns True.
            For Each node As XmlNode In xmlNodList
                feedTrayStatus = New CFeedTrayStatus
                ' Each query runs within node, so every value is this tray's own. A missing or empty
                ' child has no text node, and that Nothing is what isNullStr receives.
                feedTrayStatus.Name = isNullStr(node.SelectSingleNode("Name/text()", xmlNsMgr))
                feedTrayStatus.PaperStatus = isNullStr(node.SelectSingleNode("PaperStatus/text()", xmlNsMgr))
                feedTrayStatus.PaperType = isNullStr(node.SelectSingleNode("PaperType/text()", xmlNsMgr))
                feedTrayStatus.Remain = isNullStr(node.SelectSingleNode("Remain/text()", xmlNsMgr))
                feedTrayStatus.TemporaryRescue = isNullStr(node.SelectSingleNode("TemporaryRescue/text()", xmlNsMgr))
                feedTrayStatus.Type = isNullStr(node.SelectSingleNode("Type/text()", xmlNsMgr))
                ' PaperSize must already hold an object after New CFeedTrayStatus, because its two
                ' fields are assigned in place; otherwise the exception makes the method return
                ' False.
                feedTrayStatus.PaperSize.SizeCode = isNullStr(node.SelectSingleNode("PaperSize/SizeCode/text()", xmlNsMgr))
                feedTrayStatus.PaperSize.FeedDirection = isNullStr(node.SelectSingleNode("PaperSize/FeedDirection/text()", xmlNsMgr))
                FeedTrayStatusList.Add(feedTrayStatus.Copy)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Set OutputTrayStatus"
    ''' <summary>
    ''' OutputTrayステータスを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="OutputTrayStatusList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_OutputTray(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef OutputTrayStatusList As COutputTrayStatusList) As Boolean
        'XmlNodeListの作成
        Dim xmlNodList As XmlNodeList

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        Dim OutputTray As COutputTray
        Try
            Dim i As Integer = 0
            'OutputTrayの作成
            xmlNodList = xmlDocument.SelectNodes("//OutputTrayStatusList/OutputTrayStatus")
            OutputTrayStatusList = Nothing
            ' Entries of other types are never added, so this list can be shorter than the number
            ' of OutputTrayStatus elements.
            OutputTrayStatusList = New COutputTrayStatusList
            For Each node As XmlNode In xmlNodList
                OutputTray = New COutputTray
                ' String.Equals compares ordinally and case-sensitively, so only a Type of exactly
                ' "Main" is kept. "main" or any other tray type is skipped, and the method still
                ' returns True when nothing matches.
                If (isNullStr(node.SelectSingleNode("Type/text()", xmlNsMgr)).Equals("Main")) Then
                    OutputTray.Type = isNullStr(node.SelectSingleNode("Type/text()", xmlNsMgr))
                    OutputTray.Status = isNullStr(node.SelectSingleNode("Status/text()", xmlNsMgr))
                    OutputTrayStatusList.Add(OutputTray.Copy)
                End If
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Set TonerStatus"
    ''' <summary>
    ''' Tonerステータスを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="TonerStatusList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Toner(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TonerStatusList As CTonerStatusList) As Boolean
        'XmlNodeListの作成
        Dim xmlNodList As XmlNodeList

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        TonerStatusList = Nothing
        Dim tonerStatus As CTonerStatus
        Try
            Dim i As Integer = 0

            ' This path requires TonerStatus under Toner/TonerStatusList, but the per-field
            ' queries in the loop start at the document root with //TonerStatus. Those queries
            ' therefore count every TonerStatus element in the message.
            xmlNodList = xmlDocument.SelectNodes("//Toner/TonerStatusList/TonerStatus")
            TonerStatusList = Nothing
            TonerStatusList = New CTonerStatusList
            '---CHG イテレータをインデックス付のforからforeachに変更
            For Each node As XmlNode In xmlNodList
                tonerStatus = New CTonerStatus
                ' The lookups are paired by position in the whole document. Each TonerStatus needs
                ' all five children for the values to stay with the right toner.
                tonerStatus.Color = isNullStr(node.SelectNodes("//TonerStatus/Color/text()", xmlNsMgr).Item(i)) '---CHG SelectSingleNodeからSelectNodes＆index指定に変更
                ' Example: with two toners where only the second has Exist, the Exist list holds
                ' one match. Toner 0 receives that value, and toner 1 gets Item(1), which
                ' XmlNodeList returns as Nothing for an index past its end.
                tonerStatus.Exist = isNullStr(node.SelectNodes("//TonerStatus/Exist/text()", xmlNsMgr).Item(i))
                tonerStatus.LevelPer = isNullStr(node.SelectNodes("//TonerStatus/LevelPer/text()", xmlNsMgr).Item(i))           '---ADD OutputLevelからLevelPerに変更
                tonerStatus.Status = isNullStr(node.SelectNodes("//TonerStatus/Status/text()", xmlNsMgr).Item(i))
                tonerStatus.TemporaryRescue = isNullStr(node.SelectNodes("//TonerStatus/TemporaryRescue/text()", xmlNsMgr).Item(i))
                ' A toner is added only after all five lookups finish, so an exception leaves the
                ' list holding just the toners completed before it.
                TonerStatusList.Add(tonerStatus.Copy)
                i = i + 1
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Set Adf"
    ''' <summary>
    ''' ADFを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="AdfStatus"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Adf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AdfStatus As CAdfStatus) As Boolean
        'XmlNodeの作成
        Dim xmlNod As XmlNode

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        Try
            ' AdfStatus must not be Nothing, and Type is required. When Type is missing,
            ' SelectSingleNode returns Nothing, reading Value throws, and the method returns False
            ' before any field is changed.
            AdfStatus.Type = xmlDocument.SelectSingleNode("//Adf/Type/text()", xmlNsMgr).Value
            ' The optional fields take the element's InnerText. When an element is absent, its
            ' field keeps whatever value AdfStatus already held.
            xmlNod = xmlDocument.SelectSingleNode("//Adf/Open")
            If xmlNod IsNot Nothing Then
                AdfStatus.Open = xmlNod.InnerText
            End If
            xmlNod = xmlDocument.SelectSingleNode("//Adf/PaperExist")
            If xmlNod IsNot Nothing Then
                AdfStatus.PaperExist = xmlNod.InnerText
            End If
            xmlNod = xmlDocument.SelectSingleNode("//Adf/TemporaryRescue")
            If xmlNod IsNot Nothing Then
                AdfStatus.TemporaryRescue = xmlNod.InnerText
            End If
            Return True
        Catch ex As Exception
            xmlNod = Nothing
            Return False
        End Try

    End Function
#End Region

#Region "Set Platen"
    ''' <summary>
    ''' Platenを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Platen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As CPlaten) As Boolean
        'XmlNodeの作成
        Dim xmlNod As XmlNode

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        xmlNod = xmlDocument.SelectSingleNode("//Platen")
        Try
            ' Open and PaperExist are required and read in that order, so a missing PaperExist
            ' returns False with Open already updated.
            Platen.Open = xmlDocument.SelectSingleNode("//Platen/Open/text()", xmlNsMgr).Value
            Platen.PaperExist = xmlDocument.SelectSingleNode("//Platen/PaperExist/text()", xmlNsMgr).Value
            Dim tmpXmlNode As XmlNode = xmlDocument.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlNsMgr)
            ' Unlike the optional fields in the other record methods, an absent TemporaryRescue
            ' does not keep the prior value but is set to "Off".
            If tmpXmlNode IsNot Nothing Then
                Platen.TemporaryRescue = tmpXmlNode.Value
            Else
                Platen.TemporaryRescue = "Off"
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Set KeyDevice"
    ''' <summary>
    ''' KeyDeviceを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="KeyDevice"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As CKeyDevice) As Boolean
        'XmlNodeの作成
        Dim xmlNod As XmlNode

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        xmlNod = xmlDocument.SelectSingleNode("//KeyDevice")
        Try
            KeyDevice.Installed = xmlDocument.SelectSingleNode("//KeyDevice/Installed/text()", xmlNsMgr).Value
            ' ToUpper makes the check ignore case, so "true" and "True" both pass. For any other
            ' value, Status and Type are not read, keep their previous values, and the method
            ' still returns True.
            If KeyDevice.Installed.ToUpper = "TRUE" Then
                ' Once the device is installed, Status and Type are both required. A missing
                ' Status returns False with Installed already written.
                KeyDevice.Status = xmlDocument.SelectSingleNode("//KeyDevice/Status/text()", xmlNsMgr).Value
                KeyDevice.Type = xmlDocument.SelectSingleNode("//KeyDevice/Type/text()", xmlNsMgr).Value
            End If
            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function
#End Region

#Region "Set Hdd"
    ''' <summary>
    ''' Hddを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Hdd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As CHdd) As Boolean
        'XmlNodeの作成
        Dim xmlNod As XmlNode

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        xmlNod = xmlDocument.SelectSingleNode("//Hdd")
        Try
            ' Exist is required. Status and TemporaryRescue are optional: they are read through
            ' InnerText and keep their previous values when absent.
            Hdd.Exist = xmlDocument.SelectSingleNode("//Hdd/Exist/text()", xmlNsMgr).Value
            xmlNod = xmlDocument.SelectSingleNode("//Hdd/Status")
            If xmlNod IsNot Nothing Then
                Hdd.Status = xmlNod.InnerText
            End If

            xmlNod = xmlDocument.SelectSingleNode("//Hdd/TemporaryRescue")
            If xmlNod IsNot Nothing Then
                Hdd.TemporaryRescue = xmlNod.InnerText
            End If

            Return True
        Catch ex As Exception
            xmlNod = Nothing
            Return False
        End Try

    End Function
#End Region

#Region "Set Rds"
    ''' <summary>
    ''' Rdsを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Rds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As CRds) As Boolean
        'XmlNodeの作成
        Dim xmlNod As XmlNode

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        xmlNod = xmlDocument.SelectSingleNode("//Rds")
        Try
            ' Both values are required. A missing Controller returns False after Modem has already
            ' been written.
            Rds.Modem = xmlDocument.SelectSingleNode("//Rds/Modem/text()", xmlNsMgr).Value
            Rds.Controller = xmlDocument.SelectSingleNode("//Rds/Controller/text()", xmlNsMgr).Value
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#End Region

#Region "Get DeviceParamInfo Properties"

    ''' <summary>
    ''' Reads the maximum and current box counts for the bulletin board, relay and user groups, six
    ''' values in all, each of which must be present. A missing one stops the run with False, and
    ''' the values assigned before it stay written. Unlike the methods above, True is returned after
    ''' the Try block ends.
    ''' </summary>
    Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As CBoxConfigurationInfo) As Boolean
        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        Try
            Dim boxConfiguration As CBoxConfiguration = BoxConfigurationInfo.BoxConfiguration
            boxConfiguration.BulletinBoard.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", xmlNsMgr).Value
            boxConfiguration.BulletinBoard.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", xmlNsMgr).Value
            boxConfiguration.Relay.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", xmlNsMgr).Value
            boxConfiguration.Relay.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", xmlNsMgr).Value
            boxConfiguration.User.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", xmlNsMgr).Value
            boxConfiguration.User.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", xmlNsMgr).Value
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' C_TotalCounterInfoListを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="CounterInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As CDeviceCounterInfo) As Boolean
        'XmlNodeListの作成
        Dim xmlNodList As XmlNodeList

        ' One counter serves all seven sections and is reset at the start of each, because every
        ' section indexes its own document-wide match lists.
        Dim i As Integer = 0

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        '
        'TotalCounterInfo
        '
        Dim TotalCounterInfo As CTotalCounterInfo
        ' Each section has its own Try and returns False at its first failure. Later sections are
        ' then never reached and their lists keep whatever CounterInfo held before, while the
        ' lists of earlier sections have already been replaced.
        Try
            i = 0
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
            CounterInfo.TotalCounterInfoList = Nothing
            CounterInfo.TotalCounterInfoList = New CTotalCounterInfoList
            For Each node As XmlNode In xmlNodList
                TotalCounterInfo = New CTotalCounterInfo
                ' Type and Count are the i-th matches in the whole document, not within node.
                ' Example: for three TotalCounter entries where the second lacks Count, the Count
                ' list has two items. Entry 0 gets its own count and entry 1 gets the third's,
                ' while entry 2 reads Item(2), which is Nothing, so .Value throws and the method
                ' returns False.
                TotalCounterInfo.Type = node.SelectNodes("//TotalCounter/Type/text()", xmlNsMgr).Item(i).Value
                TotalCounterInfo.Count = node.SelectNodes("//TotalCounter/Count/text()", xmlNsMgr).Item(i).Value
                ' A new object is created on every pass, so no two list entries share one
                ' instance.
                CounterInfo.TotalCounterInfoList.Add(TotalCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        '
        'CopyCounterInfo
        '
        Dim CopyCounterInfo As CCopyCounterInfo
        Try
            i = 0
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New CCopyCounterInfoList
            For Each node As XmlNode In xmlNodList
                CopyCounterInfo = New CCopyCounterInfo
                ' The same document-wide pairing applies: //CopyCounter matches CopyCounter
                ' anywhere in the message, and a missing Type or Count shifts later entries until
                ' one reads past the end and fails.
                CopyCounterInfo.Type = node.SelectNodes("//CopyCounter/Type/text()", xmlNsMgr).Item(i).Value
                CopyCounterInfo.Count = node.SelectNodes("//CopyCounter/Count/text()", xmlNsMgr).Item(i).Value
                CounterInfo.CopyCounterInfoList.Add(CopyCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        '
        'PrintCounterInfo
        '
        Dim PrintCounterInfo As CPrintCounterInfo
        Try
            i = 0
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New CPrintCounterInfoList
            For Each node As XmlNode In xmlNodList
                PrintCounterInfo = New CPrintCounterInfo
                ' PrintCounter values pair the same way, so each entry needs both Type and Count
                ' for the section to succeed with aligned values.
                PrintCounterInfo.Type = node.SelectNodes("//PrintCounter/Type/text()", xmlNsMgr).Item(i).Value
                PrintCounterInfo.Count = node.SelectNodes("//PrintCounter/Count/text()", xmlNsMgr).Item(i).Value
                CounterInfo.PrintCounterInfoList.Add(PrintCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        '
        'ScanFaxCounterInfo
        '
        Dim ScanFaxCounterInfo As CScanFaxCounterInfo
        Try
            i = 0
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New CScanFaxCounterInfoList
            For Each node As XmlNode In xmlNodList
                ScanFaxCounterInfo = New CScanFaxCounterInfo
                ' ScanFaxCounter values pair the same way; a section with no ScanFaxCounter
                ' elements yields an empty list and moves on.
                ScanFaxCounterInfo.Type = node.SelectNodes("//ScanFaxCounter/Type/text()", xmlNsMgr).Item(i).Value
                ScanFaxCounterInfo.Count = node.SelectNodes("//ScanFaxCounter/Count/text()", xmlNsMgr).Item(i).Value
                CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        '
        'PaperSheetCounterInfo
        '
        'FullColorCounterInfo
        Dim PaperSheetCounterInfo As CPaperSheetCounterInfo
        Try
            i = 0
            ' The three paper-sheet sections fill lists on CounterInfo.PaperSheetInfo, which must
            ' already exist. They share the list type CPaperSheetInfoList and one variable, with a
            ' new object created for each entry.
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/FullColorCounterList/FullColorCounter")
            CounterInfo.PaperSheetInfo.FullColorCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.FullColorCounterInfoList = New CPaperSheetInfoList
            For Each node As XmlNode In xmlNodList
                PaperSheetCounterInfo = New CPaperSheetCounterInfo
                ' Type is still matched by document-wide position, so a FullColorCounter without
                ' Type shifts the types of later entries even though each Count is read locally.
                PaperSheetCounterInfo.Type = node.SelectNodes("//FullColorCounter/Type/text()", xmlNsMgr).Item(i).Value
                ' Count is read from the entry itself; an entry without it falls back to "0".
                Dim tempNode As XmlNode = node.SelectSingleNode("Count/text()", xmlNsMgr)
                If tempNode IsNot Nothing Then
                    PaperSheetCounterInfo.Count = tempNode.Value
                Else
                    ' Example: two FullColorCounter entries where only the first has Count "12"
                    ' yield counts "12" and "0", and the section succeeds.
                    PaperSheetCounterInfo.Count = "0"
                End If
                CounterInfo.PaperSheetInfo.FullColorCounterInfoList.Add(PaperSheetCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        'BlackCounterInfo
        Try
            i = 0
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/BlackCounterList/BlackCounter")
            CounterInfo.PaperSheetInfo.BlackCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.BlackCounterInfoList = New CPaperSheetInfoList
            For Each node As XmlNode In xmlNodList
                PaperSheetCounterInfo = New CPaperSheetCounterInfo
                PaperSheetCounterInfo.Type = node.SelectNodes("//BlackCounter/Type/text()", xmlNsMgr).Item(i).Value
                ' Black counters have no fallback: Count is paired by document-wide position like
                ' Type. An entry missing Count misaligns later counts and ends in False, where the
                ' two color sections would use "0".
                PaperSheetCounterInfo.Count = node.SelectNodes("//BlackCounter/Count/text()", xmlNsMgr).Item(i).Value
                CounterInfo.PaperSheetInfo.BlackCounterInfoList.Add(PaperSheetCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        'DoubleColorCounterInfo
        Try
            i = 0
            xmlNodList = xmlDocument.SelectNodes("//UserCounterInfo/PaperSheetCounter/DoubleColorCounterList/DoubleColorCounter")
            CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = Nothing
            CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList = New CPaperSheetInfoList
            For Each node As XmlNode In xmlNodList
                PaperSheetCounterInfo = New CPaperSheetCounterInfo
                PaperSheetCounterInfo.Type = node.SelectNodes("//DoubleColorCounter/Type/text()", xmlNsMgr).Item(i).Value
                ' As with full color, only a direct Count child of this entry is read, and its
                ' absence gives "0".
                Dim tempNode As XmlNode = node.SelectSingleNode("Count/text()", xmlNsMgr)
                If tempNode IsNot Nothing Then
                    PaperSheetCounterInfo.Count = tempNode.Value
                Else
                    PaperSheetCounterInfo.Count = "0"
                End If
                CounterInfo.PaperSheetInfo.DoubleColorCounterInfoList.Add(PaperSheetCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        ' True is reached only when all seven sections complete, and a section whose path matches
        ' nothing counts as a success with an empty list.
        Return True
    End Function

    ''' <summary>
    ''' BySizeCounterInfoListを設定します。
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="CounterInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As CDeviceCounterInfo) As Boolean
        'XmlNodeListの作成
        Dim xmlNodList As XmlNodeList

        Dim xmlDocument As New XmlDocument
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlNsMgr As New XmlNamespaceManager(xmlDocument.NameTable)
        xmlNsMgr.AddNamespace("m", MessageNamespace)

        Try
            Dim bySizeCounterInfo As CBySizeCounterInfo
            Dim i As Integer = 0

            ' The detail list is replaced before reading. CounterInfo.DetailCounterInfo must
            ' already exist, or the exception makes the method return False.
            xmlNodList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New CBySizeCounterInfoList
            For Each node As XmlNode In xmlNodList
                bySizeCounterInfo = New CBySizeCounterInfo
                bySizeCounterInfo.PaperType = node.SelectNodes("//BySizeCounterInfo/PaperType/text()", xmlNsMgr).Item(i).Value
                bySizeCounterInfo.Index = node.SelectNodes("//BySizeCounterInfo/Index/text()", xmlNsMgr).Item(i).Value
                bySizeCounterInfo.Count = node.SelectNodes("//BySizeCounterInfo/Count/text()", xmlNsMgr).Item(i).Value
                ' All four fields are required and paired by position among all BySizeCounterInfo
                ' elements. Example: if the first of two entries lacks SizeCode, entry 0 takes the
                ' second entry's SizeCode and entry 1 reads Item(1) as Nothing and throws. The
                ' method then returns False, with the list holding entry 0 and its shifted
                ' SizeCode.
                bySizeCounterInfo.SizeCode = node.SelectNodes("//BySizeCounterInfo/SizeCode/text()", xmlNsMgr).Item(i).Value
                ' An entry is added only after all four fields are read, so a failed entry never
                ' reaches the list.
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(bySizeCounterInfo)
                i = i + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        ' A message with no BySizeCounterInfo elements leaves an empty list and returns True.
        Return True
    End Function

#End Region

End Class
End Namespace
