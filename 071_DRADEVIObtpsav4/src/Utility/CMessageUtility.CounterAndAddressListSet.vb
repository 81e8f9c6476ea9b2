' A piece of CMessageUtility that this copy calls and lacks (the address book, counter, box, parts, audit log and refer licence parsers), made from SdkLibV42's (086) CMessageUtility.CounterAndAddressListSet with V4.2.2's types.
Option Explicit On
Option Strict On

Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Set Attribute Value"

        ''' <summary>
        ''' Copies the Modem and Controller text under the first Rds element in the message into Rds
        ''' and returns True. If either text node is missing, .Value on Nothing throws and the
        ''' method returns False. Modem is read first, so a message with Modem but no Controller
        ''' leaves Rds.Modem already updated. A Nothing Rds also ends in False, because the first
        ''' assignment throws inside the Try.
        ''' </summary>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.PartStatus.CRds) As Boolean

            Dim xmlDocument As New XmlDocument
            Dim operationNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so a message that is not well-formed raises
            ' XmlException to the caller instead of returning False. Every method in this file
            ' loads the message this way. With XmlResolver set to Nothing first, no external DTD
            ' or entity is fetched while loading.
            xmlDocument.LoadXml(xmlMessage)

            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            operationNode = xmlDocument.SelectSingleNode("//Rds")
            Try
                Rds.Modem = xmlDocument.SelectSingleNode("//Rds/Modem/text()", namespaceMgr).Value
                Rds.Controller = xmlDocument.SelectSingleNode("//Rds/Controller/text()", namespaceMgr).Value
                Return True
            Catch ex As Exception
                operationNode = Nothing
                Return False
            End Try


        End Function

        ''' <summary>
        ''' Fills the bulletin board, relay and user box limits of BoxConfiguration from the
        ''' matching box configuration elements, each as a MaxNumberOfBox and NumberOfBox pair. All
        ''' six text nodes are required. The first missing one throws and the method returns False,
        ''' while fields assigned before it keep their new values. So a message lacking only
        ''' UserBoxConfiguration still updates the bulletin board and relay figures.
        ''' </summary>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxConfigurationInfo) As Boolean

            Dim xmlDocument As New XmlDocument
            Dim namespaceMgr As XmlNamespaceManager

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try

                With BoxConfigurationInfo.BoxConfiguration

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
        ''' Rebuilds four counter lists of CounterInfo from the entries under UserCounterInfo:
        ''' total, copy, print and scan/fax, in that order. Each list is handled in its own Try
        ''' block, which first replaces the list with a new empty one. A missing list element
        ''' therefore leaves that list empty and still yields True. A failure returns False at once:
        ''' lists already rebuilt keep their entries, and later lists keep whatever the caller had.
        ''' </summary>
        Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.CDeviceCounterInfo) As Boolean

            Dim iLoopCnt As Integer = 0
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim objTotalCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
            Dim objCopyCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
            Dim objPrintCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
            Dim objScanFaxCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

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

                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.CTotalCounterInfoList

                For Each xmlNode In xmlNodeList
                    objTotalCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CTotalCounterInfo
                    ' Type and Count are read from this TotalCounter only.
                    objTotalCounterInfo.Type = xmlNode.SelectSingleNode("Type/text()", namespaceMgr).Value
                    ' A TotalCounter without a Count text makes .Value throw; the method then
                    ' returns False with the list holding only the entries added so far.
                    objTotalCounterInfo.Count = xmlNode.SelectSingleNode("Count/text()", namespaceMgr).Value
                    CounterInfo.TotalCounterInfoList.Add(objTotalCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                Return False
            End Try

            Try

                iLoopCnt = 0

                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.CopyCounterInfoList = Nothing
                ' Worked example: take two complete TotalCounter entries and one CopyCounter
                ' lacking Count. TotalCounterInfoList ends with two entries. CopyCounterInfoList
                ' is new and empty, because the failing entry is never added. The print and
                ' scan/fax lists are untouched, and the result is False.
                CounterInfo.CopyCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.CCopyCounterInfoList

                For Each xmlNode In xmlNodeList
                    objCopyCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CCopyCounterInfo
                    objCopyCounterInfo.Type = xmlNode.SelectSingleNode("Type/text()", namespaceMgr).Value
                    objCopyCounterInfo.Count = xmlNode.SelectSingleNode("Count/text()", namespaceMgr).Value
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
                CounterInfo.PrintCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.CPrintCounterInfoList

                For Each xmlNode In xmlNodeList
                    objPrintCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CPrintCounterInfo
                    objPrintCounterInfo.Type = xmlNode.SelectSingleNode("Type/text()", namespaceMgr).Value
                    objPrintCounterInfo.Count = xmlNode.SelectSingleNode("Count/text()", namespaceMgr).Value
                    CounterInfo.PrintCounterInfoList.Add(objPrintCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Try

                iLoopCnt = 0

                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.CScanFaxCounterInfoList

                For Each xmlNode In xmlNodeList
                    objScanFaxCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo
                    objScanFaxCounterInfo.Type = xmlNode.SelectSingleNode("Type/text()", namespaceMgr).Value
                    objScanFaxCounterInfo.Count = xmlNode.SelectSingleNode("Count/text()", namespaceMgr).Value
                    CounterInfo.ScanFaxCounterInfoList.Add(objScanFaxCounterInfo)
                    iLoopCnt = iLoopCnt + 1
                Next

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try

            Return True

        End Function

        'CounterInfo取得用
        Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.CDeviceCounterInfo) As Boolean
            ' Rebuilds DetailCounterInfo.BySizeCounterInfoList from every BySizeCounterInfo under
            ' a BySizeCounterInfoList element. PaperType, Index, Count and SizeCode are all
            ' required. An entry missing one throws before it is added, leaving only the earlier
            ' entries and returning False. DetailCounterInfo must already exist; if it is Nothing,
            ' the first assignment throws, which also gives False. An absent list element gives an
            ' empty list and True.
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim objCounterInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo
            Dim xmlNodeList As XmlNodeList

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                Dim iLoopCnt As Integer = 0

                xmlNodeList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo")
                'forループ中にnew()とするのは危険回避のため
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

                For Each xmlNode In xmlNodeList
                    objCounterInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

                    ' As for the total counters, each field is read from this entry only.
                    objCounterInfo.PaperType = xmlNode.SelectSingleNode("PaperType/text()", namespaceMgr).Value
                    objCounterInfo.Index = xmlNode.SelectSingleNode("Index/text()", namespaceMgr).Value
                    objCounterInfo.Count = xmlNode.SelectSingleNode("Count/text()", namespaceMgr).Value
                    objCounterInfo.SizeCode = xmlNode.SelectSingleNode("SizeCode/text()", namespaceMgr).Value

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
        ''' Builds a new consumable list from every Consumable element under a ConsumableList
        ''' element. For each it reads colour, name, type, current level, start date and end
        ''' forecast. ConsumableList is ByRef and reassigned, so the caller's variable ends up
        ''' pointing at the new list; any list passed in is discarded, not filled. Each field goes
        ''' through isNullStr instead of .Value, and the list stores the result of Copy().
        ''' </summary>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ConsumableList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.CConsumableList) As Boolean

            'パラメータ生成用変数
            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim objConsumableInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Comsumable.CConsumable
            Dim xmlNodeList As XmlNodeList

            Dim strCurrentNodeName As String = ""
            Dim strNext As String = ""

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            ' The variable is cleared before the Try, and the new list is created inside it before
            ' the loop. A later failure therefore leaves the caller holding the new list with only
            ' the consumables added before that point.
            ConsumableList = Nothing

            Try
                Dim iLoopCnt As Integer = 0

                xmlNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable")
                ConsumableList = Nothing
                ConsumableList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.CConsumableList

                For Each xmlNode In xmlNodeList
                    objConsumableInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminInfo.Comsumable.CConsumable

                    ' Each field is read from this Consumable only, as in the counter methods.
                    objConsumableInfo.Color = isNullStr(xmlNode.SelectSingleNode("Color/text()", namespaceMgr))
                    objConsumableInfo.Name = isNullStr(xmlNode.SelectSingleNode("Name/text()", namespaceMgr))
                    objConsumableInfo.Type = isNullStr(xmlNode.SelectSingleNode("Type/text()", namespaceMgr))
                    objConsumableInfo.CurrentLevel.LevelPer = isNullStr(xmlNode.SelectSingleNode("CurrentLevel/LevelPer/text()", namespaceMgr))
                    objConsumableInfo.CurrentLevel.LevelState = isNullStr(xmlNode.SelectSingleNode("CurrentLevel/LevelState/text()", namespaceMgr))
                    objConsumableInfo.StartDate.Year = isNullStr(xmlNode.SelectSingleNode("StartDate/Year/text()", namespaceMgr))
                    objConsumableInfo.StartDate.Month = isNullStr(xmlNode.SelectSingleNode("StartDate/Month/text()", namespaceMgr))
                    objConsumableInfo.StartDate.Day = isNullStr(xmlNode.SelectSingleNode("StartDate/Day/text()", namespaceMgr))
                    objConsumableInfo.EndForecast.Year = isNullStr(xmlNode.SelectSingleNode("EndForecast/Year/text()", namespaceMgr))
                    objConsumableInfo.EndForecast.Month = isNullStr(xmlNode.SelectSingleNode("EndForecast/Month/text()", namespaceMgr))
                    objConsumableInfo.EndForecast.Day = isNullStr(xmlNode.SelectSingleNode("EndForecast/Day/text()", namespaceMgr))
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
        ''' Appends one group per ReferLicenceGroup element to the existing ReferLicenceGroupList
        ''' and returns how many such elements were found. The list is not cleared, so calling this
        ''' twice with the same message adds every group twice. Any exception returns 0, even when
        ''' some groups were already appended.
        ''' </summary>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer

            Dim xmlDocument As New XmlDocument
            Dim xmlNode As XmlNode
            Dim namespaceMgr As XmlNamespaceManager
            Dim xmlNodeList As XmlNodeList
            Dim objReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup

            'XmlDocumentオブジェクトの生成
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            ' This check runs after parsing, so malformed XML still throws even when the list is
            ' Nothing. The check is outside the Try, so a Nothing ReferLicenceSetting raises
            ' NullReferenceException to the caller.
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If

            Try
                xmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup")
                For Each xmlNode In xmlNodeList
                    objReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup()

                    ' SetReferLicenceGroup parses each group's OuterXml again as its own document.
                    ' Its Boolean result does not stop the loop. A group that fails partway is
                    ' still added with the fields set before the failure, for example ReferGroupNo
                    ' and ReferGroupName without ReferPossibleLevel.
                    SetReferLicenceGroup(xmlNode.OuterXml, MessageNamespace, objReferLicenceGroup)

                    ReferLicenceSetting.ReferLicenceGroupList.Add(objReferLicenceGroup.Copy)
                Next

                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' Returns the text of the first AuditLog under a LogStatus element, for example "X" for
        ''' &lt;LogStatus&gt;&lt;AuditLog&gt;X&lt;/AuditLog&gt;&lt;/LogStatus&gt;. An absent
        ''' AuditLog gives "" through the Nothing test. An empty one also gives "", because .Value
        ''' on its missing text node throws and the Catch returns "". No argument is modified.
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
        ''' Copies ReferGroupNo, ReferGroupName and ReferPossibleLevel from the message into
        ''' ReferLicenceGroup. The queries are absolute, so with several groups present each field
        ''' comes from the first matching element. SetReferLicenceSetting passes one group's
        ''' OuterXml at a time, so there the first match is that group. A missing ReferGroupNo or
        ''' ReferPossibleLevel returns False, and a missing ReferGroupName becomes "". A message
        ''' with no ReferLicenceGroup returns True and changes nothing.
        ''' </summary>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean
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
        ''' Reads the Support, MaxValue and UserEdit text of the Abbr, GroupAbbr and ProgramKeyInfo
        ''' elements into the matching configurations of Address. It returns True with Address
        ''' unchanged when neither Abbr nor ProgramKeyInfo is present.
        ''' </summary>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CAddress) As Boolean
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
                ' GroupAbbr is read only inside the Abbr branch. A message with GroupAbbr but no
                ' Abbr leaves GroupAbbrConfiguration untouched. A message with Abbr but no
                ' GroupAbbr throws after the three Abbr fields are set, returning False before
                ' ProgramKeyInfo is examined.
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
        ''' Updates AbbrCollection in place from every Abbr element and returns the number of Abbr
        ''' elements found, not the number of updates. SetAbbr parses each element, which is then
        ''' copied over every entry whose AbbrNo matches. There is no Exit For, so duplicate numbers
        ''' in the collection are all replaced. An Abbr matching no entry is dropped, so the
        ''' collection never grows.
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
            ' PreserveWhitespace, set just above, keeps whitespace-only text nodes. An element
            ' holding only spaces therefore still has a text node in the OuterXml passed to
            ' SetAbbr; without it, that value would vanish at load.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            namespaceMgr = New XmlNamespaceManager(xmlDocument.NameTable)
            namespaceMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlNodeList = xmlDocument.SelectNodes("//Abbr")
                For Each xmlNode In xmlNodeList
                    Abbr = New CAbbr
                    SetAbbr(xmlNode.OuterXml, MessageNamespace, Abbr)
                    ' Index example: with Count 3, iLoopCnt runs from 1 to 3 and reads Item(0),
                    ' Item(1) and Item(2). A Nothing collection throws on Count, which the Catch
                    ' turns into 0.
                    For iLoopCnt = 1 To AbbrCollection.Count
                        If AbbrCollection.Item(iLoopCnt - 1).AbbrNo = Abbr.AbbrNo Then
                            AbbrCollection.Item(iLoopCnt - 1) = Abbr.Copy
                        End If
                    Next
                Next

                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Appends a copy of every BoxInfo element, each parsed by SetBox, to UserBoxList without
        ''' checking for boxes already present. It returns how many BoxInfo elements were found. A
        ''' Nothing list returns 0 before the Try. Any exception returns 0, even if some boxes were
        ''' already appended.
        ''' </summary>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CUserBoxList) As Integer
            Dim BoxInfo As DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo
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
                    BoxInfo = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.Box.CBoxInfo

                    SetBox(xmlNode.OuterXml, MessageNamespace, BoxInfo)

                    UserBoxList.Add(BoxInfo.Copy)
                Next

                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Replaces each entry of GroupAbbrCollection whose GroupAbbrNo matches a GroupAbbr element
        ''' parsed by SetGroupAbbr. It returns the number of GroupAbbr elements found. Unlike
        ''' SetAbbrList, it stops at the first matching entry and loads the message without
        ''' PreserveWhitespace.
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
                    ' The search tests indices 0 through 1999 at most and never consults the
                    ' collection's Count. For example, a group matched at index 5 compares indices
                    ' 0 to 5, replaces slot 5 and exits. A group with no match in that range is
                    ' not added.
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
        ''' Updates ProgramKeyCollection in place from every ProgramKey element and returns how many
        ''' were found. isCompactXPS and isHdd are only passed on to SetProgramKey. Keys whose KeyNo
        ''' matches no entry are dropped. PreserveWhitespace has the same effect here as in
        ''' SetAbbrList.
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
                    SetProgramKey(xmlNode.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)

                    For iLoopCnt = 0 To ProgramKeyCollection.Count - 1
                        If ProgramKey.KeyNo = ProgramKeyCollection.Item(iLoopCnt).KeyNo Then
                            ' ChgDecimalpoint runs only for a key that matched, and before Copy,
                            ' so the copy is taken after ChgDecimalpoint has processed ProgramKey.
                            ' Exit For then stops at the first entry with that KeyNo, unlike
                            ' SetAbbrList.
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
