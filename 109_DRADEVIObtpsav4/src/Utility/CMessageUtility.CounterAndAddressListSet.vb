' Reads device reply messages, held as XML strings, into data objects: parts status for the
' platen, key device, HDD and RDS, box configuration, counters, consumables, licence groups, the
' audit log setting, address settings, and abbreviation and box lists. Every function parses its
' string into a fresh XmlDocument, so calls share no state. LoadXml sits before each Try, so
' malformed XML raises XmlException to the caller instead of giving a failure value. Values are
' found with '//' XPath paths and written into the caller's object. Errors inside the Try come
' back as False, 0 or an empty string, and any fields written before the error keep their new
' values. The readers for licence groups, abbreviations and boxes pass each matched element's
' OuterXml to a per-item parser as a separate message.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address

Namespace Utility

Partial Public Class CMessageUtility
    ''' <summary>
    ''' Platen情報の取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Platen"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As CPlaten) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        ' The "m" prefix is registered here, but the XPath strings in this file carry no prefix,
        ' so they match only elements that are in no namespace.
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Platen")
        Try
            ' Open and PaperExist are required. If either element is missing, SelectSingleNode
            ' returns Nothing and .Value throws, so control goes to the Catch and False is
            ' returned. Open may already be written when PaperExist fails.
            Platen.Open = xmldoc.SelectSingleNode("//Platen/Open/text()", nsmgr).Value
            Platen.PaperExist = xmldoc.SelectSingleNode("//Platen/PaperExist/text()", nsmgr).Value
            Dim xmlNodeTemporaryRescue As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Platen/TemporaryRescue/text()", nsmgr)
            ' 値が存在する場合、値を変換
            If Not xmlNodeTemporaryRescue Is Nothing Then
                Platen.TemporaryRescue = xmlNodeTemporaryRescue.Value
            Else
                ' TemporaryRescue is optional. When it is absent, the field is set to "Off" rather
                ' than left at its previous value.
                Platen.TemporaryRescue = "Off"
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing

            Return False
        End Try
    End Function

    ''' <summary>
    ''' KeyDevice情報の取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="KeyDevice"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As CKeyDevice) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//KeyDevice")
        Try
            ' Installed is required. If it is missing, False is returned before Status or Type are
            ' touched.
            KeyDevice.Installed = xmldoc.SelectSingleNode("//KeyDevice/Installed/text()", nsmgr).Value
            ' ToUpper makes the check case-insensitive, so "true" and "True" both lead to reading
            ' Status and Type, and both become required. Any other value leaves those two fields
            ' as they were.
            If KeyDevice.Installed.ToUpper = "TRUE" Then
                KeyDevice.Status = xmldoc.SelectSingleNode("//KeyDevice/Status/text()", nsmgr).Value
                KeyDevice.Type = xmldoc.SelectSingleNode("//KeyDevice/Type/text()", nsmgr).Value
            End If

            Return True
        Catch ex As Exception
            xmlNode = Nothing

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Hdd情報の取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Hdd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As CHdd) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Hdd")
        Try
            ' Exist is the only Hdd field whose absence makes the method return False.
            Hdd.Exist = xmldoc.SelectSingleNode("//Hdd/Exist/text()", nsmgr).Value
            ' Hddの状態を取得
            xmlNode = xmldoc.SelectSingleNode("//Hdd/Status")
            ' Hddの状態が存在しない場合
            If xmlNode Is Nothing Then
            Else

                Hdd.Status = xmlNode.InnerText
            End If
            ' 一時救済
            xmlNode = xmldoc.SelectSingleNode("//Hdd/TemporaryRescue")
            ' 一時救済が存在しない場合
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
    ''' Rds情報の取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Rds"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As CRds) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Rds")
        Try
            ' Modem and Controller are both required. If Controller is missing, Modem has already
            ' been written when False is returned.
            Rds.Modem = xmldoc.SelectSingleNode("//Rds/Modem/text()", nsmgr).Value
            Rds.Controller = xmldoc.SelectSingleNode("//Rds/Controller/text()", nsmgr).Value
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the maximum and current box counts for bulletin board, relay and user boxes. All six
    ''' values are required, and a missing one returns False with the values before it already
    ''' written.
    ''' </summary>
    Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As CBoxConfigurationInfo) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Try
            ' All writes go through the object returned by BoxConfiguration. Setting the local to
            ' Nothing afterwards clears only this local reference.
            Dim boxconfiguration As CBoxConfiguration = BoxConfigurationInfo.BoxConfiguration
            boxconfiguration.BulletinBoard.MaxNumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
            boxconfiguration.BulletinBoard.NumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", nsmgr).Value
            boxconfiguration.Relay.MaxNumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
            boxconfiguration.Relay.NumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", nsmgr).Value
            boxconfiguration.User.MaxNumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", nsmgr).Value
            boxconfiguration.User.NumberOfBox = xmldoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", nsmgr).Value
            boxconfiguration = Nothing

        Catch ex As Exception
            Return False

        End Try
        Return True
    End Function


    ''' <summary>
    ''' カウンタ情報をセットする
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="CounterInfo"></param>
    ''' <returns></returns>
    ''' <remarks>ユーザカウンタ単位の詳細情報(総カウント)を取得する GetUserCounterを使用</remarks>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As CDeviceCounterInfo) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument

        xmldoc.LoadXml(xmlMessage)
        Dim msgNameSpaceMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        Dim xmlNode As System.Xml.XmlNode

        msgNameSpaceMgr.AddNamespace("m", MessageNamespace)
        Try
            ' The counter i ties each loop pass to document-wide results. Each '//' path is
            ' evaluated from the document root, not from xmlNodeListItem, so SelectNodes returns
            ' every TotalCounter Type in the whole message and Item(i) picks the i-th one. With
            ' two TotalCounter elements, pass 0 takes the first Type and Count and pass 1 takes
            ' the second.
            Dim i As Integer = 0
            Dim xmlNodeList As System.Xml.XmlNodeList

            xmlNodeList = xmldoc.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")

            ' 総カウント
            CounterInfo.TotalCounterInfoList = Nothing
            ' The list is replaced before it is filled. An empty TotalCounterList therefore gives
            ' an empty list and lets this section succeed. On failure, the list keeps the entries
            ' added so far.
            CounterInfo.TotalCounterInfoList = New CTotalCounterInfoList()
            For Each xmlNodeListItem As System.Xml.XmlNode In xmlNodeList
                Dim tci As CTotalCounterInfo
                tci = New CTotalCounterInfo()
                ' If any TotalCounter lacks Type or Count, the positions shift. A later Item(i)
                ' then runs past the end and returns Nothing, and .Value throws into the Catch.
                tci.Type = xmlNodeListItem.SelectNodes("//TotalCounter/Type/text()", msgNameSpaceMgr).Item(i).Value
                tci.Count = xmlNodeListItem.SelectNodes("//TotalCounter/Count/text()", msgNameSpaceMgr).Item(i).Value
                CounterInfo.TotalCounterInfoList.Add(tci)
                i += 1
            Next
        Catch ex As Exception
            ' Returning here leaves the Copy, Print and ScanFax lists exactly as they were before
            ' the call.
            Return False
        End Try

        ' The copy, print and scan/FAX sections repeat the total-counter pattern, each in its own
        ' Try and in this fixed order. Every section that completes keeps its rebuilt list even if
        ' a later section fails.
        Try
            Dim i As Integer = 0
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")

            ' コピー
            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New CCopyCounterInfoList()
            For Each xmlNodeListItem As System.Xml.XmlNode In xmlNodeList
                Dim cci As CCopyCounterInfo
                cci = New CCopyCounterInfo()
                cci.Type = xmlNodeListItem.SelectNodes("//CopyCounter/Type/text()", msgNameSpaceMgr).Item(i).Value
                cci.Count = xmlNodeListItem.SelectNodes("//CopyCounter/Count/text()", msgNameSpaceMgr).Item(i).Value
                CounterInfo.CopyCounterInfoList.Add(cci)
                i += 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Try
            Dim i As Integer = 0
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")

            ' プリント
            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New CPrintCounterInfoList()
            For Each xmlNodeListItem As System.Xml.XmlNode In xmlNodeList
                Dim pci As CPrintCounterInfo
                pci = New CPrintCounterInfo()
                pci.Type = xmlNodeListItem.SelectNodes("//PrintCounter/Type/text()", msgNameSpaceMgr).Item(i).Value
                pci.Count = xmlNodeListItem.SelectNodes("//PrintCounter/Count/text()", msgNameSpaceMgr).Item(i).Value
                CounterInfo.PrintCounterInfoList.Add(pci)
                i += 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Try
            Dim i As Integer = 0
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")

            ' スキャン/FAX
            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New CScanFaxCounterInfoList()
            For Each xmlNodeListItem As System.Xml.XmlNode In xmlNodeList
                Dim sci As CScanFaxCounterInfo
                sci = New CScanFaxCounterInfo()
                sci.Type = xmlNodeListItem.SelectNodes("//ScanFaxCounter/Type/text()", msgNameSpaceMgr).Item(i).Value
                sci.Count = xmlNodeListItem.SelectNodes("//ScanFaxCounter/Count/text()", msgNameSpaceMgr).Item(i).Value
                CounterInfo.ScanFaxCounterInfoList.Add(sci)
                i += 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try
        ' True means all four lists were rebuilt. An empty list in any of them still counts as
        ' success.
        Return True
    End Function

    ''' <summary>
    ''' Reads per-size counters into DetailCounterInfo.BySizeCounterInfoList. The n-th PaperType,
    ''' Index, Count and SizeCode found anywhere in the document are paired with the n-th
    ''' BySizeCounterInfo. If DetailCounterInfo is Nothing, the resulting exception is caught and
    ''' False is returned.
    ''' </summary>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As CDeviceCounterInfo) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)
        Dim msgNameSpaceMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        Dim xmlNode As System.Xml.XmlNode

        msgNameSpaceMgr.AddNamespace("m", MessageNamespace)
        Try
            Dim i As Integer = 0
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")

            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New CBySizeCounterInfoList()
            For Each xmlNodeListItem As System.Xml.XmlNode In xmlNodeList
                Dim sci As CBySizeCounterInfo
                sci = New CBySizeCounterInfo()
                sci.PaperType = xmlNodeListItem.SelectNodes("//BySizeCounterInfo/PaperType/text()", msgNameSpaceMgr).Item(i).Value
                sci.Index = xmlNodeListItem.SelectNodes("//BySizeCounterInfo/Index/text()", msgNameSpaceMgr).Item(i).Value
                sci.Count = xmlNodeListItem.SelectNodes("//BySizeCounterInfo/Count/text()", msgNameSpaceMgr).Item(i).Value
                sci.SizeCode = xmlNodeListItem.SelectNodes("//BySizeCounterInfo/SizeCode/text()", msgNameSpaceMgr).Item(i).Value
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(sci)
                i += 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Return True
    End Function
    ''' <summary>
    ''' Consumableの取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="ConsumableList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As CConsumableList) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument

        xmldoc.LoadXml(xmlMessage)
        Dim msgNameSpaceMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)

        msgNameSpaceMgr.AddNamespace("m", MessageNamespace)

        ' The ByRef variable is cleared and then pointed at a new list, so the list object the
        ' caller passed in is not changed. After a failure mid-loop, the caller holds the partly
        ' filled new list.
        ConsumableList = Nothing
        Try
            Dim i As Integer = 0
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//ConsumableList/Consumable")

            ConsumableList = Nothing
            ConsumableList = New CConsumableList()
            For Each xmlNodeListItem As System.Xml.XmlNode In xmlNodeList
                Dim con As New DataObjectV54.Device.AdminInfo.Comsumable.CConsumable

                ' Item(i) returns Nothing when the document has fewer matches than i + 1. The
                ' node, possibly Nothing, is handed to isNullStr rather than being read with
                ' .Value here.
                con.Color = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/Color/text()", msgNameSpaceMgr).Item(i))
                con.Name = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/Name/text()", msgNameSpaceMgr).Item(i))
                con.Type = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/Type/text()", msgNameSpaceMgr).Item(i))

                con.CurrentLevel.LevelPer = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", msgNameSpaceMgr).Item(i))
                con.CurrentLevel.LevelState = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", msgNameSpaceMgr).Item(i))

                con.StartDate.Year = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/StartDate/Year/text()", msgNameSpaceMgr).Item(i))
                con.StartDate.Month = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/StartDate/Month/text()", msgNameSpaceMgr).Item(i))
                con.StartDate.Day = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/StartDate/Day/text()", msgNameSpaceMgr).Item(i))

                con.EndForecast.Year = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/EndForecast/Year/text()", msgNameSpaceMgr).Item(i))
                con.EndForecast.Month = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/EndForecast/Month/text()", msgNameSpaceMgr).Item(i))
                con.EndForecast.Day = isNullStr(xmlNodeListItem.SelectNodes("//Consumable/EndForecast/Day/text()", msgNameSpaceMgr).Item(i))


                ' A copy of con is added to the list, and con itself is created new on every pass.
                ConsumableList.Add(con.Copy())

                i += 1
            Next
        Catch ex As Exception
            Dim xmlNode As System.Xml.XmlNode = Nothing
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    '''  ReferLicenceSettingの取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="ReferLicenceSetting"></param>
    ''' <returns>ReferLicenceSettingの数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As CReferLicenceSetting) As Integer
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' A Nothing list makes the method return 0 before any element is read. The XML has already
        ' been loaded at this point, so malformed input still raises.
        If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
            Return 0
        End If

        Try
            Dim ReferLicenceGroup As CReferLicenceGroup
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//ReferLicenceGroup")
            For Each xmlNodeItem As System.Xml.XmlNode In xmlNodeList
                ReferLicenceGroup = New CReferLicenceGroup()
                ' SetReferLicenceGroup reparses each group's OuterXml as a document of its own, so
                ' its '//ReferLicenceGroup/...' paths see only this group. Its Boolean result is
                ' not checked, so the group is added with whatever fields were set.
                SetReferLicenceGroup(xmlNodeItem.OuterXml, MessageNamespace, ReferLicenceGroup)
                ' Groups are appended to the existing list, not replacing it, so calling twice
                ' with the same message adds each group twice.
                ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy)
            Next
            ' The count is the number of matched elements. On an exception, 0 is returned even
            ' though some groups may already have been added to the list.
            Return xmlNodeList.Count
        Catch ex As Exception
            Dim xmlNode As System.Xml.XmlNode = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' AuditLogLevel取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            ' 監査ログ
            Dim xmlNodeAuditLog As System.Xml.XmlNode = xmldoc.SelectSingleNode("//LogStatus/AuditLog")
            ' 履歴が存在しない場合
            If xmlNodeAuditLog Is Nothing Then
                Return ""
            End If
            Return xmldoc.SelectSingleNode("//LogStatus/AuditLog/text()").Value

        Catch ex As Exception
            Dim xmlNode As System.Xml.XmlNode = Nothing
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Fills one licence group from a message that holds a ReferLicenceGroup element; with several
    ''' groups present, the '//' paths read the first one. ReferGroupNo and ReferPossibleLevel are
    ''' required, and ReferGroupName defaults to an empty string. A message with no group returns
    ''' True without touching the object.
    ''' </summary>
    Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As CReferLicenceGroup) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//ReferLicenceGroup")
            If Not xmlNode Is Nothing Then
                ReferLicenceGroup.ReferGroupNo = xmldoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                If Not xmldoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") Is Nothing Then
                    ReferLicenceGroup.ReferGroupName = xmldoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                Else
                    ReferLicenceGroup.ReferGroupName = ""
                End If
                ReferLicenceGroup.ReferPossibleLevel = xmldoc.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value

            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reads Support, MaxValue and UserEdit for the Abbr, GroupAbbr and ProgramKeyInfo settings
    ''' into Address.
    ''' </summary>
    Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As DataObjectV54.Device.CAddress) As Boolean
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Try
            Dim xmlNode As System.Xml.XmlNode = xmldoc.SelectSingleNode("//Abbr")
            ' GroupAbbr is read inside the Abbr check, so whenever Abbr is present GroupAbbr must
            ' be present too. A missing GroupAbbr returns False before ProgramKeyInfo is reached,
            ' while a message with no Abbr skips both.
            If Not xmlNode Is Nothing Then
                Address.AbbrConfiguration.Support = xmldoc.SelectSingleNode("//Abbr/Support/text()").Value
                Address.AbbrConfiguration.MaxValue = xmldoc.SelectSingleNode("//Abbr/MaxValue/text()").Value
                Address.AbbrConfiguration.UserEdit = xmldoc.SelectSingleNode("//Abbr/UserEdit/text()").Value
                Address.GroupAbbrConfiguration.Support = xmldoc.SelectSingleNode("//GroupAbbr/Support/text()").Value
                Address.GroupAbbrConfiguration.MaxValue = xmldoc.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                Address.GroupAbbrConfiguration.UserEdit = xmldoc.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value

            End If

            ' ProgramKeyInfo may be absent on its own. When it is present, all three of its
            ' children are required.
            xmlNode = xmldoc.SelectSingleNode("//ProgramKeyInfo")
            If Not xmlNode Is Nothing Then
                Address.ProgramKeyConfiguration.Support = xmldoc.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                Address.ProgramKeyConfiguration.MaxValue = xmldoc.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                Address.ProgramKeyConfiguration.UserEdit = xmldoc.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
            End If
            Return True
        Catch ex As Exception
            Dim xmlNode As System.Xml.XmlNode = Nothing
            Return False
        End Try
    End Function
    ''' <summary>
    '''  AbbrListの取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="AbbrCollection"></param>
    ''' <returns>ポーリング応答数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As DataObjectV54.Device.Address.CAbbrCollection) As Integer
        Dim xmldoc As New System.Xml.XmlDocument
        ' PreserveWhitespace keeps whitespace-only text nodes, so each Abbr's OuterXml handed to
        ' SetAbbr keeps its original spacing.
        xmldoc.PreserveWhitespace = True
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Try
            Dim ab As CAbbr
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//Abbr")
            For Each xmlNodeItem As System.Xml.XmlNode In xmlNodeList
                ab = New CAbbr()
                SetAbbr(xmlNodeItem.OuterXml, MessageNamespace, ab)
                ' The loop runs i from 1 to Count and indexes i - 1, so it covers positions 0 to
                ' Count - 1, and an empty collection skips it. Every entry whose AbbrNo matches is
                ' replaced by a copy. An Abbr with no matching entry is dropped, so the collection
                ' never grows here. For example, with entries numbered 3 and 7 and a message
                ' holding 7 and 9, only the entry for 7 changes.
                For i As Integer = 1 To AbbrCollection.Count
                    If AbbrCollection.Item(i - 1).AbbrNo = ab.AbbrNo Then
                        AbbrCollection.Item(i - 1) = ab.Copy
                    End If
                Next
            Next
            ' The return value counts all Abbr elements in the message, matched or not. If
            ' AbbrCollection is Nothing and the message has at least one Abbr, reading Count
            ' throws and 0 is returned.
            Return xmlNodeList.Count
        Catch ex As Exception
            Dim xmlNode As System.Xml.XmlNode = Nothing
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' BoxListの取得
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="UserBoxList"></param>
    ''' <returns>ポーリング応答数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As CUserBoxList) As Integer
        Dim xmldoc As New System.Xml.XmlDocument
        xmldoc.LoadXml(xmlMessage)

        Dim nsmgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        ' A Nothing list makes the method return 0 before any element is read. Otherwise each
        ' BoxInfo element's OuterXml is parsed by SetBox, and a copy of the result is appended to
        ' the existing list.
        If UserBoxList Is Nothing Then
            Return 0
        End If

        Try
            Dim Box As CBoxInfo
            Dim xmlNodeList As System.Xml.XmlNodeList
            xmlNodeList = xmldoc.SelectNodes("//BoxInfo")
            For Each xmlNodeItem As System.Xml.XmlNode In xmlNodeList
                Box = New CBoxInfo()
                SetBox(xmlNodeItem.OuterXml, MessageNamespace, Box)
                UserBoxList.Add(Box.Copy)
            Next
            ' The count is the number of matched BoxInfo elements. On an exception, 0 comes back,
            ' and any boxes added so far stay in the list.
            Return xmlNodeList.Count
        Catch ex As Exception
            Dim xmlNode As System.Xml.XmlNode = Nothing
            Return 0
        End Try
    End Function

End Class
End Namespace
