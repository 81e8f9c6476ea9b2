' Converts device reply XML into the SDK's data objects for counters, consumables, licence groups,
' address-book settings, abbreviations and boxes; the SDKLIBV401 symbol chooses at compile time
' which data-object namespace the MFP alias names. Each shared function loads its own XmlDocument,
' selects elements by path and copies their text into a ByRef target. Results come back as a
' Boolean, a count or an empty string. The list functions pass each matched element's OuterXml to
' a single-item parser (SetReferLicenceGroup, SetBox, SetAbbr, SetGroupAbbr, SetProgramKey), which
' reparses it so its // paths see only that element. Abbreviation, group and program-key lists are
' merged by number into existing entries, while licence groups and boxes are appended to lists the
' caller must create first.
Imports System.Xml
Imports System.Xml.Serialization



#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
Partial Public Class CMessageUtility

#Region "Get Counter Info"

#Region "Set Total Counter"
    ''' <summary>
    ''' Fills four lists on CounterInfo in order: total, copy, print and scan/fax, each from the
    ''' Type and Count children of entries under UserCounterInfo. Each block first replaces its list
    ''' with a new empty one, so a second call discards earlier results. The first block that fails
    ''' returns False at once. Lists from earlier blocks stay filled, the failing list holds the
    ''' entries read before the error, and later lists keep their previous contents.
    ''' </summary>
    Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                            ByRef CounterInfo As MFP.Device.AdminInfo.CDeviceCounterInfo) As Boolean
        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim i As Integer
        Dim TmpNodeList As XmlNodeList
        Dim TotalCounterInfo As MFP.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
        Dim CopyCounterInfo As MFP.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
        Dim PrintCounterInfo As MFP.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
        Dim ScanFaxCounterInfo As MFP.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
        Dim work_message As String = ""
        Dim shavedMessage As String = ""

        i = 0

        ' With the resolver off, LoadXml fetches no external DTDs or entities. LoadXml sits
        ' outside the Try in this and every function here, so malformed XML throws to the caller
        ' instead of returning False or 0.
        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        ' The m prefix is registered, but no path here uses it; unprefixed names match only
        ' elements outside any namespace.
        Mng.AddNamespace("m", MessageNamespace)

        Try

            If True Then
                i = 0
                ' The leading // searches the whole document, so TotalCounter entries are found
                ' wherever UserCounterInfo sits.
                TmpNodeList = XMLDoc.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                ' Replacing the list before the loop means zero matching entries leave an empty
                ' list rather than Nothing.
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New MFP.Device.AdminInfo.Counter.CTotalCounterInfoList
                For Each appNode In TmpNodeList
                    TotalCounterInfo = New MFP.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo

                    ' Both paths are relative to appNode, so each entry reads its own Type and
                    ' Count. A TotalCounter without either child gives Nothing, so .Value throws
                    ' and the function returns False.
                    TotalCounterInfo.Type = appNode.SelectSingleNode("Type/text()", Mng).Value
                    TotalCounterInfo.Count = appNode.SelectSingleNode("Count/text()", Mng).Value

                    CounterInfo.TotalCounterInfoList.Add(TotalCounterInfo)

                    i = i + 1
                Next

            End If
        Catch ex As Exception
            ' Returning here skips the copy, print and scan/fax blocks, so their lists keep
            ' whatever they held before the call.
            Return False
        End Try

        Try

            If True Then
                i = 0
                ' Copy counters are read only after every total counter parsed, so a failure from
                ' here on leaves the total list complete.
                TmpNodeList = XMLDoc.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New MFP.Device.AdminInfo.Counter.CCopyCounterInfoList
                For Each appNode In TmpNodeList
                    CopyCounterInfo = New MFP.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo

                    ' Same rule as the TotalCounter block: each CopyCounter reads its own Type
                    ' and Count.
                    CopyCounterInfo.Type = appNode.SelectSingleNode("Type/text()", Mng).Value
                    CopyCounterInfo.Count = appNode.SelectSingleNode("Count/text()", Mng).Value

                    CounterInfo.CopyCounterInfoList.Add(CopyCounterInfo)

                    i = i + 1
                Next

            End If
        Catch ex As Exception
            appNode = Nothing
            Return False
        End Try

        Try

            If True Then
                i = 0
                TmpNodeList = XMLDoc.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New MFP.Device.AdminInfo.Counter.CPrintCounterInfoList
                For Each appNode In TmpNodeList
                    PrintCounterInfo = New MFP.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo

                    ' Same rule: each PrintCounter reads its own Type and Count.
                    PrintCounterInfo.Type = appNode.SelectSingleNode("Type/text()", Mng).Value
                    PrintCounterInfo.Count = appNode.SelectSingleNode("Count/text()", Mng).Value

                    CounterInfo.PrintCounterInfoList.Add(PrintCounterInfo)

                    i = i + 1
                Next

            End If
        Catch ex As Exception
            appNode = Nothing
            Return False
        End Try

        Try

            If True Then
                i = 0
                ' Scan/fax is the last block; a failure here leaves the total, copy and print
                ' lists complete.
                TmpNodeList = XMLDoc.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New MFP.Device.AdminInfo.Counter.CScanFaxCounterInfoList
                For Each appNode In TmpNodeList
                    ScanFaxCounterInfo = New MFP.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

                    ' Same rule: each ScanFaxCounter reads its own Type and Count.
                    ScanFaxCounterInfo.Type = appNode.SelectSingleNode("Type/text()", Mng).Value
                    ScanFaxCounterInfo.Count = appNode.SelectSingleNode("Count/text()", Mng).Value

                    CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounterInfo)

                    i = i + 1
                Next

            End If
        Catch ex As Exception
            appNode = Nothing
            Return False
        End Try

        ' True means all four blocks finished; a message holding none of the four kinds still
        ' returns True, with four empty lists.
        Return True

    End Function

#End Region

#Region "Set By Size Counter"
    ''' <summary>
    ''' Rebuilds CounterInfo.DetailCounterInfo.BySizeCounterInfoList from every BySizeCounterInfo
    ''' under a BySizeCounterInfoList element. DetailCounterInfo must already exist: if it is
    ''' Nothing, the assignment inside the Try throws and the function returns False.
    ''' </summary>
    Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                            ByRef CounterInfo As MFP.Device.AdminInfo.CDeviceCounterInfo) As Boolean
        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim i As Integer
        Dim TmpNodeList As XmlNodeList
        Dim BySizeCounterInfo As MFP.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        Try

            If True Then
                i = 0
                TmpNodeList = XMLDoc.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                ' Replacing the list first means a repeat call does not add to old entries.
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New MFP.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList
                For Each appNode In TmpNodeList
                    BySizeCounterInfo = New MFP.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

                    ' Each of the four values is read from this entry; a missing one throws.
                    BySizeCounterInfo.PaperType = appNode.SelectSingleNode("PaperType/text()", Mng).Value
                    BySizeCounterInfo.Index = appNode.SelectSingleNode("Index/text()", Mng).Value
                    BySizeCounterInfo.Count = appNode.SelectSingleNode("Count/text()", Mng).Value
                    BySizeCounterInfo.SizeCode = appNode.SelectSingleNode("SizeCode/text()", Mng).Value
                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(BySizeCounterInfo)

                    i = i + 1
                Next

            End If
        Catch ex As Exception
            appNode = Nothing
            ' On failure the list keeps only the entries added before the bad one. With three
            ' entries where the second lacks SizeCode, the second throws before its Add, so the
            ' list holds just the first.
            Return False
        End Try

        Return True

    End Function

#End Region

#End Region

#Region "SetConsumableList"
    ''' <summary>
    ''' Builds a new consumable list from every Consumable element and hands it back through
    ''' ConsumableList. True is returned only after every element was added.
    ''' </summary>
    Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                             ByRef ConsumableList As MFP.Device.AdminInfo.CConsumableList) As Boolean

        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim work_message As String = ""
        Dim shavedMessage As String = ""

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        ' The caller's reference is dropped before parsing. On failure ConsumableList therefore
        ' holds the new list with the entries added so far, never the caller's original list.
        ConsumableList = Nothing

        Dim appNode As XmlNode
        Dim Consumable As MFP.Device.AdminInfo.Comsumable.CConsumable
        Dim TmpNodeList As XmlNodeList

        Try
            Dim i As Integer
            i = 0
            TmpNodeList = XMLDoc.SelectNodes("//ConsumableList/Consumable")
            ConsumableList = Nothing
            ConsumableList = New MFP.Device.AdminInfo.CConsumableList
            For Each appNode In TmpNodeList
                Consumable = New MFP.Device.AdminInfo.Comsumable.CConsumable

                ' Each value is read relative to appNode. Each node goes through
                ' isNullStr instead of having .Value read directly.
                Consumable.Color = isNullStr(appNode.SelectSingleNode("Color/text()", Mng))
                Consumable.Name = isNullStr(appNode.SelectSingleNode("Name/text()", Mng))
                Consumable.Type = isNullStr(appNode.SelectSingleNode("Type/text()", Mng))
                Consumable.CurrentLevel.LevelPer = isNullStr(appNode.SelectSingleNode("CurrentLevel/LevelPer/text()", Mng))
                Consumable.CurrentLevel.LevelState = isNullStr(appNode.SelectSingleNode("CurrentLevel/LevelState/text()", Mng))

                ' A fresh Consumable is created on each pass, and its Copy is what goes into the
                ' list.
                ConsumableList.Add(Consumable.Copy)
                i = i + 1

            Next
            ' Zero Consumable elements still return True, with an empty list.
            Return True
        Catch ex As Exception
            appNode = Nothing
            Return False
        End Try

    End Function
#End Region

    '-----------------------------------------------------------------------------'
    '   機能：参照先水準設定値を返す                                              '
    '                                                                             '
    '   引数：[IN]xmlMessage                                                      '
    '           XMLメッセージ部                                                   '
    '         [IN]MessageNamespace                                                '
    '           XMLデータ構造のnamespace属性値                                    '
    '         [OUT]ReferLicenceSetting                                            '
    '           参照先水準設定情報データを格納するCReferLicenceSetting            '
    '           クラスのインスタンス                                              '
    '                                                                             '
    '   戻値：取得参照先水準設定数( 取得出来なかった場合  = 0  を返す            '
    '-----------------------------------------------------------------------------'
#Region "SetReferLicenceSetting"
    ''' <summary>
    ''' Appends one group per ReferLicenceGroup element to the existing ReferLicenceGroupList and
    ''' returns the number of such elements, or 0. The list is never cleared here, so calling twice
    ''' with the same message doubles its entries.
    ''' </summary>
    Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
            ByRef ReferLicenceSetting As MFP.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer

        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim Group As MFP.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
        Dim TmpNodeList As XmlNodeList = Nothing

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        ' A Nothing list returns 0 before any query, so the caller must create the list first. 0
        ' is also the result for a message with no groups or a failed parse, so the value alone
        ' cannot tell these cases apart.
        If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then Return 0

        Try
            TmpNodeList = XMLDoc.SelectNodes( _
                            "//ReferLicenceGroup")

            For Each appNode In TmpNodeList
                Group = New MFP.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                ' Passing OuterXml lets SetReferLicenceGroup parse the element as its own
                ' document, so its // paths see only this group and not the first group of the
                ' whole message. Its Boolean result is not checked, so a group it could not fill
                ' is still added.
                SetReferLicenceGroup(appNode.OuterXml, MessageNamespace, Group)

                ReferLicenceSetting.ReferLicenceGroupList.Add(Group.Copy())
            Next

            ' The count is of matched elements, which equals the entries added when nothing threw;
            ' for example, two groups give 2.
            Return TmpNodeList.Count
        Catch ex As Exception
            appNode = Nothing
            ' Groups appended before the exception stay in the list even though 0 is returned.
            Return 0
        End Try

    End Function
#End Region

    '-----------------------------------------------------------------------------'
    '   機能：監査ログ取得フラグ取得(XMLデータより取得する)                      '
    '                                                                             '
    '   引数：[IN]xmlMessage                                                      '
    '           XMLメッセージ部                                                   '
    '         [IN]MessageNamespace                                                '
    '           XMLデータ構造のnamespace属性値                                    '
    '   戻値：監査ログ取得フラグ(取得出来なかった場合 = "" を返す                '
    '-----------------------------------------------------------------------------'
#Region "SetAuditLogStatus"
    ''' <summary>
    ''' Returns the text of the first LogStatus/AuditLog element in the document, or an empty
    ''' string.
    ''' </summary>
    Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        Try
            appNode = XMLDoc.SelectSingleNode("//LogStatus/AuditLog")
            ' This check covers only a missing element. An AuditLog element with no text passes
            ' it, text() then gives Nothing, .Value throws and the Catch returns an empty string.
            ' So an empty AuditLog and no AuditLog at all both give "".
            If appNode Is Nothing Then Return ""
            Return XMLDoc.SelectSingleNode( _
                          "//LogStatus/AuditLog/text()").Value
        Catch ex As Exception
            appNode = Nothing
            Return ""
        End Try

    End Function
#End Region

    '-----------------------------------------------------------------------------'
    '   機能：参照先水準設定値を返す                                              '
    '                                                                             '
    '   引数：[IN]xmlMessage                                                      '
    '           XMLメッセージ部                                                   '
    '         [IN]MessageNamespace                                                '
    '           XMLデータ構造のnamespace属性値                                    '
    '         [OUT]ReferLicenceGroup                                              '
    '           参照先水準設定情報データを格納するCReferLicenceGroup              '
    '           クラスのインスタンス                                              '
    '                                                                             '
    '   戻値：成否                                                                '
    '-----------------------------------------------------------------------------'
    '*******************************************************************************
    '機能 : XMLから参照先水準設定値を取得する
    '
    '
    '引数 : ByVal xmlMessage As String            -  IN: XMLメッセージ部 
    '       ByVal MessageNamespace As String      -  IN: 名前空間
    '       ByVal ReferLicenceGroup As CReferLicenceGroup
    '                                             - OUT: 参照先水準設定値
    '機能説明 : 
    '
    '戻り値 : True  - 成功
    '         False - 失敗
    '
    '備考 : 
    '*******************************************************************************
#Region "SetReferLicenceGroup"
    ''' <summary>
    ''' Fills ReferLicenceGroup from the first ReferLicenceGroup element in the message.
    ''' ReferGroupNo and ReferPossibleLevel must have text, because their text() nodes are read
    ''' without a check.
    ''' </summary>
    Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
            ByRef ReferLicenceGroup As MFP.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean

        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        Try
            appNode = XMLDoc.SelectSingleNode( _
                            "//ReferLicenceGroup")

            ' A message with no ReferLicenceGroup element leaves the target unchanged and still
            ' returns True.
            If appNode IsNot Nothing Then
                ReferLicenceGroup.ReferGroupNo = _
                    XMLDoc.SelectSingleNode( _
                                "//ReferLicenceGroup/ReferGroupNo/text()").Value
                ' Testing text() rather than the element also turns an empty ReferGroupName
                ' element into an empty string.
                If XMLDoc.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                    ReferLicenceGroup.ReferGroupName = _
                    XMLDoc.SelectSingleNode( _
                                "//ReferLicenceGroup/ReferGroupName/text()").Value
                Else
                    ReferLicenceGroup.ReferGroupName = ""
                End If
                ReferLicenceGroup.ReferPossibleLevel = _
                    XMLDoc.SelectSingleNode( _
                                "//ReferLicenceGroup/ReferPossibleLevel/text()").Value


            End If
            ' If a read throws, the Catch swallows it and the function ends with no Return, so VB
            ' gives the Boolean default False. Fields set before the failure keep their new
            ' values.
            Return True

        Catch ex As Exception
        End Try

    End Function
#End Region

    '-----------------------------------------------------------------------------'
    '   機能：アドレス帳設定情報を返す                                            '
    '                                                                             '
    '   引数：[IN]xmlMessage                                                      '
    '           XMLメッセージ部                                                   '
    '         [IN]MessageNamespace                                                '
    '           XMLデータ構造のnamespace属性値                                    '
    '         [OUT]Address                                                        '
    '           アドレス帳設定情報データを格納するCAddressクラスのインスタンス    '
    '                                                                             '
    '   戻値：成否                                                                '
    '-----------------------------------------------------------------------------'
    '*******************************************************************************
    '機能 : XMLからアドレス帳設定値を取得する
    '
    '
    '引数 : ByVal xmlMessage As String            -  IN: XMLメッセージ部 
    '       ByVal MessageNamespace As String      -  IN: 名前空間
    '       ByVal Address As CAddress
    '                                             - OUT: アドレス帳設定値
    '機能説明 : 
    '
    '戻り値 : True  - 成功
    '         False - 失敗
    '
    '備考 : 
    '*******************************************************************************
#Region "SetAddressConfiguration"
    ''' <summary>
    ''' Copies Support, MaxValue and UserEdit for the abbreviation, group-abbreviation and
    ''' program-key settings into the matching configuration objects on Address.
    ''' </summary>
    Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
            ByRef Address As MFP.Device.CAddress) As Boolean

        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        Try

            appNode = XMLDoc.SelectSingleNode("//Abbr")
            ' GroupAbbr values are read only inside this branch, so a message with GroupAbbr but
            ' no Abbr leaves GroupAbbrConfiguration untouched. Within the branch, all six text
            ' nodes must exist, or the first missing one throws.
            If appNode IsNot Nothing Then
                Address.AbbrConfiguration.Support = _
                    XMLDoc.SelectSingleNode( _
                                "//Abbr/Support/text()").Value
                Address.AbbrConfiguration.MaxValue = _
                    XMLDoc.SelectSingleNode( _
                                "//Abbr/MaxValue/text()").Value
                Address.AbbrConfiguration.UserEdit = _
                    XMLDoc.SelectSingleNode( _
                                "//Abbr/UserEdit/text()").Value

                Address.GroupAbbrConfiguration.Support = _
                    XMLDoc.SelectSingleNode( _
                                "//GroupAbbr/Support/text()").Value
                Address.GroupAbbrConfiguration.MaxValue = _
                    XMLDoc.SelectSingleNode( _
                                "//GroupAbbr/MaxValue/text()").Value
                Address.GroupAbbrConfiguration.UserEdit = _
                    XMLDoc.SelectSingleNode( _
                                "//GroupAbbr/UserEdit/text()").Value

            End If
            ' The program-key block does not depend on the Abbr check and runs whenever
            ' ProgramKeyInfo is present.
            appNode = XMLDoc.SelectSingleNode("//ProgramKeyInfo")
            If appNode IsNot Nothing Then
                Address.ProgramKeyConfiguration.Support = _
                    XMLDoc.SelectSingleNode( _
                                "//ProgramKeyInfo/Support/text()").Value
                Address.ProgramKeyConfiguration.MaxValue = _
                    XMLDoc.SelectSingleNode( _
                                "//ProgramKeyInfo/MaxValue/text()").Value
                Address.ProgramKeyConfiguration.UserEdit = _
                    XMLDoc.SelectSingleNode( _
                                "//ProgramKeyInfo/UserEdit/text()").Value
            End If
            Return True

        Catch ex As Exception
            ' After an exception the function reaches its end with no Return, giving False;
            ' settings copied before the failing read stay on Address.
            appNode = Nothing
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Updates existing entries of AbbrCollection from each Abbr element; it adds no new ones.
    ''' SetAbbr deserializes each element, and the first entry with the same AbbrNo is then replaced
    ''' by a copy; an abbreviation with no matching number is dropped. The return is the number of
    ''' Abbr elements found, not the number replaced: three elements of which two match give 3.
    ''' </summary>
    Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As MFP.Device.Address.CAbbrCollection) As Integer
        Dim XMLDoc As New XmlDocument
        ' Whitespace-only text nodes are kept at load, so the OuterXml handed to SetAbbr still
        ' carries them.
        XMLDoc.PreserveWhitespace = True
        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim Abbr As MFP.Device.Address.CAbbr
        Dim appNodeList As XmlNodeList
        Dim abbrNo As Integer
        Mng = New XmlNamespaceManager( _
                 XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        Try
            appNodeList = XMLDoc.SelectNodes("//Abbr")
            For Each appNode In appNodeList
                Abbr = New MFP.Device.Address.CAbbr
                SetAbbr(appNode.OuterXml, MessageNamespace, Abbr)
                ' The loop counts from 1 while the collection is indexed from 0, hence abbrNo - 1;
                ' an empty collection skips the loop.
                For abbrNo = 1 To AbbrCollection.Count
                    If AbbrCollection.Item(abbrNo - 1).AbbrNo = Abbr.AbbrNo Then
                        ' Exit For stops at the first match, so if two entries share an AbbrNo,
                        ' only the lower-indexed one is updated.
                        AbbrCollection.Item(abbrNo - 1) = Abbr.Copy
                        Exit For
                    End If
                Next
            Next

            Return appNodeList.Count
        Catch ex As Exception
            appNode = Nothing
            ' SetAbbr has no Try of its own, so a deserialization error there lands here. 0 is
            ' returned, and entries replaced before the error stay replaced.
            Return 0
        End Try

    End Function

#Region "SetBoxList"
    ''' <summary>
    ''' Appends one CBoxInfo per BoxInfo element to UserBoxList, filled by SetBox from that element
    ''' alone, and returns the element count; a Nothing list returns 0 at once. Nothing is cleared
    ''' first, and SetBox's Boolean is not checked, so a box it failed to fill is still appended.
    ''' </summary>
    Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As MFP.Device.Box.CUserBoxList) As Integer
        Dim XMLDoc As New XmlDocument
        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim box As MFP.Device.Box.CBoxInfo
        Dim appNodeList As XmlNodeList
        Mng = New XmlNamespaceManager( _
                 XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        If UserBoxList Is Nothing Then Return 0

        Try
            appNodeList = XMLDoc.SelectNodes( _
                            "//BoxInfo")

            For Each appNode In appNodeList

                box = New MFP.Device.Box.CBoxInfo
                SetBox(appNode.OuterXml, MessageNamespace, box)
                UserBoxList.Add(box.Copy)
                
            Next

            Return appNodeList.Count
        Catch ex As Exception
            appNode = Nothing
            Return 0
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Replaces entries of an existing GroupAbbrCollection by GroupAbbrNo, in the same way as
    ''' SetAbbrList, and returns the number of GroupAbbr elements found; a Nothing collection
    ''' returns 0. The search here runs by index from 0 through 1999, not up to the collection's
    ''' Count.
    ''' </summary>
    Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                ByRef GroupAbbrCollection As MFP.Device.Address.CGroupAbbrCollection) As Integer
        Dim XMLDoc As New XmlDocument
        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim GroupAbbr As MFP.Device.Address.CGroupAbbr
        Dim appNodeList As XmlNodeList
        Dim i As Integer
        Mng = New XmlNamespaceManager( _
                 XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        If GroupAbbrCollection Is Nothing Then Return 0

        Try
            appNodeList = XMLDoc.SelectNodes("//GroupAbbr")

            For Each appNode In appNodeList
                GroupAbbr = New MFP.Device.Address.CGroupAbbr()
                SetGroupAbbr(appNode.OuterXml, MessageNamespace, GroupAbbr)

                ' i is reset for each element, so every element searches from the start of the
                ' collection.
                i = 0
                ' The test comes after the increment, so indices 0 to 1999 are compared, 2000 in
                ' all; a group number matching none of them replaces nothing. Exit Do stops at the
                ' first match.
                Do
                    If GroupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(i).GroupAbbrNo Then
                        GroupAbbrCollection.Item(i) = GroupAbbr.Copy
                        Exit Do
                    End If
                    i = i + 1
                Loop While i <= 1999


            Next

            Return appNodeList.Count
        Catch ex As Exception
            appNode = Nothing
            Return 0
        End Try

    End Function


    ''' <summary>
    ''' Replaces existing entries of ProgramKeyCollection by KeyNo with keys parsed by
    ''' SetProgramKey, and returns the number of ProgramKey elements; a Nothing collection returns
    ''' 0. isCompactXPS and isHdd are only passed on to SetProgramKey.
    ''' </summary>
    Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef ProgramKeyCollection As MFP.Device.Address.CProgramKeyCollection, _
                                            ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer

        Dim XMLDoc As New XmlDocument
        XMLDoc.PreserveWhitespace = True
        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Dim Mng As XmlNamespaceManager
        Dim appNode As XmlNode
        Dim ProgramKey As MFP.Device.Address.CProgramKey
        Dim appNodeList As XmlNodeList
        Dim ProgramNo As Integer
        Mng = New XmlNamespaceManager( _
                 XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)
        If ProgramKeyCollection Is Nothing Then Return 0

        Try
            appNodeList = XMLDoc.SelectNodes("//ProgramKey")

            For Each appNode In appNodeList
                ProgramKey = New MFP.Device.Address.CProgramKey()
                SetProgramKey(appNode.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)

                For ProgramNo = 0 To ProgramKeyCollection.Count - 1
                    If ProgramKey.KeyNo = ProgramKeyCollection.Item(ProgramNo).KeyNo Then
                        ' ChgDecimalpoint is called only for a key that matched an entry, and
                        ' before its Copy is stored.
                        ChgDecimalpoint(ProgramKey)
                        ProgramKeyCollection.Item(ProgramNo) = ProgramKey.Copy
                        Exit For
                    End If
                Next
            Next

            Return appNodeList.Count
        Catch ex As Exception
            appNode = Nothing
            Return 0
        End Try

    End Function

#Region "SetBox"
    ''' <summary>
    ''' Fills box from the first BoxInfo element and returns False if there is none. BoxID,
    ''' Attribute, Type, Name, SearchKey, CreatorName and ValidPassword must all have text, since
    ''' their text() nodes are read without a check.
    ''' </summary>
    Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
            ByRef box As MFP.Device.Box.CBoxInfo) As Boolean

        Dim XMLDoc As New XmlDocument
        Dim Mng As XmlNamespaceManager
        Dim TmpNode As XmlNode

        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)
        Mng = New XmlNamespaceManager(XMLDoc.NameTable)
        Mng.AddNamespace("m", MessageNamespace)

        Try
            TmpNode = XMLDoc.SelectSingleNode( _
                            "//BoxInfo")

            If TmpNode IsNot Nothing Then
                box.BoxID = _
                    XMLDoc.SelectSingleNode( _
                                "//BoxInfo/BoxID/text()").Value
                box.ComInf.BoxAttribute.Attribute = _
                    XMLDoc.SelectSingleNode( _
                            "//BoxInfo/BoxAttribute/Attribute/text()").Value

                box.ComInf.BoxAttribute.BoxType = _
                    XMLDoc.SelectSingleNode( _
                            "//BoxInfo/BoxAttribute/Type/text()").Value

                box.ComInf.BoxName = _
                                   XMLDoc.SelectSingleNode( _
                                               "//BoxInfo/Name/text()").Value

                box.SearchKey = _
                   XMLDoc.SelectSingleNode( _
                               "//BoxInfo/SearchKey/text()").Value

                ' UserName and TrackID are optional. Both the element and its text are checked, so
                ' a missing or empty element leaves the value box already held.
                TmpNode = XMLDoc.SelectSingleNode("//BoxInfo/UserName")
                If TmpNode IsNot Nothing AndAlso XMLDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                    box.CreateInf.UserName = _
                    XMLDoc.SelectSingleNode( _
                                "//BoxInfo/UserName/text()").Value
                End If

                TmpNode = XMLDoc.SelectSingleNode("//BoxInfo/ServerName")
                ' Only the element is checked here, so a ServerName element with no text reaches
                ' .Value on Nothing, throws, and the function returns False.
                If TmpNode IsNot Nothing Then
                    box.ServerName = _
                   XMLDoc.SelectSingleNode( _
                               "//BoxInfo/ServerName/text()").Value
                End If

                TmpNode = XMLDoc.SelectSingleNode("//BoxInfo/TrackID")
                If TmpNode IsNot Nothing AndAlso XMLDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                    box.TrackID = _
                   XMLDoc.SelectSingleNode( _
                               "//BoxInfo/TrackID/text()").Value
                End If
                box.CreateInf.CreatorName = _
                  XMLDoc.SelectSingleNode( _
                              "//BoxInfo/CreatorName/text()").Value

                box.ValidPassword = _
                   XMLDoc.SelectSingleNode( _
                               "//BoxInfo/ValidPassword/text()").Value

            Else
                ' Returning here still runs the Finally below.
                Return False
            End If
            Return True
        Catch ex As Exception
            ' The Catch only clears the node; with no Return after the Try, the function ends with
            ' the Boolean default False.
            TmpNode = Nothing
        Finally
            ' Finally runs on every exit path, including both Returns inside the Try.
            TmpNode = Nothing
            XMLDoc = Nothing
            Mng = Nothing
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Deserializes the whole message as one CAbbr with XmlSerializer, without reading fields by
    ''' path, then marks it Registered. Because Abbr is ByRef, the caller's variable is pointed at
    ''' the new object and the instance the caller created is dropped. There is no Try: a root
    ''' element that CAbbr's serialization does not accept makes Deserialize throw to the caller,
    ''' which in SetAbbrList ends that whole call with 0.
    ''' </summary>
    Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As MFP.Device.Address.CAbbr) As Boolean
        Dim XMLDoc As New XmlDocument
        XMLDoc.PreserveWhitespace = True
        XMLDoc.XmlResolver = Nothing
        XMLDoc.LoadXml(xmlMessage)

        ' Reading from DocumentElement hands the serializer the root element itself, so the
        ' message's root must be the element CAbbr maps to.
        Dim xmlOut As XmlNodeReader = New XmlNodeReader(XMLDoc.DocumentElement)

        Dim xmlSerializer As XmlSerializer = New XmlSerializer(GetType(MFP.Device.Address.CAbbr))
        Dim AbbrBody As Object = xmlSerializer.Deserialize(xmlOut)

        If AbbrBody IsNot Nothing Then
            Abbr = CType(AbbrBody, MFP.Device.Address.CAbbr)
            ' EditFlag is set after deserializing, overriding any value the XML supplied.
            Abbr.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered
            Return True
        Else
            ' When Deserialize yields Nothing, the caller's Abbr is left as it was passed.
            Return False
        End If

    End Function
End Class
End Namespace
