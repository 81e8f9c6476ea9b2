' Converts device response messages, given as XML strings, into the properties of data objects for
' part status, box configuration, counters, consumables, licence groups, audit-log status, address
' configuration and the abbreviation and box lists. Every function parses its own copy of the
' message with XmlDocument.LoadXml before its Try block, so malformed XML throws to the caller,
' while a missing element is usually caught and turned into a False, 0 or empty result. The list
' readers either rebuild a target list, append to it or replace matching entries. The licence,
' abbreviation and box readers pass each element's OuterXml to a per-item reader
' (SetReferLicenceGroup, SetAbbr, SetBox), which parses that fragment again. No state is shared
' between calls; targets arrive ByRef and are filled in place, so fields set before a failure stay
' set.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminInfo.Comsumable
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address

Namespace Utility
Partial Public Class CMessageUtility

#Region " SetDevicePartsStatus Parts status object "
    ''' <summary>
    ''' Platen部
    ''' </summary>
    ''' <param name="xmlMessage">DeviceCenter VerTag Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="Platen">Platen object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal _
             MessageNamespace As String, ByRef Platen As DataObjectV53.Device.AdminInfo.PartStatus.CPlaten) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNamespace As Xml.XmlNamespaceManager
        Dim xmlNode As Xml.XmlNode

        ' The message is parsed outside the Try, so a string that is not well-formed XML raises an
        ' exception to the caller instead of producing False.
        xmlDoc.LoadXml(xmlMessage)
        xmlNamespace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        ' The "m" prefix is registered, but none of the paths below use it, so they match elements
        ' by name only when those elements are in no namespace.
        xmlNamespace.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDoc.SelectSingleNode("//Platen")

        Try
            ' Open and PaperExist are required: if either text node is missing, SelectSingleNode
            ' returns Nothing, reading .Value throws, and the function returns False with any
            ' field already set left in place.
            Platen.Open = xmlDoc.SelectSingleNode("//Platen/Open/text()", xmlNamespace).Value
            Platen.PaperExist = xmlDoc.SelectSingleNode("//Platen/PaperExist/text()", xmlNamespace).Value
            ' TemporaryRescue is optional: its node is tested before use, and when it is absent
            ' the field is given "Off" instead of failing.
            Dim xmlNodeTempraryRescue As Xml.XmlNode = xmlDoc.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlNamespace)
            If xmlNodeTempraryRescue IsNot Nothing Then
                Platen.TemporaryRescue = xmlNodeTempraryRescue.Value
            Else
                'v5.2
                Platen.TemporaryRescue = "Off"
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function


    ''' <summary>
    ''' KeyDevice部
    ''' </summary>
    ''' <param name="xmlMessage">DeviceCenter VerTag Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="KeyDevice">KeyDevice object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal _
             MessageNamespace As String, ByRef KeyDevice As DataObjectV53.Device.AdminInfo.PartStatus.CKeyDevice) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNamespace As Xml.XmlNamespaceManager
        Dim xmlNode As Xml.XmlNode

        xmlDoc.LoadXml(xmlMessage)
        xmlNamespace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDoc.SelectSingleNode("//KeyDevice")

        Try
            ' Installed is required; a missing node makes .Value throw, and the function returns
            ' False.
            KeyDevice.Installed = xmlDoc.SelectSingleNode("//KeyDevice/Installed/text()", xmlNamespace).Value
            ' The value is upper-cased before comparing, so "true", "True" and "TRUE" all count as
            ' installed; any other value leaves Status and Type as they were.
            If KeyDevice.Installed.ToUpper = "TRUE" Then
                ' Within the installed branch, Status and Type are both required; a missing one
                ' returns False after Installed has already been stored.
                KeyDevice.Status = xmlDoc.SelectSingleNode("//KeyDevice/Status/text()", xmlNamespace).Value
                KeyDevice.Type = xmlDoc.SelectSingleNode("//KeyDevice/Type/text()", xmlNamespace).Value
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' HDD部
    ''' </summary>
    ''' <param name="xmlMessage">DeviceCenter VerTag Message</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="Hdd">HDD object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal _
                MessageNamespace As String, ByRef Hdd As DataObjectV53.Device.AdminInfo.PartStatus.CHdd) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNamespace As Xml.XmlNamespaceManager
        Dim xmlNode As Xml.XmlNode

        xmlDoc.LoadXml(xmlMessage)
        xmlNamespace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDoc.SelectSingleNode("//Hdd")

        Try
            ' Exist is the only required field. The two reads after it test for the element and
            ' use InnerText, so an absent element leaves the property unchanged, and an empty
            ' element yields an empty string rather than an exception.
            Hdd.Exist = xmlDoc.SelectSingleNode("//Hdd/Exist/text()", xmlNamespace).Value
            xmlNode = xmlDoc.SelectSingleNode("//Hdd/Status")
            If xmlNode IsNot Nothing Then
                Hdd.Status = xmlNode.InnerText
            End If
            xmlNode = xmlDoc.SelectSingleNode("//Hdd/TemporaryRescue")
            If xmlNode IsNot Nothing Then
                Hdd.TemporaryRescue = xmlNode.InnerText
            End If

            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads Modem and Controller from the Rds element; both are required, and a missing one
    ''' returns False after any earlier assignment has been kept.
    ''' </summary>
    Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal _
            MessageNamespace As String, ByRef Rds As DataObjectV53.Device.AdminInfo.PartStatus.CRds) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNamespace As Xml.XmlNamespaceManager
        Dim xmlNode As Xml.XmlNode

        xmlDoc.LoadXml(xmlMessage)
        xmlNamespace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        xmlNode = xmlDoc.SelectSingleNode("//Rds")

        Try
            Rds.Modem = xmlDoc.SelectSingleNode("//Rds/Modem/text()", xmlNamespace).Value
            Rds.Controller = xmlDoc.SelectSingleNode("//Rds/Controller/text()", xmlNamespace).Value
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

#End Region  ' SetDevicePartsStatus Parts status object

#Region " SetBoxConfiguration Box configuration object "

    ''' <summary>
    ''' Copies the maximum and current box counts for the bulletin board, relay and user categories;
    ''' all six text nodes are required, and the first missing one ends the function with False.
    ''' </summary>
    Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal _
            MessageNamespace As String, ByRef BoxConfigurationInfo As DataObjectV53.Device.Box.CBoxConfigurationInfo) As Boolean

        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNamespace As Xml.XmlNamespaceManager

        xmlDoc.LoadXml(xmlMessage)
        xmlNamespace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        Try
            ' If BoxConfigurationInfo, or an object reached through it, is Nothing, the access
            ' throws and is caught, so it is reported as False in the same way as a missing
            ' element.
            With BoxConfigurationInfo.BoxConfiguration
                .BulletinBoard.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", xmlNamespace).Value
                .BulletinBoard.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", xmlNamespace).Value
                .Relay.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", xmlNamespace).Value
                .Relay.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", xmlNamespace).Value
                .User.MaxNumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", xmlNamespace).Value
                .User.NumberOfBox = xmlDoc.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", xmlNamespace).Value
            End With

        Catch ex As Exception
            Return False
        End Try

        ' Reached only when every assignment in the With block succeeded.
        Return True

    End Function
#End Region  ' SetBoxConfiguration Box configuration object

#Region " SetCounter Counter object "
    ''' <summary>
    ''' Rebuilds four counter lists on CounterInfo (total, copy, print, scan/fax), each in its own
    ''' Try. The first failing section returns False; lists for the sections after it keep their
    ''' previous contents, while the sections before it have already been replaced.
    ''' </summary>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal _
       MessageNamespace As String, ByRef CounterInfo As DataObjectV53.Device.AdminInfo.CDeviceCounterInfo) As Boolean

        Dim xmlNMSPMng As Xml.XmlNamespaceManager
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode

        Dim TotalCounterInfo As DataObjectV53.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
        Dim CopyCounterInfo As DataObjectV53.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
        Dim PrintCounterInfo As DataObjectV53.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
        Dim ScanFaxCounterInfo As DataObjectV53.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

        Dim strUnit As String = ""
        Dim strType As String = ""
        Dim intBefore As Integer = 0

        xmlDoc.LoadXml(xmlMessage)

        xmlNMSPMng = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNMSPMng.AddNamespace("m", MessageNamespace)

        Try
            intBefore = 0
            ' Only TotalCounter elements under UserCounterInfo/TotalCounterList drive the loop.
            ' The list is replaced with a new, empty one first, so a message with no such elements
            ' leaves an empty list and still succeeds.
            xmlNodeList = xmlDoc.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
            CounterInfo.TotalCounterInfoList = Nothing
            CounterInfo.TotalCounterInfoList = New DataObjectV53.Device.AdminInfo.Counter.CTotalCounterInfoList
            For Each xmlNode In xmlNodeList
                ' The queries below start with //, so they ignore the context node and return
                ' every matching text node in the whole document, in document order;
                ' Item(intBefore) picks the one at this pass's position. Example: with counters A
                ' (Type 1, Count 50) and B (Type 2, Count 7), pass 0 takes 1 and 50, and pass 1
                ' takes 2 and 7.
                TotalCounterInfo = New DataObjectV53.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
                'Typetypeタグ一つずつある場合
                TotalCounterInfo.Type = xmlNode.SelectNodes("//TotalCounter/Type/text()", xmlNMSPMng).Item(intBefore).Value
                ' Type and Count stay paired only when every TotalCounter in the message has
                ' exactly one of each, and TotalCounter elements outside the list are counted too.
                ' If one is missing, later values shift up and the last pass gets Nothing from
                ' Item, so .Value throws and the section returns False.
                TotalCounterInfo.Count = xmlNode.SelectNodes("//TotalCounter/Count/text()", xmlNMSPMng).Item(intBefore).Value
                CounterInfo.TotalCounterInfoList.Add(TotalCounterInfo)
                ' intBefore advances once per node so that it keeps tracking the node's position
                ' in the document-wide results.
                intBefore = intBefore + 1
            Next
        Catch ex As Exception
            Return False
        End Try

        Try
            intBefore = 0
            ' Copy counters use the same positional pairing as the total counters, with the index
            ' reset to zero.
            xmlNodeList = xmlDoc.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
            CounterInfo.CopyCounterInfoList = Nothing
            CounterInfo.CopyCounterInfoList = New DataObjectV53.Device.AdminInfo.Counter.CCopyCounterInfoList
            For Each xmlNode In xmlNodeList
                CopyCounterInfo = New DataObjectV53.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
                'Typetypeタグ一つずつある場合
                CopyCounterInfo.Type = xmlNode.SelectNodes("//CopyCounter/Type/text()", xmlNMSPMng).Item(intBefore).Value
                CopyCounterInfo.Count = xmlNode.SelectNodes("//CopyCounter/Count/text()", xmlNMSPMng).Item(intBefore).Value
                CounterInfo.CopyCounterInfoList.Add(CopyCounterInfo)
                intBefore = intBefore + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Try
            intBefore = 0
            ' Print counters: the list is replaced before reading, so a failure partway through
            ' leaves a partly filled new list rather than the old one.
            xmlNodeList = xmlDoc.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
            CounterInfo.PrintCounterInfoList = Nothing
            CounterInfo.PrintCounterInfoList = New DataObjectV53.Device.AdminInfo.Counter.CPrintCounterInfoList
            For Each xmlNode In xmlNodeList

                PrintCounterInfo = New DataObjectV53.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
                'Typetypeタグ一つずつある場合
                PrintCounterInfo.Type = xmlNode.SelectNodes("//PrintCounter/Type/text()", xmlNMSPMng).Item(intBefore).Value
                PrintCounterInfo.Count = xmlNode.SelectNodes("//PrintCounter/Count/text()", xmlNMSPMng).Item(intBefore).Value
                CounterInfo.PrintCounterInfoList.Add(PrintCounterInfo)
                intBefore = intBefore + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Try
            intBefore = 0
            ' Scan/fax counters are read last. By then the total, copy and print lists have
            ' already been replaced, so a failure here returns False with those three lists
            ' updated.
            xmlNodeList = xmlDoc.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
            CounterInfo.ScanFaxCounterInfoList = Nothing
            CounterInfo.ScanFaxCounterInfoList = New DataObjectV53.Device.AdminInfo.Counter.CScanFaxCounterInfoList
            For Each xmlNode In xmlNodeList

                ScanFaxCounterInfo = New DataObjectV53.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
                'Typetypeタグ一つずつある場合
                ScanFaxCounterInfo.Type = xmlNode.SelectNodes("//ScanFaxCounter/Type/text()", xmlNMSPMng).Item(intBefore).Value
                ScanFaxCounterInfo.Count = xmlNode.SelectNodes("//ScanFaxCounter/Count/text()", xmlNMSPMng).Item(intBefore).Value
                CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)
                intBefore = intBefore + 1

            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        ' True only when all four sections finished.
        Return True

    End Function
#End Region  ' SetCounter Counter object

#Region " SetCounter Counter object "
    ''' <summary>
    ''' Rebuilds DetailCounterInfo.BySizeCounterInfoList from BySizeCounterInfo elements, reading
    ''' PaperType, Index, Count and SizeCode with the same document-wide positional indexing as
    ''' SetCounter_Total.
    ''' </summary>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal _
       MessageNamespace As String, ByRef CounterInfo As DataObjectV53.Device.AdminInfo.CDeviceCounterInfo) As Boolean

        Dim xmlNMSPMng As Xml.XmlNamespaceManager
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode

        Dim BySizeCounterInfo As DataObjectV53.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

        xmlDoc.LoadXml(xmlMessage)

        xmlNMSPMng = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNMSPMng.AddNamespace("m", MessageNamespace)

        Try
            Dim intBefore As Integer = 0
            xmlNodeList = xmlDoc.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
            ' DetailCounterInfo must already be set; if it is Nothing, this line throws and the
            ' function returns False without building a list.
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
            CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DataObjectV53.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
            For Each xmlNode In xmlNodeList
                BySizeCounterInfo = New DataObjectV53.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo
                'Typetypeタグ一つずつある場合
                BySizeCounterInfo.PaperType = xmlNode.SelectNodes("//BySizeCounterInfo/PaperType/text()", xmlNMSPMng).Item(intBefore).Value
                ' All four fields are taken at position intBefore, so each BySizeCounterInfo
                ' element needs exactly one child of each name. For example, for the third element
                ' (intBefore = 2), Index is the third Index text node in the message.
                BySizeCounterInfo.Index = xmlNode.SelectNodes("//BySizeCounterInfo/Index/text()", xmlNMSPMng).Item(intBefore).Value
                BySizeCounterInfo.Count = xmlNode.SelectNodes("//BySizeCounterInfo/Count/text()", xmlNMSPMng).Item(intBefore).Value
                BySizeCounterInfo.SizeCode = xmlNode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", xmlNMSPMng).Item(intBefore).Value
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(BySizeCounterInfo)
                intBefore = intBefore + 1
            Next
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

        Return True

    End Function
#End Region  ' SetCounter Counter object

#Region " SetConsumableList Consumable object "
    Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal _
        MessageNamespace As String, ByRef ConsumableList As DataObjectV53.Device.AdminInfo.CConsumableList) As Boolean

        Dim xmlNamespace As Xml.XmlNamespaceManager
        Dim xmlDoc As New Xml.XmlDocument
        Dim xmlNodeList As Xml.XmlNodeList
        Dim xmlNode As Xml.XmlNode

        Dim ConsumableInfo As CConsumable

        Dim strUnit As String = ""
        Dim strType As String = ""

        xmlDoc.LoadXml(xmlMessage)
        xmlNamespace = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        ' The caller's reference is cleared first, so it never keeps pointing at the list it
        ' passed in. On success it receives a new list; on a failure inside the loop it keeps the
        ' new, partly filled one.
        ConsumableList = Nothing

        Try
            Dim intBefore As Integer = 0
            xmlNodeList = xmlDoc.SelectNodes("//ConsumableList/Consumable")  ' Value Read.

            ConsumableList = Nothing
            ConsumableList = New DataObjectV53.Device.AdminInfo.CConsumableList
            For Each xmlNode In xmlNodeList

                ConsumableInfo = New CConsumable

                ' The node returned by Item is handed to isNullStr instead of being dereferenced
                ' here, so a position past the end passes Nothing rather than throwing. Positions
                ' still pair by index: if the second of three Consumable elements has no Color, it
                ' receives the third element's Color, and the third receives Nothing.
                ConsumableInfo.Color = isNullStr(xmlNode.SelectNodes("//Consumable/Color/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.Name = isNullStr(xmlNode.SelectNodes("//Consumable/Name/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.Type = isNullStr(xmlNode.SelectNodes("//Consumable/Type/text()", xmlNamespace).Item(intBefore))
                ' CurrentLevel, StartDate and EndForecast are written through directly, so they
                ' must be non-Nothing on a new CConsumable; otherwise the assignment throws and
                ' the function returns False.
                ConsumableInfo.CurrentLevel.LevelPer = isNullStr(xmlNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.CurrentLevel.LevelState = isNullStr(xmlNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.StartDate.Year = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Year/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.StartDate.Month = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Month/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.StartDate.Day = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Day/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.EndForecast.Year = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Year/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.EndForecast.Month = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Month/text()", xmlNamespace).Item(intBefore))
                ConsumableInfo.EndForecast.Day = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Day/text()", xmlNamespace).Item(intBefore))

                ' A new CConsumable is created on every pass, and the list receives the result of
                ' its Copy.
                ConsumableList.Add(ConsumableInfo.Copy)
                intBefore = intBefore + 1

            Next
            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function
#End Region  ' SetConsumableList Consumable object


#Region " Add for v4.0"

#Region "Class ReferLicenceSetting"

    ''' <summary>
    ''' DeviceCenterFWVerTag_M用、23GetDeviceInfo規定領域用のメッセージをDataObjectへ変換します
    ''' </summary>
    ''' <param name="xmlMessage">DeviceCenterVerTag_M用、23GetDeviceInfo規定領域用のメッセージ</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="ReferLicenceSetting">CReferLicenceSettingオブジェクト</param>
    ''' <returns>ReferLicenceGroup数</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As DataObjectV53.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer

        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNamespace As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        'Null object
        If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
            ' With no list to add to, the function reports zero groups without reading the
            ' message; the XML has still been parsed above, so malformed input throws even in this
            ' case.
            Return 0
        End If

        Dim xmlCurrentNode As Xml.XmlNode
        Dim xmlNodeList As Xml.XmlNodeList

        Dim ReferLicenceGroup As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup

        Try
            '	句単位で項目を取得

            xmlNodeList = xmlDoc.SelectNodes("//ReferLicenceGroup")
            ' Each ReferLicenceGroup element is parsed again on its own by SetReferLicenceGroup
            ' through its OuterXml, so that function's // paths see only this group's children.
            For Each xmlCurrentNode In xmlNodeList
                ReferLicenceGroup = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                ' The Boolean result is not checked, so a group whose fields could not all be read
                ' is still added, holding whatever was set before the failure.
                SetReferLicenceGroup(xmlCurrentNode.OuterXml, MessageNamespace, ReferLicenceGroup)
                ' Entries are appended to the existing list, so calling this twice with the same
                ' message adds each group twice.
                ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy)
            Next
            ' Returns the number of elements found, which equals the number added when the loop
            ' completes; an exception returns 0 even if some groups were already added.
            Return xmlNodeList.Count

        Catch ex As Exception
            xmlCurrentNode = Nothing
            Return 0

        End Try

    End Function
    ''' <summary>
    ''' 28_0x60 GetAuditLogStatus/SetAuditLogStatus to DataObject
    ''' </summary>
    ''' <param name="xmlMessage">28_0x60 message</param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim xmlDoc As New System.Xml.XmlDocument
        Dim result As String

        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNamespace As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        Dim xmlNode As Xml.XmlNode
        Try
            xmlNode = xmlDoc.SelectSingleNode("//LogStatus/AuditLog")

            ' The result is an empty string in three cases: the AuditLog element is missing; it
            ' has no text, so text() gives Nothing and .Value throws into the Catch; or any other
            ' exception occurs.
            If xmlNode Is Nothing Then
                result = ""
            Else
                result = xmlDoc.SelectSingleNode("//LogStatus/AuditLog/text()").Value
            End If

        Catch ex As Exception
            xmlNode = Nothing
            result = ""

        End Try

        Return result

    End Function
    ''' <summary>
    ''' DeviceCenterFWVerTag_M用、23GetDeviceInfo規定領域用のメッセージをDataObjectへ変換します
    ''' </summary>
    ''' <param name="xmlMessage">DeviceCenterVerTag_M用、23GetDeviceInfo規定領域用のメッセージ</param>
    ''' <param name="MessageNamespace">Message Namespace</param>
    ''' <param name="ReferLicenceGroup">CReferLicenceGroupオブジェクト</param>
    ''' <returns>成否(Boolean)</returns>
    ''' <remarks></remarks>
    Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean

        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNamespace As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        Try
            ' Given a whole message with several groups, the paths below would read only the first
            ' group's values; SetReferLicenceSetting avoids this by passing one group at a time.
            Dim xmlNode As Xml.XmlNode = xmlDoc.SelectSingleNode("//ReferLicenceGroup")

            ' Without a ReferLicenceGroup element, nothing is assigned and the function still
            ' returns True.
            If xmlNode IsNot Nothing Then
                ' ReferGroupNo and ReferPossibleLevel are required; a missing one throws and
                ' returns False, and ReferGroupNo stays set if only the level was missing.
                ReferLicenceGroup.ReferGroupNo = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                ' ReferGroupName is optional and becomes an empty string when the element is
                ' absent or has no text.
                If xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                    ReferLicenceGroup.ReferGroupName = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                Else
                    ReferLicenceGroup.ReferGroupName = ""
                End If
                ReferLicenceGroup.ReferPossibleLevel = xmlDoc.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

#Region "Class Address"
    ''' <summary>
    ''' 06_0x70 GetAddress Address Configuration Info to DataObject
    ''' </summary>
    ''' <param name="xmlMessage">06_0x70 message</param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="Address">Updating address object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, _
        ByVal MessageNamespace As String, ByRef Address As DataObjectV53.Device.CAddress) As Boolean

        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNamespace As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        Dim xmlNode As Xml.XmlNode
        Try
            ' The Abbr element gates both the Abbr and GroupAbbr settings: GroupAbbr is read only
            ' when Abbr exists, and once Abbr is present all six values are required.
            xmlNode = xmlDoc.SelectSingleNode("//Abbr")

            If xmlNode IsNot Nothing Then
                Address.AbbrConfiguration.Support = xmlDoc.SelectSingleNode("//Abbr/Support/text()").Value
                Address.AbbrConfiguration.MaxValue = xmlDoc.SelectSingleNode("//Abbr/MaxValue/text()").Value
                Address.AbbrConfiguration.UserEdit = xmlDoc.SelectSingleNode("//Abbr/UserEdit/text()").Value

                ' A missing GroupAbbr value returns False after the three Abbr values have already
                ' been stored.
                Address.GroupAbbrConfiguration.Support = xmlDoc.SelectSingleNode("//GroupAbbr/Support/text()").Value
                Address.GroupAbbrConfiguration.MaxValue = xmlDoc.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                Address.GroupAbbrConfiguration.UserEdit = xmlDoc.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
            End If

            ' ProgramKeyInfo is independent and optional; when it is absent, its configuration
            ' keeps its previous values and the function still returns True.
            xmlNode = xmlDoc.SelectSingleNode("//ProgramKeyInfo")
            If xmlNode IsNot Nothing Then
                Address.ProgramKeyConfiguration.Support = xmlDoc.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                Address.ProgramKeyConfiguration.MaxValue = xmlDoc.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                Address.ProgramKeyConfiguration.UserEdit = xmlDoc.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
            End If

            Return True
        Catch ex As Exception
            xmlNode = Nothing
            Return False
        End Try

    End Function

#Region "06_0x70 Class Address Get Address Abbr Info To DataObject"

    ''' <summary>
    ''' 0x06_0x70 GetAddressリスト to DataObject
    ''' </summary>
    ''' <param name="xmlMessage">0x06_0x70 Address List</param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="AbbrCollection">アドレスリストオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As DataObjectV53.Device.Address.CAbbrCollection) As Integer

        Dim i As Integer
        Dim Abbr As CAbbr
        Dim xmlDoc As New System.Xml.XmlDocument
        ' Whitespace-only text, such as a value made only of spaces, is kept as a text node
        ' instead of being dropped, and the OuterXml passed to SetAbbr keeps it too.
        xmlDoc.PreserveWhitespace = True
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNamespace As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        Dim xmlNode As Xml.XmlNode
        Dim xmlNodeList As Xml.XmlNodeList

        Try
            ' Every Abbr element anywhere in the message is treated as one entry.
            xmlNodeList = xmlDoc.SelectNodes("//Abbr")  ' Value Read.

            For Each xmlNode In xmlNodeList
                Abbr = New DataObjectV53.Device.Address.CAbbr

                ' SetAbbr fills the new CAbbr from this element alone; its result is not checked.
                SetAbbr(xmlNode.OuterXml, MessageNamespace, Abbr)
                ' The collection is only updated, never extended: every entry whose AbbrNo equals
                ' the parsed one is replaced, and an Abbr with no match is dropped. Example:
                ' entries 1, 2, 3 and a message with Abbr 2 and 5 replace entry 2, ignore 5 and
                ' return 2. An empty collection makes this loop do nothing.
                For i = 1 To AbbrCollection.Count
                    If AbbrCollection(i - 1).AbbrNo = Abbr.AbbrNo Then
                        AbbrCollection(i - 1) = Abbr.Copy
                    End If
                Next
            Next

            ' The count is of Abbr elements read, not of entries replaced.
            Return xmlNodeList.Count

        Catch ex As Exception
            xmlNode = Nothing
            Return 0

        End Try

    End Function
#End Region  '  06_0x70 Class Address Get Address Abbr Info To DataObject

#End Region  ' Class Address Get Address object

#Region "Class Box"
    ''' <summary>
    ''' 0C_0x70 GetBoxList to DataObject
    ''' </summary>
    ''' <param name="xmlMessage">0C_0x70 Address List</param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="UserBoxList">ボックスリストオブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As DataObjectV53.Device.Box.CUserBoxList) As Integer

        Dim BoxInfo As DataObjectV53.Device.Box.CBoxInfo
        Dim xmlDoc As New System.Xml.XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNamespace As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
        xmlNamespace.AddNamespace("m", MessageNamespace)

        'Null object
        If UserBoxList Is Nothing Then
            ' A Nothing list returns 0 before any element is read.
            Return 0
        End If

        Dim xmlNode As Xml.XmlNode
        Dim xmlNodeList As Xml.XmlNodeList

        Try
            ' Each BoxInfo element is one box. SetBox parses its OuterXml again, and the result of
            ' Copy is appended, so existing entries are kept and repeated calls add duplicates.
            xmlNodeList = xmlDoc.SelectNodes("//BoxInfo")  ' Value Read.

            For Each xmlNode In xmlNodeList
                BoxInfo = New DataObjectV53.Device.Box.CBoxInfo

                SetBox(xmlNode.OuterXml, MessageNamespace, BoxInfo)
                UserBoxList.Add(BoxInfo.Copy)
            Next

            ' Returns how many BoxInfo elements were found; an exception partway through returns 0
            ' even though earlier boxes were already appended.
            Return xmlNodeList.Count

        Catch ex As Exception
            xmlNode = Nothing
            Return 0

        End Try

    End Function

#End Region  '  Class Box Get BoxList object

#End Region  ' Add for v4.0

End Class

End Namespace
