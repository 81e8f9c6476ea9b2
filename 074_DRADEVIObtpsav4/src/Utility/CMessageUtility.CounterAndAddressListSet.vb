' Fills device data objects from XML message strings. Each shared function parses its message into
' a fresh XmlDocument with no resolver, reads values by unprefixed XPath, and writes them into the
' object the caller passes ByRef. It reports the outcome as a Boolean, a count or a string. No
' state is shared between calls, and every function parses its own input again. The list-building
' functions pass each matched element's OuterXml to a per-item setter (SetReferLicenceGroup,
' SetAbbr, SetBox), so that setter sees one element as a whole document and its absolute "//"
' paths reach only that element. A missing required element surfaces as an exception on .Value,
' which the Try blocks turn into the failure result, and the target object may be left partly
' filled.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV20
Imports DRADEVIO.bt.psa.v4.DataObjectV22
Imports DRADEVIO.bt.psa.v4.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo.PartStatus
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo.Counter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminInfo.Counter.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Box
Imports DRADEVIO.bt.psa.v4.DataConvertV55

Namespace Utility
    ''' <summary>
    ''' メッセージユーティリティークラス（v4.1拡張版）
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class CMessageUtility

#Region "データオブジェクト設定関数"

#Region "Device"

#Region "PartsStatus"


        ''' <summary>
        ''' PlatenStatus設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="Platen">実機部品状態 原稿蓋情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As CPlaten) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            ' Setting XmlResolver to Nothing stops the document from resolving external references
            ' while it loads; every function here does the same before LoadXml.
            xmlDocument.XmlResolver = Nothing
            ' LoadXml runs before the Try, so a malformed or empty message throws to the caller
            ' instead of producing False; the same holds in every function of this class.
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            ' The "m" prefix is registered, but the paths below carry no prefix, so they match
            ' elements by local name only when those elements are in no namespace.
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode = xmlDocument.SelectSingleNode("//Platen")

            Try
                ' Open and PaperExist are required: if either text node is absent,
                ' SelectSingleNode returns Nothing, .Value throws and the Catch returns False, by
                ' which point Open may already have been written.
                Platen.Open = xmlDocument.SelectSingleNode("//Platen/Open/text()", nsMgr).Value
                Platen.PaperExist = xmlDocument.SelectSingleNode("//Platen/PaperExist/text()", nsMgr).Value
                ' TemporaryRescue is optional; when it is absent or has no text the field is set
                ' to "Off" instead of keeping its previous value.
                Dim NodeTeemporaryRescue As Xml.XmlNode = xmlDocument.SelectSingleNode("//Platen/TemporaryRescue/text()", nsMgr)
                If NodeTeemporaryRescue IsNot Nothing Then
                    Platen.TemporaryRescue = NodeTeemporaryRescue.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If

                Return True

            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' KeyDeviceStatus設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="KeyDevice">実機部品状態 オプション装着情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As CKeyDevice) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode = xmlDocument.SelectSingleNode("//KeyDevice")

            Try
                ' Installed is required; the comparison upper-cases it, so "true", "True" and
                ' "TRUE" all count as installed.
                KeyDevice.Installed = xmlDocument.SelectSingleNode("//KeyDevice/Installed/text()", nsMgr).Value
                If KeyDevice.Installed.ToUpper = "TRUE" Then
                    ' Status and Type are read, and required, only when the device is installed;
                    ' otherwise they keep whatever the caller's object already held.
                    KeyDevice.Status = xmlDocument.SelectSingleNode("//KeyDevice/Status/text()", nsMgr).Value
                    KeyDevice.Type = xmlDocument.SelectSingleNode("//KeyDevice/Type/text()", nsMgr).Value
                End If

                Return True
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Hdd設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="Hdd">実機部品状態HDD情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As CHdd) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode = xmlDocument.SelectSingleNode("//Hdd")

            Try
                ' Exist is the only required value; a missing Exist returns False before any other
                ' field is written.
                Hdd.Exist = xmlDocument.SelectSingleNode("//Hdd/Exist/text()", nsMgr).Value
                ' Status and TemporaryRescue are optional and read through InnerText, which joins
                ' all descendant text; an absent element leaves the field unchanged, while an
                ' empty one sets it to "".
                nodTarget = xmlDocument.SelectSingleNode("//Hdd/Status")
                If nodTarget IsNot Nothing Then
                    Hdd.Status = nodTarget.InnerText
                End If
                nodTarget = xmlDocument.SelectSingleNode("//Hdd/TemporaryRescue")
                If nodTarget IsNot Nothing Then
                    Hdd.TemporaryRescue = nodTarget.InnerText
                End If
                Return True
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Rds設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="Rds"></param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As CRds) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode = xmlDocument.SelectSingleNode("//Rds")

            Try
                ' Both values are required; a missing Controller returns False after Modem has
                ' already been assigned.
                Rds.Modem = xmlDocument.SelectSingleNode("//Rds/Modem/text()", nsMgr).Value
                Rds.Controller = xmlDocument.SelectSingleNode("//Rds/Controller/text()", nsMgr).Value
                Return True
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "BoxConfig"

        ''' <summary>
        ''' Box設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="BoxConfigurationInfo">Box設定情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As CBoxConfigurationInfo) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' All six counts are required and are read in the order bulletin board, relay,
                ' user; the first missing one jumps to the Catch and leaves earlier fields
                ' assigned. Values are copied as text with no numeric check.
                With BoxConfigurationInfo.BoxConfiguration
                    .BulletinBoard.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .BulletinBoard.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                    .Relay.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .Relay.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                    .User.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", nsMgr).Value
                    .User.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", nsMgr).Value
                End With
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

#End Region

#Region "配信双方向用アカウンティング情報"

        ''' <summary>
        ''' Totalカウンター設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="CounterInfo">カウンタ情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As CDeviceCounterInfo) As Boolean
            ' Rebuilds four counter lists (total, copy, print, scan/fax) in that order, each in
            ' its own Try. The first section to fail returns False, so earlier lists stay rebuilt,
            ' the failing one is partly filled and later ones keep their previous contents.
            Dim xmlDocument As New Xml.XmlDocument
            Dim flgExist As String = ""
            Dim Type As String = ""
            Dim i As Integer = 0
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode

            Try
                ' 合計カウント
                i = 0
                ' No matching counters leaves a new empty list, not Nothing, and the section
                ' succeeds.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New CTotalCounterInfoList()
                Dim total As Parameter.CTotalCounterInfo
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    total = New CTotalCounterInfo()
                    ' A path starting with "//" searches the whole document, not just
                    ' nodTargetSub, so the i-th Type and Count are paired with the i-th
                    ' TotalCounter by position. This holds only when each counter has exactly one
                    ' of each. Example: with two counters where the first lacks Count, counter 0
                    ' takes the second counter's Count, and counter 1 indexes past the end, gets
                    ' Nothing, and .Value throws.
                    total.Type = nodTargetSub.SelectNodes("//TotalCounter/Type/text()", nsMgr)(i).Value
                    total.Count = nodTargetSub.SelectNodes("//TotalCounter/Count/text()", nsMgr)(i).Value
                    CounterInfo.TotalCounterInfoList.Add(total)
                    i = i + 1
                Next

            Catch ex As Exception
                Return False
            End Try

            Try
                ' コピー 給紙トレイカウンター
                i = 0
                ' Same positional pairing as the total section; i is reset so the copy counters
                ' index from 0 again.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New CCopyCounterInfoList()
                Dim copy As Parameter.CCopyCounterInfo
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    copy = New Parameter.CCopyCounterInfo()
                    copy.Type = nodTargetSub.SelectNodes("//CopyCounter/Type/text()", nsMgr)(i).Value
                    copy.Count = nodTargetSub.SelectNodes("//CopyCounter/Count/text()", nsMgr)(i).Value
                    CounterInfo.CopyCounterInfoList.Add(copy)
                    i = i + 1
                Next

            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try

            Try
                ' プリントカウンター
                i = 0
                ' Print counters follow the same pattern; a failure here leaves the total and copy
                ' lists already replaced.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New CPrintCounterInfoList()
                Dim print As Parameter.CPrintCounterInfo
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    print = New CPrintCounterInfo()
                    print.Type = nodTargetSub.SelectNodes("//PrintCounter/Type/text()", nsMgr)(i).Value
                    print.Count = nodTargetSub.SelectNodes("//PrintCounter/Count/text()", nsMgr)(i).Value
                    CounterInfo.PrintCounterInfoList.Add(print)
                    i = i + 1
                Next
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try

            Try
                ' スキャンFAXカウンター
                i = 0
                ' Scan/fax is the last section; reaching the final Return means all four lists
                ' were rebuilt.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New CScanFaxCounterInfoList()
                Dim scanFax As Parameter.CScanFaxCounterInfo
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    scanFax = New CScanFaxCounterInfo()
                    scanFax.Type = nodTargetSub.SelectNodes("//ScanFaxCounter/Type/text()", nsMgr)(i).Value
                    scanFax.Count = nodTargetSub.SelectNodes("//ScanFaxCounter/Count/text()", nsMgr)(i).Value
                    CounterInfo.ScanFaxCounterInfoList.Add(scanFax)
                    i = i + 1
                Next
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' サイズ別カウンター設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="CounterInfo">カウンタ情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As CDeviceCounterInfo) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode

            Try
                ' サイズ別カウント
                Dim i As Integer = 0
                ' The by-size list lives inside DetailCounterInfo, which must already exist; if it
                ' is Nothing the assignment below throws and the method returns False.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New CBySizeCounterInfoList()
                Dim by As Parameter.CBySizeCounterInfo
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    by = New CBySizeCounterInfo()
                    ' PaperType, Index, Count and SizeCode are each paired by position across the
                    ' whole document, so every BySizeCounterInfo needs all four. A child missing
                    ' from one entry shifts later entries, and the last one then indexes past the
                    ' end and fails.
                    by.PaperType = nodTargetSub.SelectNodes("//BySizeCounterInfo/PaperType/text()", nsMgr)(i).Value
                    by.Index = nodTargetSub.SelectNodes("//BySizeCounterInfo/Index/text()", nsMgr)(i).Value
                    by.Count = nodTargetSub.SelectNodes("//BySizeCounterInfo/Count/text()", nsMgr)(i).Value
                    by.SizeCode = nodTargetSub.SelectNodes("//BySizeCounterInfo/SizeCode/text()", nsMgr)(i).Value
                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(by)
                    i = i + 1
                Next

            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try
            Return True
        End Function

#End Region

#Region "消耗品リスト"

        ''' <summary>
        ''' 消耗品リスト設定関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="ConsumableList">消耗品リスト </param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As CConsumableList) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            Dim flgExist As String = ""
            Dim Type As String = ""
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            ' The caller's reference is cleared before parsing, so once this line runs the caller
            ' never keeps its old list, even when the method returns False.
            ConsumableList = Nothing

            Dim nodTarget As Xml.XmlNode

            Try
                Dim i As Integer
                Dim nodNode As Xml.XmlNode
                Dim nodNodeList As Xml.XmlNodeList
                Dim objConsumable As DataObjectV55.Device.AdminInfo.Comsumable.CConsumable
                i = 0
                nodNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable")

                ConsumableList = Nothing
                ' The new list is assigned before the loop, so a failure mid-loop hands back a
                ' list holding the consumables added so far.
                ConsumableList = New CConsumableList

                For Each nodNode In nodNodeList
                    objConsumable = New DataObjectV55.Device.AdminInfo.Comsumable.CConsumable
                    ' Values go through isNullStr, which receives Nothing whenever the index runs
                    ' past the matches for that child, so a missing child is not dereferenced on
                    ' this line. The same positional pairing across the whole document applies to
                    ' all eleven fields.
                    objConsumable.Color = isNullStr(nodNode.SelectNodes("//Consumable/Color/text()", nsMgr)(i))
                    objConsumable.Name = isNullStr(nodNode.SelectNodes("//Consumable/Name/text()", nsMgr)(i))
                    objConsumable.Type = isNullStr(nodNode.SelectNodes("//Consumable/Type/text()", nsMgr)(i))
                    objConsumable.CurrentLevel.LevelPer = isNullStr(nodNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", nsMgr)(i))
                    objConsumable.CurrentLevel.LevelState = isNullStr(nodNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", nsMgr)(i))
                    objConsumable.StartDate.Year = isNullStr(nodNode.SelectNodes("//Consumable/StartDate/Year/text()", nsMgr)(i))
                    objConsumable.StartDate.Month = isNullStr(nodNode.SelectNodes("//Consumable/StartDate/Month/text()", nsMgr)(i))
                    objConsumable.StartDate.Day = isNullStr(nodNode.SelectNodes("//Consumable/StartDate/Day/text()", nsMgr)(i))
                    objConsumable.EndForecast.Year = isNullStr(nodNode.SelectNodes("//Consumable/EndForecast/Year/text()", nsMgr)(i))
                    objConsumable.EndForecast.Month = isNullStr(nodNode.SelectNodes("//Consumable/EndForecast/Month/text()", nsMgr)(i))
                    objConsumable.EndForecast.Day = isNullStr(nodNode.SelectNodes("//Consumable/EndForecast/Day/text()", nsMgr)(i))
                    ' The list receives the result of Copy, not objConsumable itself, and a new
                    ' objConsumable is created on each pass.
                    ConsumableList.Add(objConsumable.Copy)
                    i = i + 1
                Next

                Return True
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try
        End Function

#End Region
#End Region

#Region "AdminSetting"

#Region "Permanent"
        ''' <summary>
        ''' 参照可能グループ設定取得処理関数
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="ReferLicenceSetting">参照可能グループ設定情報</param>
        ''' <returns>件数, 0:取得失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As DataObjectV55.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            '参照可能グループ設定情報リストがNothingの場合、戻る
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                ' Zero is returned here, on failure, and when the message has no
                ' ReferLicenceGroup, so callers cannot tell these cases apart by the result.
                Return 0
            End If

            Dim nodTarget As Xml.XmlNode

            'ReferLicenceGroup要素リストを取得
            Try
                ' Groups are matched at any depth. Each group's OuterXml is parsed again as its
                ' own document by SetReferLicenceGroup, so that setter's "//" paths see only this
                ' group.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")

                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    Dim ReferLicenceGroup As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup = New DataObjectV55.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                    ' The Boolean from SetReferLicenceGroup is not checked, so a group that failed
                    ' partway is still added with whatever fields were set.
                    SetReferLicenceGroup(nodTargetSub.OuterXml, MessageNamespace, ReferLicenceGroup)
                    ' Groups are appended to the existing list without clearing it; calling this
                    ' twice with the same message stores each group twice.
                    ReferLicenceSetting.ReferLicenceGroupList.Add(ReferLicenceGroup.Copy())
                Next nodTargetSub

                ' The returned count is the number of matched elements, which equals the number
                ' added when the loop completes.
                Return nodNodeList.Count

            Catch ex As Exception
                nodTarget = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        '''  LogStatus処理関数
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode

            Try
                ' Three cases yield "": no AuditLog element, an AuditLog with no text child (the
                ' text() lookup returns Nothing and .Value throws), or any other exception.
                ' Otherwise the first text node of the first AuditLog is returned.
                nodTarget = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")
                If nodTarget Is Nothing Then
                    Return ""
                End If

                Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
            Catch ex As Exception
                nodTarget = Nothing
                Return ""
            End Try
        End Function
        ''' <summary>
        ''' 取得機能可能グループを設定する。
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="ReferLicenceGroup">参照可能グループ設定情報</param>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' SetReferLicenceSetting calls this with a single group's OuterXml, so the
                ' document root is normally the group itself.
                Dim nodReferLicenceGroup As Xml.XmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")

                ' With no ReferLicenceGroup element the object is left untouched and the function
                ' still returns True.
                If nodReferLicenceGroup IsNot Nothing Then
                    ' ReferGroupNo and ReferPossibleLevel are required; ReferGroupName is optional
                    ' and becomes "" when absent or empty. These lookups pass no namespace
                    ' manager.
                    ReferLicenceGroup.ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value

                    If xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                        ReferLicenceGroup.ReferGroupName = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                    Else
                        ReferLicenceGroup.ReferGroupName = ""
                    End If
                    ReferLicenceGroup.ReferPossibleLevel = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value

                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#End Region
#End Region

#Region "データオブジェクト設定関数"

#Region "機能関連"

#Region "Address"

        ''' <summary>
        ''' 機能設定：アドレス(Abbr/DA/GA/GroupAbbr)関数
        ''' </summary>
        ''' <param name="xmlMessage">XmlMessage</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <param name="Address">機能情報</param>
        ''' <returns>True:設定成功, False:設定失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As DataObjectV55.Device.CAddress) As Boolean
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodTarget As Xml.XmlNode

            Try
                ' The presence of an Abbr element gates both the Abbr and the GroupAbbr settings,
                ' so GroupAbbr is required whenever Abbr exists and is not read when it does not.
                nodTarget = xmlDocument.SelectSingleNode("//Abbr")

                If nodTarget IsNot Nothing Then
                    ' SelectSingleNode takes the first match in document order; all six values are
                    ' required, and a missing one returns False with earlier fields already set.
                    Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value

                    Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value

                End If

                ' ProgramKeyInfo is checked separately, so a message with neither block returns
                ' True and changes nothing.
                nodTarget = xmlDocument.SelectSingleNode("//ProgramKeyInfo")

                If nodTarget IsNot Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                End If

                Return True
            Catch ex As Exception
                nodTarget = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        '''  機能取得:Abbrを取得する関数
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="AbbrCollection">Abbr情報リスト</param>
        ''' <returns>件数, 0:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As DataObjectV55.Device.Address.CAbbrCollection) As Integer
            ' Updates existing entries instead of adding new ones: each Abbr in the message
            ' replaces every collection entry whose AbbrNo matches it, and an Abbr with no match
            ' is dropped.
            Dim count As Integer
            Dim xmlDocument As New Xml.XmlDocument
            Dim Abbr As DataObjectV55.Device.Address.CAbbr
            'Abbr要素リストを取得
            xmlDocument.PreserveWhitespace = True
            xmlDocument.XmlResolver = Nothing
            ' Because PreserveWhitespace was set before loading, whitespace-only text nodes are
            ' kept, so each Abbr's OuterXml passed to SetAbbr carries the message's original
            ' spacing.
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                Dim nodTarget As Xml.XmlNode
                ' Example: the collection holds AbbrNo 1, 2 and 3, and the message holds Abbr 2
                ' and 5. Entry 2 is replaced by a copy, 5 is dropped, and the function returns 2,
                ' which is the number of Abbr elements, not the number replaced.
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//Abbr")
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    Abbr = New DataObjectV55.Device.Address.CAbbr()
                    ' SetAbbr's result is not checked; an Abbr it could not fully read is still
                    ' compared and may replace an entry.
                    SetAbbr(nodTargetSub.OuterXml, MessageNamespace, Abbr)
                    ' The inner loop never exits early, so every entry sharing the AbbrNo is
                    ' replaced. A Nothing collection throws on Count and yields 0, but only when
                    ' the message has at least one Abbr.
                    For count = 1 To AbbrCollection.Count
                        If AbbrCollection(count - 1).AbbrNo = Abbr.AbbrNo Then
                            AbbrCollection(count - 1) = Abbr.Copy()
                        End If
                    Next
                Next
                Return nodNodeList.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

#End Region

#Region "Box/UserBox"

        ''' <summary>
        ''' 機能取得：ボックス情報を設定する関数
        ''' </summary>
        ''' <param name="xmlMessage">XMLメッセージ</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="UserBoxList">ユーザーボックス情報リスト</param>
        ''' <returns>Integer</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As DataObjectV55.Device.Box.CUserBoxList) As Integer
            Dim xmlDocument As New Xml.XmlDocument
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim nsMgr As New Xml.XmlNamespaceManager(xmlDocument.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            'ユーザーボックス情報リストがNothingの場合、戻る
            If UserBoxList Is Nothing Then
                ' Zero is returned for a Nothing list, for a message with no BoxInfo elements, and
                ' on failure alike.
                Return 0
            End If

            Dim nodTarget As Xml.XmlNode

            Try
                'BoxInfo要素リストを取得
                Dim nodNodeList As Xml.XmlNodeList = xmlDocument.SelectNodes("//BoxInfo")

                ' Each BoxInfo's OuterXml is parsed by SetBox as its own document, and its result
                ' is not checked. The copy is appended without clearing UserBoxList, so existing
                ' boxes are kept and repeated calls add duplicates.
                For Each nodTargetSub As Xml.XmlNode In nodNodeList
                    Dim BoxInfo As DataObjectV55.Device.Box.CBoxInfo = New DataObjectV55.Device.Box.CBoxInfo
                    SetBox(nodTargetSub.OuterXml, MessageNamespace, BoxInfo)
                    UserBoxList.Add(BoxInfo.Copy())
                Next nodTargetSub

                ' Returns the number of BoxInfo elements matched, which equals the number appended
                ' when the loop completes.
                Return nodNodeList.Count

            Catch ex As Exception
                nodTarget = Nothing
                Return 0
            End Try

        End Function

#End Region

#End Region

#End Region

    End Class
End Namespace
