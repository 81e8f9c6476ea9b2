' Static helpers that parse a device reply message, given as an XML string, and copy its values
' into the SDK data object the caller passes ByRef. Every method loads the string into its own
' XmlDocument, reads values with XPath, and keeps no state between calls, so the methods can be
' called in any order. Single-record readers return True or False. The counter and consumable
' readers pair each field with its entry by position in the document. List readers return how many
' elements matched, and hand each element's OuterXml to a per-item reader (SetReferLicenceGroup,
' SetAbbr, SetBox, SetGroupAbbr, SetProgramKey), which parses it again on its own.
Option Explicit On
Option Strict On

Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Set Attribute Value"

        ''' <summary>
        ''' Reads the Modem and Controller text of the first Rds element found anywhere in the
        ''' message and writes both into Rds; returns False if either value cannot be read.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.PartStatus.CRds) As Boolean

            Dim xmlDocument As New XmlDocument
            Dim operationNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            ' Setting XmlResolver to Nothing stops the parser from fetching any external resource
            ' the message refers to. LoadXml sits outside the Try in this and every other method
            ' here, so malformed XML throws to the caller instead of producing False, 0 or "".
            xmlDocument.LoadXml(xmlMessage)

            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            ' The "m" prefix is registered, but the paths below use unprefixed names, which XPath
            ' matches only against elements in no namespace.
            namespaceMgr.AddNamespace("m", MessageNamespace)

            operationNode = xmlDocument.SelectSingleNode("//Rds")
            Try
                ' Both values are required. SelectSingleNode returns Nothing for a missing text
                ' node, and .Value then throws into the Catch. If only Controller is missing,
                ' Modem has already been written when False comes back.
                Rds.Modem = xmlDocument.SelectSingleNode("//Rds/Modem/text()", namespaceMgr).Value
                Rds.Controller = xmlDocument.SelectSingleNode("//Rds/Controller/text()", namespaceMgr).Value
                Return True
            Catch ex As Exception
                operationNode = Nothing
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Copies the maximum and current box counts for the bulletin board, relay and user box
        ''' kinds into BoxConfigurationInfo.BoxConfiguration. Returns False if any of the six values
        ''' cannot be read.
        ''' </summary>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CBoxConfigurationInfo) As Boolean

            Dim xmlDocument As New XmlDocument
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try

                ' BoxConfiguration and its three sub-objects must already exist; if one is
                ' Nothing, the assignment throws inside the Try and the method returns False.
                With BoxConfigurationInfo.BoxConfiguration

                    ' All six text nodes are required and are read in this order. A missing one
                    ' stops the sequence, so the values before it stay assigned even though the
                    ' result is False.
                    .BulletinBoard.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", namespaceMgr).Value
                    .BulletinBoard.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/BulletinBoardBoxConfiguration/NumberOfBox/text()", namespaceMgr).Value

                    .Relay.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/MaxNumberOfBox/text()", namespaceMgr).Value
                    .Relay.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/RelayBoxConfiguration/NumberOfBox/text()", namespaceMgr).Value

                    .User.MaxNumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/MaxNumberOfBox/text()", namespaceMgr).Value
                    .User.NumberOfBox = xmlDocument.SelectSingleNode("//BoxConfiguration/UserBoxConfiguration/NumberOfBox/text()", namespaceMgr).Value

                End With

            Catch ex As Exception
                Return False
            End Try


            Return True
        End Function

        ''' <summary>
        ''' Rebuilds the Total, Copy, Print and ScanFax counter lists of CounterInfo in that order,
        ''' each in its own Try. A failure returns False at once: lists from earlier blocks are
        ''' complete, the failing list is partly filled, and later lists keep whatever they held
        ''' before the call.
        ''' </summary>
        Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.CDeviceCounterInfo) As Boolean

            Dim iLoopCnt As Integer = 0
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim objTotalCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
            Dim objCopyCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
            Dim objPrintCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
            Dim objScanFaxCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

            Dim xmlNodeList As XmlNodeList
            Dim strCurrentNodeName As String = ""
            Dim strNext As String = ""

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try

                iLoopCnt = 0

                ' The outer query names the full path, so it counts only entries inside
                ' TotalCounterList. The inner queries below use the shorter //TotalCounter path.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.TotalCounterInfoList = Nothing
                ' The list is replaced rather than cleared, so results never pile up across calls.
                ' A message with no TotalCounter elements leaves an empty list and moves on to the
                ' next block.
                CounterInfo.TotalCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.CTotalCounterInfoList

                For Each xmlNode In xmlNodeList
                    objTotalCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
                    ' A path starting with // is absolute even when it is run from xmlNode, so the
                    ' query returns every Type text node in the document, and Item(iLoopCnt) takes
                    ' the one at the same position as the current entry. For example, with three
                    ' TotalCounter entries the third pass uses iLoopCnt = 2 and reads the third
                    ' Type text. Each entry must therefore hold exactly one non-empty Type and
                    ' Count. Once the index passes the end, Item returns Nothing and .Value
                    ' throws.
                    objTotalCounterInfo.Type = xmlNode.SelectNodes("//TotalCounter/Type/text()", namespaceMgr).Item(iLoopCnt).Value
                    objTotalCounterInfo.Count = xmlNode.SelectNodes("//TotalCounter/Count/text()", namespaceMgr).Item(iLoopCnt).Value
                    CounterInfo.TotalCounterInfoList.Add(objTotalCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                Return False
            End Try

            Try

                ' The position counter restarts at zero because each list is paired against its
                ' own set of text nodes.
                iLoopCnt = 0

                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.CCopyCounterInfoList

                For Each xmlNode In xmlNodeList
                    objCopyCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
                    ' This uses the same positional pairing as the Total block, so a CopyCounter
                    ' without Type or Count text shifts the values taken by the entries after it.
                    objCopyCounterInfo.Type = xmlNode.SelectNodes("//CopyCounter/Type/text()", namespaceMgr).Item(iLoopCnt).Value
                    objCopyCounterInfo.Count = xmlNode.SelectNodes("//CopyCounter/Count/text()", namespaceMgr).Item(iLoopCnt).Value
                    CounterInfo.CopyCounterInfoList.Add(objCopyCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Try

                iLoopCnt = 0

                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.CPrintCounterInfoList

                For Each xmlNode In xmlNodeList
                    objPrintCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
                    objPrintCounterInfo.Type = xmlNode.SelectNodes("//PrintCounter/Type/text()", namespaceMgr).Item(iLoopCnt).Value
                    objPrintCounterInfo.Count = xmlNode.SelectNodes("//PrintCounter/Count/text()", namespaceMgr).Item(iLoopCnt).Value
                    CounterInfo.PrintCounterInfoList.Add(objPrintCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Try

                iLoopCnt = 0

                ' ScanFax is the last block; all four lists are rebuilt by the time it succeeds.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.CScanFaxCounterInfoList

                For Each xmlNode In xmlNodeList
                    objScanFaxCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
                    objScanFaxCounterInfo.Type = xmlNode.SelectNodes("//ScanFaxCounter/Type/text()", namespaceMgr).Item(iLoopCnt).Value
                    objScanFaxCounterInfo.Count = xmlNode.SelectNodes("//ScanFaxCounter/Count/text()", namespaceMgr).Item(iLoopCnt).Value
                    CounterInfo.ScanFaxCounterInfoList.Add(objScanFaxCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            ' True is reached only when all four blocks finish without an exception.
            Return True

        End Function

        'CounterInfo取得用
        Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.CDeviceCounterInfo) As Boolean
            ' Rebuilds CounterInfo.DetailCounterInfo.BySizeCounterInfoList from the
            ' BySizeCounterInfo entries. DetailCounterInfo must already exist; if it is Nothing,
            ' the first assignment throws and the method returns False, leaving the old list in
            ' place.
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim objCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo
            Dim xmlNodeList As XmlNodeList

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                Dim iLoopCnt As Integer = 0

                ' The outer path has no anchor in front of BySizeCounterInfoList, so a list at any
                ' depth of the message counts.
                xmlNodeList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

                For Each xmlNode In xmlNodeList
                    objCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

                    ' Each of the four fields is taken by position from all matching text nodes in
                    ' the document, as in SetCounter_Total. Every entry needs all four fields, or
                    ' the read throws and the result is False.
                    objCounterInfo.PaperType = xmlNode.SelectNodes("//BySizeCounterInfo/PaperType/text()", namespaceMgr).Item(iLoopCnt).Value
                    objCounterInfo.Index = xmlNode.SelectNodes("//BySizeCounterInfo/Index/text()", namespaceMgr).Item(iLoopCnt).Value
                    objCounterInfo.Count = xmlNode.SelectNodes("//BySizeCounterInfo/Count/text()", namespaceMgr).Item(iLoopCnt).Value
                    objCounterInfo.SizeCode = xmlNode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", namespaceMgr).Item(iLoopCnt).Value

                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(objCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Builds a new consumable list from the Consumable entries and assigns it to the caller's
        ''' ConsumableList variable. The caller's previous list object is replaced, not changed.
        ''' </summary>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.CConsumableList) As Boolean

            'パラメータ生成用変数
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim objConsumableInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable
            Dim xmlNodeList As XmlNodeList

            Dim strCurrentNodeName As String = ""
            Dim strNext As String = ""

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            ' The caller's reference is cleared before any parsing, and it is then pointed at a
            ' new list. A failure inside the loop leaves the caller holding that new list with
            ' only the entries added before the failure.
            ConsumableList = Nothing

            Try
                Dim iLoopCnt As Integer = 0

                xmlNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable")
                ConsumableList = Nothing
                ConsumableList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.CConsumableList

                For Each xmlNode In xmlNodeList
                    objConsumableInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminInfo.Comsumable.CConsumable

                    ' XmlNodeList.Item returns Nothing when the index is past the end, and the
                    ' node goes to isNullStr instead of .Value, so a missing field does not throw
                    ' here. Pairing is still by position: if the second of three Consumables lacks
                    ' Color, it takes the third one's Color, and the third gets whatever isNullStr
                    ' returns for Nothing.
                    objConsumableInfo.Color = isNullStr(xmlNode.SelectNodes("//Consumable/Color/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.Name = isNullStr(xmlNode.SelectNodes("//Consumable/Name/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.Type = isNullStr(xmlNode.SelectNodes("//Consumable/Type/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.CurrentLevel.LevelPer = isNullStr(xmlNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.CurrentLevel.LevelState = isNullStr(xmlNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", namespaceMgr).Item(iLoopCnt))
                    ' The start date and forecast end date are stored as separate Year, Month and
                    ' Day text values exactly as read; nothing here checks that they form a valid
                    ' date.
                    objConsumableInfo.StartDate.Year = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Year/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.StartDate.Month = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Month/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.StartDate.Day = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Day/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.EndForecast.Year = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Year/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.EndForecast.Month = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Month/text()", namespaceMgr).Item(iLoopCnt))
                    objConsumableInfo.EndForecast.Day = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Day/text()", namespaceMgr).Item(iLoopCnt))
                    ConsumableList.Add(objConsumableInfo.Copy())
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Return True

        End Function

        ''' <summary>
        ''' Appends one ReferLicenceGroup object for each ReferLicenceGroup element in the message
        ''' and returns how many elements matched. Returns 0 when the target list is Nothing or an
        ''' exception occurs.
        ''' </summary>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer

            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList
            Dim objReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            ' This check runs after parsing, so malformed XML still throws even when the list is
            ' Nothing.
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If

            Try
                xmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")
                For Each xmlNode In xmlNodeList
                    objReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()

                    ' Each group is passed as its own XML so that SetReferLicenceGroup, which
                    ' reads the first match in its input, sees only this group. The group is
                    ' appended whatever SetReferLicenceGroup returns, so one missing a required
                    ' field is added with only the fields read before the failure.
                    SetReferLicenceGroup(xmlNode.OuterXml, MessageNamespace, objReferLicenceGroup)

                    ' Existing entries are kept, so parsing the same message twice into one list
                    ' adds every group twice.
                    ReferLicenceSetting.ReferLicenceGroupList.Add(objReferLicenceGroup.Copy)
                Next

                ' This is the number of matched elements. An exception returns 0 even though the
                ' groups before it were already appended.
                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Despite the name, nothing is assigned: the text of the first LogStatus/AuditLog element
        ''' is returned. The result is "" when the element is missing, when it has no text child
        ''' (text() gives Nothing, .Value throws into the Catch), and on any other failure, so ""
        ''' cannot tell these cases apart.
        ''' </summary>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlNode = xmlDocument.SelectSingleNode("//LogStatus/AuditLog")
                If xmlNode Is Nothing Then
                    Return ""
                Else
                    Return xmlDocument.SelectSingleNode("//LogStatus/AuditLog/text()").Value
                End If

            Catch ex As Exception
                xmlNode = Nothing
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Fills ReferLicenceGroup from the first ReferLicenceGroup element in xmlMessage. If there
        ''' is none, it returns True and leaves the object unchanged, so True alone does not mean
        ''' anything was read.
        ''' </summary>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
                If xmlNode IsNot Nothing Then
                    With ReferLicenceGroup
                        .ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                        ' ReferGroupName is optional and becomes "". ReferGroupNo and
                        ' ReferPossibleLevel are required; a missing one throws into the Catch,
                        ' which returns False, and fields set before it stay in place.
                        If xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") IsNot Nothing Then
                            .ReferGroupName = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()").Value
                        Else
                            .ReferGroupName = ""
                        End If
                        .ReferPossibleLevel = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferPossibleLevel/text()").Value
                    End With
                End If
                Return True

            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Copies the Support, MaxValue and UserEdit settings for Abbr, GroupAbbr and
        ''' ProgramKeyInfo into Address. Each part is read only when its guarding element is
        ''' present.
        ''' </summary>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CAddress) As Boolean
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlNode = xmlDocument.SelectSingleNode("//Abbr")
                ' The presence of an Abbr element also controls the GroupAbbr reads. With Abbr
                ' present, all six values are required and a missing GroupAbbr value gives False
                ' after the Abbr values are set. Without Abbr, GroupAbbr is never read, even if it
                ' is present.
                If xmlNode IsNot Nothing Then
                    With Address
                        .AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                        .AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                        .AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value
                        .GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                        .GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                        .GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
                    End With
                End If

                ' The ProgramKeyInfo check does not depend on the Abbr check, but it is reached
                ' only if the Abbr block did not throw.
                xmlNode = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
                If xmlNode IsNot Nothing Then
                    With Address
                        .ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                        .ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                        .ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                    End With
                End If

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Parses each Abbr element with SetAbbr and overwrites the matching entries of
        ''' AbbrCollection by AbbrNo. The collection never grows. Returns the number of Abbr
        ''' elements, or 0 on an exception.
        ''' </summary>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As CAbbrCollection) As Integer
            Dim Abbr As CAbbr
            Dim iLoopCnt As Integer
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            'XmlDocumentオブジェクトの生成
            xmlDocument.PreserveWhitespace = True
            ' PreserveWhitespace keeps whitespace-only content as nodes, so an element holding
            ' only spaces still carries them in the OuterXml passed to SetAbbr.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlNodeList = xmlDocument.SelectNodes("//Abbr")
                For Each xmlNode In xmlNodeList
                    Abbr = New CAbbr
                    SetAbbr(xmlNode.OuterXml, MessageNamespace, Abbr)
                    ' The loop runs from 1 to Count and subtracts 1, which covers indexes 0 to
                    ' Count-1. There is no early exit, so every entry with the same AbbrNo is
                    ' replaced, each by its own copy. An AbbrNo not found in the collection is
                    ' dropped. If AbbrCollection is Nothing, reading Count throws and the result
                    ' is 0.
                    For iLoopCnt = 1 To AbbrCollection.Count
                        If AbbrCollection.Item(iLoopCnt - 1).AbbrNo = Abbr.AbbrNo Then
                            AbbrCollection.Item(iLoopCnt - 1) = Abbr.Copy
                        End If
                    Next
                Next

                ' This counts the Abbr elements in the message, not the entries replaced, so it
                ' can be larger than the number of changes.
                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Appends one CBoxInfo object for each BoxInfo element, parsed by SetBox from that
        ''' element's own XML. Returns the element count, or 0 when UserBoxList is Nothing or an
        ''' exception occurs.
        ''' </summary>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CUserBoxList) As Integer
            Dim BoxInfo As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CBoxInfo
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            If UserBoxList Is Nothing Then
                Return 0
            End If

            Try
                xmlNodeList = xmlDocument.SelectNodes("//BoxInfo")
                For Each xmlNode In xmlNodeList
                    BoxInfo = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Box.CBoxInfo

                    SetBox(xmlNode.OuterXml, MessageNamespace, BoxInfo)

                    ' The list is not cleared first, so boxes from earlier calls stay in front of
                    ' the new ones.
                    UserBoxList.Add(BoxInfo.Copy)
                Next

                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Parses each GroupAbbr element with SetGroupAbbr and replaces the first entry in
        ''' GroupAbbrCollection with the same GroupAbbrNo. Elements with no match are dropped, and
        ''' the element count is returned.
        ''' </summary>
        Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As CGroupAbbrCollection) As Integer
            Dim iLoopCnt As Integer
            Dim GroupAbbr As CGroupAbbr
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If

            Try
                xmlNodeList = xmlDocument.SelectNodes("//GroupAbbr")
                For Each xmlNode In xmlNodeList
                    GroupAbbr = New CGroupAbbr
                    SetGroupAbbr(xmlNode.OuterXml, MessageNamespace, GroupAbbr)

                    iLoopCnt = 0
                    ' The test comes after the body, so indexes 0 through 1999 (2000 positions)
                    ' are checked, stopping at the first match. A match at index 5 takes six
                    ' comparisons. The bound is fixed and does not use the collection's own size,
                    ' so a GroupAbbrNo with no earlier match needs the collection to hold 2000
                    ' entries.
                    Do
                        If GroupAbbr.GroupAbbrNo = GroupAbbrCollection(iLoopCnt).GroupAbbrNo Then
                            GroupAbbrCollection(iLoopCnt) = GroupAbbr.Copy
                            Exit Do
                        End If

                        iLoopCnt = iLoopCnt + 1
                    Loop While iLoopCnt <= 1999
                Next

                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Parses each ProgramKey element with SetProgramKey and replaces the first entry in
        ''' ProgramKeyCollection with the same KeyNo. Keys with no match are discarded, and the
        ''' element count is returned.
        ''' </summary>
        Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
            Dim ProgramKey As CProgramKey
            Dim iLoopCnt As Integer
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList

            'XmlDocumentオブジェクトの生成
            xmlDocument.PreserveWhitespace = True
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            If ProgramKeyCollection Is Nothing Then
                Return 0
            End If

            Try
                xmlNodeList = xmlDocument.SelectNodes("//ProgramKey")
                For Each xmlNode In xmlNodeList
                    ProgramKey = New CProgramKey
                    ' isCompactXPS and isHdd are not used here; they are only passed on to
                    ' SetProgramKey for each key.
                    SetProgramKey(xmlNode.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)

                    For iLoopCnt = 0 To ProgramKeyCollection.Count - 1
                        ' ChgDecimalpoint runs only for a key that matches, and it runs before the
                        ' copy, so the stored entry reflects its change. Unmatched keys never
                        ' reach it. Exit For means a duplicate KeyNo later in the collection keeps
                        ' its old value.
                        If ProgramKey.KeyNo = ProgramKeyCollection.Item(iLoopCnt).KeyNo Then
                            ChgDecimalpoint(ProgramKey)
                            ProgramKeyCollection.Item(iLoopCnt) = ProgramKey.Copy
                            Exit For
                        End If
                    Next
                Next

                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

#End Region

    End Class
End Namespace
