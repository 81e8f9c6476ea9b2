' Shared parsers that turn device XML replies into the program's data objects: part statuses, box
' configuration, counters, consumables, reference licences, audit-log status, address settings,
' abbreviation entries and box lists. Each method loads its own XmlDocument from the message
' string, reads values through XPath text() lookups, and writes them into the ByRef object or
' returns them. Most methods report failure by catching the exception from reading .Value on a
' missing node and returning False or 0, so a required element absent from the message ends the
' method with whatever fields were already assigned. The list parsers hand each matched element's
' OuterXml to a per-item method, which reparses it as a standalone document; SetReferLicenceGroup
' shows the effect, since its //ReferLicenceGroup query then finds only that one group.
Imports System.Xml
Imports System.Security.Cryptography

Imports DRADEVIO.bt.psa.v4.DataObjectV521


Namespace Utility
    Partial Public Class CMessageUtility
#Region "プリンタ部品の情報をセットする"
        ''' <summary>
        ''' プリンタ部品の情報をセットする(原稿台)
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="Platen">原稿台の部品ステータス情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Platen(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Platen As Device.AdminInfo.PartStatus.CPlaten) As Boolean
            ' Reads Open and PaperExist as required values and TemporaryRescue as optional.
            ' LoadXml sits before the Try here and in every method of this class, so a message
            ' that is not well-formed XML raises an XmlException to the caller rather than
            ' producing a False result.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//Platen")
            Try
                ' SelectSingleNode returns Nothing when Open is absent or has no text, and reading
                ' .Value on Nothing throws into the Catch, so the method returns False.
                Platen.Open = xmlDocument.SelectSingleNode("//Platen/Open/text()", xmlNameSpace).Value
                ' If PaperExist is missing, Open has already been written, so a False result can
                ' leave Platen partly updated.
                Platen.PaperExist = xmlDocument.SelectSingleNode("//Platen/PaperExist/text()", xmlNameSpace).Value
                ''ここから#1189 glbbts00139 MP対応
                Dim targetNode As XmlNode = xmlDocument.SelectSingleNode("//Platen/TemporaryRescue/text()", xmlNameSpace)
                ' TemporaryRescue is optional: a message without it yields "Off" instead of a
                ' failure.
                If (targetNode IsNot Nothing) Then
                    Platen.TemporaryRescue = targetNode.Value
                Else
                    Platen.TemporaryRescue = "Off"
                End If
                ''ここまで#1189 glbbts00139 MP対応
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' プリンタ部品の情報をセットする(キーデバイス)
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="KeyDevice">キーデバイスの部品ステータス情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_KeyDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef KeyDevice As Device.AdminInfo.PartStatus.CKeyDevice) As Boolean
            ' Installed is required; Status and Type are read only when Installed equals "TRUE"
            ' ignoring case, so for any other value they keep their previous contents and may be
            ' absent from the message without causing False.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//KeyDevice")
            Try
                KeyDevice.Installed = xmlDocument.SelectSingleNode("//KeyDevice/Installed/text()", xmlNameSpace).Value
                ' ToUpper makes "true", "True" and "TRUE" all match; any other value, such as
                ' "false", skips the two reads below.
                If KeyDevice.Installed.ToUpper = "TRUE" Then

                    KeyDevice.Status = xmlDocument.SelectSingleNode("//KeyDevice/Status/text()", xmlNameSpace).Value
                    KeyDevice.Type = xmlDocument.SelectSingleNode("//KeyDevice/Type/text()", xmlNameSpace).Value
                End If

                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' プリンタ部品の情報をセットする(HDD)
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="Hdd">HDDの部品ステータス情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Hdd(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Hdd As Device.AdminInfo.PartStatus.CHdd) As Boolean
            ' Exist is the only required value; Status and TemporaryRescue are read only if their
            ' element exists, otherwise the Hdd fields keep their prior values.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//Hdd")
            Try
                Hdd.Exist = xmlDocument.SelectSingleNode("//Hdd/Exist/text()", xmlNameSpace).Value
                ' Unlike Exist, the element is fetched rather than its text node, so an empty
                ' Status element gives an empty string through InnerText instead of throwing.
                xmlNode = xmlDocument.SelectSingleNode("//Hdd/Status")
                If xmlNode IsNot Nothing Then
                    Hdd.Status = xmlNode.InnerText
                End If


                ''ここから#1189 glbbts00139 MP対応
                xmlNode = xmlDocument.SelectSingleNode("//Hdd/TemporaryRescue")
                If xmlNode IsNot Nothing Then
                    Hdd.TemporaryRescue = xmlNode.InnerText
                End If
                ''ここまで#1189 glbbts00139 MP対応

                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' プリンタ部品の情報をセットする(RDS)
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="Rds">RDSの部品ステータス情報</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDevicePartsStatus_Rds(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Rds As Device.AdminInfo.PartStatus.CRds) As Boolean
            ' Both Modem and Controller are required; if Controller is missing, Modem has already
            ' been written when False is returned.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//Rds")
            Try
                Rds.Modem = xmlDocument.SelectSingleNode("//Rds/Modem/text()", xmlNameSpace).Value
                Rds.Controller = xmlDocument.SelectSingleNode("//Rds/Controller/text()", xmlNameSpace).Value
                Return True
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
#End Region

        ''' <summary>
        ''' BOXコンフィグレーション情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="BoxConfigurationInfo">BOXコマンドの格納先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetBoxConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef BoxConfigurationInfo As Device.Box.CBoxConfigurationInfo) As Boolean
            ' Reads the maximum and current box counts for the bulletin-board, relay and user box
            ' groups under BoxConfiguration. All six values are required, and a missing one
            ' returns False with the groups before it already assigned.
            Dim xmlDocument As New System.Xml.XmlDocument

            xmlDocument.LoadXml(xmlMessage)

            ' The constants are joined into paths; for example, HEAD_NODE_NAME and NODE_NAME give
            ' "//BoxConfiguration/BulletinBoardBoxConfiguration/MaxNumberOfBox/text()", and
            ' INFO_NODE_NAME supplies the relay group.
            Const HEAD_NODE_NAME As String = "BoxConfiguration"
            Const NODE_NAME As String = "/BulletinBoardBoxConfiguration/"
            Const INFO_NODE_NAME As String = "/RelayBoxConfiguration/"
            Const USER_NODE_NAME As String = "/UserBoxConfiguration/"

            '「MaxNumberOfBox」「NumberOfBox」
            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Try
                With BoxConfigurationInfo.BoxConfiguration
                    .BulletinBoard.MaxNumberOfBox = xmlDocument.SelectSingleNode("//" & HEAD_NODE_NAME & NODE_NAME & "MaxNumberOfBox/text()", xmlNameSpace).Value
                    .BulletinBoard.NumberOfBox = xmlDocument.SelectSingleNode("//" & HEAD_NODE_NAME & NODE_NAME & "NumberOfBox/text()", xmlNameSpace).Value
                    .Relay.MaxNumberOfBox = xmlDocument.SelectSingleNode("//" & HEAD_NODE_NAME & INFO_NODE_NAME & "MaxNumberOfBox/text()", xmlNameSpace).Value
                    .Relay.NumberOfBox = xmlDocument.SelectSingleNode("//" & HEAD_NODE_NAME & INFO_NODE_NAME & "NumberOfBox/text()", xmlNameSpace).Value
                    .User.MaxNumberOfBox = xmlDocument.SelectSingleNode("//" & HEAD_NODE_NAME & USER_NODE_NAME & "MaxNumberOfBox/text()", xmlNameSpace).Value
                    .User.NumberOfBox = xmlDocument.SelectSingleNode("//" & HEAD_NODE_NAME & USER_NODE_NAME & "NumberOfBox/text()", xmlNameSpace).Value
                End With


            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        ''' Fills the total, copy, print and scan/fax counter lists of CounterInfo in that order,
        ''' each from its own list under UserCounterInfo. Each section swaps in a new empty list
        ''' before filling it, so a failure in one section returns False with earlier lists rebuilt,
        ''' the failing list partly filled, and later lists left as they were.
        ''' </summary>
        Public Shared Function SetCounter_Total(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As Device.AdminInfo.CDeviceCounterInfo) As Boolean
            Dim tmpSeriesCounter = ""
            Dim tmpSc99Mode = ""
            Dim intLoopCount As Integer = 0

            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            '#1663 ここから
            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode

            Try
                intLoopCount = 0
                ' The selected TotalCounter elements only decide how many times the loop runs; the
                ' values are not read relative to them.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/TotalCounterList/TotalCounter") 'ノードリスト作成

                ' Replacing the list discards entries from any previous call, so counters never
                ' accumulate across calls.
                CounterInfo.TotalCounterInfoList = Nothing
                CounterInfo.TotalCounterInfoList = New Device.AdminInfo.Counter.CTotalCounterInfoList

                For Each tmpXMLNode As XmlNode In xmlNodeList 'ノードリストの数だけLoop

                    'ひとまとまりづつのListパラメータを定義
                    Dim TotalCounter As New Device.AdminInfo.Counter.Parameter.CTotalCounterInfo

                    With TotalCounter
                        ' A path starting with // searches the whole document even when called on
                        ' tmpXMLNode, so this returns every TotalCounter Type text node and
                        ' Item(intLoopCount) picks the one at the loop's position. With three
                        ' counters, the second pass uses index 1 and gets the second Type. The
                        ' pairing holds only if every TotalCounter has non-empty Type and Count;
                        ' otherwise later values shift, and Item past the end returns Nothing,
                        ' whose .Value throws.
                        .Type = tmpXMLNode.SelectNodes("//TotalCounter/Type/text()", xmlNameSpace).Item(intLoopCount).Value
                        .Count = tmpXMLNode.SelectNodes("//TotalCounter/Count/text()", xmlNameSpace).Item(intLoopCount).Value
                    End With
                    CounterInfo.TotalCounterInfoList.Add(TotalCounter)
                    intLoopCount = intLoopCount + 1
                Next
            Catch ex As Exception
                Return False
            End Try
            '#1663 ここまで

            '#1663 ここから
            'CopyCounterList
            Try
                intLoopCount = 0
                ' Same positional pattern as the total counters: the loop count comes from this
                ' list, and each value is picked by index from a document-wide //CopyCounter
                ' search.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/CopyCounterList/CopyCounter") 'ノードリスト作成

                CounterInfo.CopyCounterInfoList = Nothing
                CounterInfo.CopyCounterInfoList = New Device.AdminInfo.Counter.CCopyCounterInfoList

                For Each tmpXMLNode As XmlNode In xmlNodeList 'ノードリストの数だけLoop

                    'ひとまとまりづつのListパラメータを定義
                    Dim CopyCounter As New Device.AdminInfo.Counter.Parameter.CCopyCounterInfo

                    With CopyCounter
                        .Type = tmpXMLNode.SelectNodes("//CopyCounter/Type/text()", xmlNameSpace).Item(intLoopCount).Value
                        .Count = tmpXMLNode.SelectNodes("//CopyCounter/Count/text()", xmlNameSpace).Item(intLoopCount).Value
                    End With
                    CounterInfo.CopyCounterInfoList.Add(CopyCounter)
                    intLoopCount = intLoopCount + 1
                Next
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
            '#1663 ここまで

            '#1663 ここから
            Try
                intLoopCount = 0
                ' Print counters follow the same positional pattern, indexing a document-wide
                ' //PrintCounter search by loop position.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/PrintCounterList/PrintCounter") 'ノードリスト作成

                CounterInfo.PrintCounterInfoList = Nothing
                CounterInfo.PrintCounterInfoList = New Device.AdminInfo.Counter.CPrintCounterInfoList

                For Each tmpXMLNode As XmlNode In xmlNodeList 'ノードリストの数だけLoop

                    'ひとまとまりづつのListパラメータを定義
                    Dim PrintCounter As New Device.AdminInfo.Counter.Parameter.CPrintCounterInfo

                    With PrintCounter
                        .Type = tmpXMLNode.SelectNodes("//PrintCounter/Type/text()", xmlNameSpace).Item(intLoopCount).Value
                        .Count = tmpXMLNode.SelectNodes("//PrintCounter/Count/text()", xmlNameSpace).Item(intLoopCount).Value
                    End With
                    CounterInfo.PrintCounterInfoList.Add(PrintCounter)
                    intLoopCount = intLoopCount + 1
                Next
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
            '#1663 ここまで

            '#1663 ここから
            Try
                intLoopCount = 0
                ' Scan/fax counters follow the same positional pattern; a failure here returns
                ' False after the three earlier lists are already rebuilt.
                xmlNodeList = xmlDocument.SelectNodes("//UserCounterInfo/ScanFaxCounterList/ScanFaxCounter") 'ノードリスト作成

                CounterInfo.ScanFaxCounterInfoList = Nothing
                CounterInfo.ScanFaxCounterInfoList = New Device.AdminInfo.Counter.CScanFaxCounterInfoList

                For Each tmpXMLNode As XmlNode In xmlNodeList 'ノードリストの数だけLoop
                    'ひとまとまりづつのListパラメータを定義
                    Dim ScanFaxCounter As New Device.AdminInfo.Counter.Parameter.CScanFaxCounterInfo

                    With ScanFaxCounter
                        .Type = tmpXMLNode.SelectNodes("//ScanFaxCounter/Type/text()", xmlNameSpace).Item(intLoopCount).Value
                        .Count = tmpXMLNode.SelectNodes("//ScanFaxCounter/Count/text()", xmlNameSpace).Item(intLoopCount).Value
                    End With
                    CounterInfo.ScanFaxCounterInfoList.Add(ScanFaxCounter)
                    intLoopCount = intLoopCount + 1
                Next
            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
            '#1663 ここまで

            Return True
        End Function

        ''' <summary>
        ''' Bysize用カンタスカウンタのメッセージ中身をCDevicecounterinfoにセットする
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="CounterInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetCounter_BySize(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef CounterInfo As Device.AdminInfo.CDeviceCounterInfo) As Boolean
            ' Rebuilds CounterInfo.DetailCounterInfo.BySizeCounterInfoList from the
            ' BySizeCounterInfo elements, reading PaperType, Index, Count and SizeCode for each by
            ' position. All four are required per element; a missing one returns False with the
            ' list holding the entries added so far.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            '#1663 ここから
            Dim xmlNodeList As XmlNodeList
            Dim xmlCounterNode As XmlNode
            Dim tmpBySizeCounterInfo As Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo ' T-SCRUM 2082 画面描画の状況に応じて遅い事がある。bySizeCounterList自体はList化されていないけどなんかまとめてたほうが良いんじゃないか？

            Try
                Dim intLoopCount As Integer = 0
                xmlNodeList = xmlDocument.SelectNodes("//BySizeCounterInfoList/BySizeCounterInfo") 'ノードリスト作成

                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = Nothing
                CounterInfo.DetailCounterInfo.BySizeCounterInfoList = New Device.AdminInfo.Counter.Parameter.CBySizeCounterInfoList

                For Each xmlNode As XmlNode In xmlNodeList 'ノードリストの数だけLoop
                    '　ttttttt begin 2083		CX4000 T-SCRUM-1856 For Each内で都度都度、(New mcPaperCounterList) でのインスタンスをやめてみる
                    tmpBySizeCounterInfo = New Device.AdminInfo.Counter.Parameter.CBySizeCounterInfo

                    With tmpBySizeCounterInfo
                        ' As in SetCounter_Total, the // query ignores the current node and
                        ' intLoopCount selects the matching position; for example, the fourth
                        ' BySizeCounterInfo reads index 3 of each of the four lists.
                        .PaperType = xmlNode.SelectNodes("//BySizeCounterInfo/PaperType/text()", xmlNameSpace).Item(intLoopCount).Value
                        .Index = xmlNode.SelectNodes("//BySizeCounterInfo/Index/text()", xmlNameSpace).Item(intLoopCount).Value
                        .Count = xmlNode.SelectNodes("//BySizeCounterInfo/Count/text()", xmlNameSpace).Item(intLoopCount).Value
                        .SizeCode = xmlNode.SelectNodes("//BySizeCounterInfo/SizeCode/text()", xmlNameSpace).Item(intLoopCount).Value
                    End With
                    CounterInfo.DetailCounterInfo.BySizeCounterInfoList.Add(tmpBySizeCounterInfo)
                    '　ttttttt end 2083		CX4000 T-SCRUM-1856 For Each内で都度都度、(New mcPaperCounterList) でのインスタンスをやめてみる
                    intLoopCount = intLoopCount + 1
                Next
            Catch ex As Exception
                xmlCounterNode = Nothing
                Return False
            End Try
            '#1663 ここまで

            Return True
        End Function

        ''' <summary>
        ''' Consumableのメッセージ中身をCAdminInfoにセットする　#AW,#AXコマンド用
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="ConsumableList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetConsumableList(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                                  ByRef ConsumableList As Device.AdminInfo.CConsumableList) As Boolean

            Dim StardDateMonth As String = ""
            Dim StardDateYear As String = ""
            Dim StardDateDay As String = ""

            ' Replaces ConsumableList with a new list built from each Consumable element: colour,
            ' name, type, current level, start date and end forecast.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList

            ' The caller's list is cleared before the Try, so once LoadXml has succeeded the old
            ' list is gone even if the method then fails; after an exception the caller holds the
            ' partly built new list.
            ConsumableList = Nothing

            Dim xmlNode As XmlNode

            Try
                Dim intLoopCount As Integer = 0
                xmlNodeList = xmlDocument.SelectNodes("//ConsumableList/Consumable") 'ノードリスト作成
                ConsumableList = Nothing
                ConsumableList = New Device.AdminInfo.CConsumableList

                Dim tconsumable As Device.AdminInfo.Comsumable.CConsumable

                For Each xmlNode In xmlNodeList 'ノードリストの数だけLoop

                    tconsumable = New Device.AdminInfo.Comsumable.CConsumable()

                    With tconsumable
                        ' Each field is taken by loop position from a document-wide //Consumable
                        ' query, and the node itself, which is Nothing when there are fewer
                        ' matches than the index, is passed to isNullStr instead of its .Value.
                        ' Because matches are counted across all consumables, an element that
                        ' omits a field shifts that field for every later consumable.
                        .Color = isNullStr(xmlNode.SelectNodes("//Consumable/Color/text()", xmlNameSpace).Item(intLoopCount))
                        .Name = isNullStr(xmlNode.SelectNodes("//Consumable/Name/text()", xmlNameSpace).Item(intLoopCount))
                        .Type = isNullStr(xmlNode.SelectNodes("//Consumable/Type/text()", xmlNameSpace).Item(intLoopCount))
                        .CurrentLevel.LevelPer = isNullStr(xmlNode.SelectNodes("//Consumable/CurrentLevel/LevelPer/text()", xmlNameSpace).Item(intLoopCount))
                        .CurrentLevel.LevelState = isNullStr(xmlNode.SelectNodes("//Consumable/CurrentLevel/LevelState/text()", xmlNameSpace).Item(intLoopCount))
                        .StartDate.Year = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Year/text()", xmlNameSpace).Item(intLoopCount))
                        .StartDate.Month = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Month/text()", xmlNameSpace).Item(intLoopCount))
                        .StartDate.Day = isNullStr(xmlNode.SelectNodes("//Consumable/StartDate/Day/text()", xmlNameSpace).Item(intLoopCount))
                        .EndForecast.Year = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Year/text()", xmlNameSpace).Item(intLoopCount))
                        .EndForecast.Month = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Month/text()", xmlNameSpace).Item(intLoopCount))
                        .EndForecast.Day = isNullStr(xmlNode.SelectNodes("//Consumable/EndForecast/Day/text()", xmlNameSpace).Item(intLoopCount))
                    End With

                    '　ttttttt begin 2098		SRM2 BV-F対応
                    ConsumableList.Add(tconsumable.Copy()) '配列に追加

                    intLoopCount = intLoopCount + 1
                Next

                Return True

            Catch ex As Exception
                xmlNode = Nothing
                Return False
            End Try
        End Function
#Region "リファレンスライセンスを設定する"
        ''' <summary>
        ''' リファレンスライセンスを設定する
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="ReferLicenceSetting">最大件数分のリファレンスグループ情報のコレクション</param>
        ''' <returns>取得したグループの総数</returns>
        ''' <remarks></remarks>
        Public Shared Function SetReferLicenceSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceSetting As DataObjectV521.Device.AdminSetting.Permanent.CReferLicenceSetting) As Integer

            ' Appends one CReferLicenceGroup per ReferLicenceGroup element to
            ' ReferLicenceSetting.ReferLicenceGroupList and returns the number of elements found,
            ' or 0 on failure.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            ' With no list to fill, the method returns 0 after the message has already been
            ' parsed; the list is not created here.
            If ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return 0
            End If

            Dim xmlNodeList As XmlNodeList = Nothing
            Dim xmlNode As XmlNode
            Dim tmpReferLicence As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
            Try
                xmlNodeList = xmlDocument.SelectNodes("//ReferLicenceGroup") 'ノードリスト作成
                ' The list is only appended to, never cleared, so calling twice with the same
                ' message doubles its entries.
                For Each xmlNode In xmlNodeList 'ノードリストの数だけLoop
                    tmpReferLicence = New DataObjectV521.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup
                    ' Passing OuterXml makes SetReferLicenceGroup parse this single group as its
                    ' own document, so its //ReferLicenceGroup lookup finds this group and not the
                    ' first one in the full message. Its Boolean result is ignored, so a group
                    ' that fails part-way is still added with whatever fields were set.
                    CMessageUtility.SetReferLicenceGroup(xmlNode.OuterXml, MessageNamespace, tmpReferLicence) 'ひとまとまりづつのグループデータを取得する
                    ReferLicenceSetting.ReferLicenceGroupList.Add(tmpReferLicence.Copy()) '配列に追加
                Next
                ' The result is the number of matched elements; with two groups it is 2 and the
                ' list has grown by 2.
                Return xmlNodeList.Count

            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function
#End Region

#Region "参照ライセンス(メッセージのログステータス部分の解析と設定)"
        ''' <summary>
        ''' 監査ログのステータスを取得する
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAuditLogStatus(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            ' Returns the text of LogStatus/AuditLog, or an empty string when the element is
            ' absent. An empty AuditLog element has no text node, so .Value throws and the Catch
            ' also returns an empty string, which leaves the caller unable to tell these cases
            ' apart.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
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
        ''' リファレンスライセンスグループを設定する
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="ReferLicenceGroup">メッセージの解析結果を設定するオブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetReferLicenceGroup(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ReferLicenceGroup As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup) As Boolean

            ' Reads ReferGroupNo and ReferPossibleLevel as required values and ReferGroupName as
            ' optional, defaulting to an empty string. When the message has no ReferLicenceGroup
            ' element, nothing is assigned and True is still returned. A missing
            ' ReferPossibleLevel returns False after ReferGroupNo and ReferGroupName have been
            ' written.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)
            Try
                ' //ReferLicenceGroup takes the first group in document order, which is the only
                ' one when SetReferLicenceSetting passes a single group's OuterXml.
                Dim xmlNode As XmlNode = xmlDocument.SelectSingleNode("//ReferLicenceGroup")
                If Not xmlNode Is Nothing Then
                    ReferLicenceGroup.ReferGroupNo = xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupNo/text()").Value
                    If Not xmlDocument.SelectSingleNode("//ReferLicenceGroup/ReferGroupName/text()") Is Nothing Then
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


        ''' <summary>
        ''' アドレスコンフィグレーション情報をセットする
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="Address">アドレス設定の格納先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetAddressConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Address As DataObjectV521.Device.CAddress) As Boolean
            ' Fills the Abbr, GroupAbbr and ProgramKeyInfo configuration of Address, each with
            ' Support, MaxValue and UserEdit.
            Dim xmlDocument As New System.Xml.XmlDocument

            xmlDocument.LoadXml(xmlMessage)
            ''ここから#1636 message自体がAddress情報ではないので修正
            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Try
                ' An Abbr element gates both the Abbr and the GroupAbbr reads; when Abbr is
                ' present, all six text values are required.
                xmlNode = xmlDocument.SelectSingleNode("//Abbr")
                If xmlNode IsNot Nothing Then
                    Address.AbbrConfiguration.Support = xmlDocument.SelectSingleNode("//Abbr/Support/text()").Value
                    Address.AbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//Abbr/MaxValue/text()").Value
                    Address.AbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//Abbr/UserEdit/text()").Value
                    Address.GroupAbbrConfiguration.Support = xmlDocument.SelectSingleNode("//GroupAbbr/Support/text()").Value
                    Address.GroupAbbrConfiguration.MaxValue = xmlDocument.SelectSingleNode("//GroupAbbr/MaxValue/text()").Value
                    Address.GroupAbbrConfiguration.UserEdit = xmlDocument.SelectSingleNode("//GroupAbbr/UserEdit/text()").Value
                End If
                ' ProgramKeyInfo is checked separately, so a message that has only ProgramKeyInfo
                ' still fills that part and returns True.
                xmlNode = xmlDocument.SelectSingleNode("//ProgramKeyInfo")
                If xmlNode IsNot Nothing Then
                    Address.ProgramKeyConfiguration.Support = xmlDocument.SelectSingleNode("//ProgramKeyInfo/Support/text()").Value
                    Address.ProgramKeyConfiguration.MaxValue = xmlDocument.SelectSingleNode("//ProgramKeyInfo/MaxValue/text()").Value
                    Address.ProgramKeyConfiguration.UserEdit = xmlDocument.SelectSingleNode("//ProgramKeyInfo/UserEdit/text()").Value
                End If
                Return True
                ''ここまで#1636 message自体がAddress情報ではないので修正
            Catch ex As Exception
                ' The Catch has no Return, so control reaches End Function and the function yields
                ' the Boolean default, False.
                xmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 短縮情報のコレクションを取得する
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="AbbrCollection">Abbrオブジェクトのコレクションの格納先</param>
        ''' <returns>取得した短縮情報の総数</returns>
        ''' <remarks></remarks>
        Public Shared Function SetAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AbbrCollection As Device.Address.CAbbrCollection) As Integer
            ' Updates entries already in AbbrCollection from the Abbr elements of the message; it
            ' never adds or removes entries, and it returns the number of Abbr elements found.
            Dim xmlDocument As New XmlDocument
            ' Whitespace is kept so that each Abbr's OuterXml handed to SetAbbr keeps the original
            ' spacing of its content.
            xmlDocument.PreserveWhitespace = True ''#3557 CheckValidXMLに渡す物なので、XMLの構造を維持するようにする
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode
            Dim tmpAbbr As Device.Address.CAbbr
            Try
                xmlNodeList = xmlDocument.SelectNodes("//Abbr")
                For Each xmlNode In xmlNodeList
                    tmpAbbr = New Device.Address.CAbbr
                    CMessageUtility.SetAbbr(xmlNode.OuterXml, MessageNamespace, tmpAbbr)
                    ' Each parsed entry replaces every collection item whose AbbrNo matches; an
                    ' Abbr whose number is not in the collection is dropped but still counted in
                    ' the return value. For entries numbered 1, 2 and 3 and a message holding 2
                    ' and 9, item 2 is replaced, 9 is ignored, and 2 is returned.
                    For i As Integer = 1 To AbbrCollection.Count
                        If AbbrCollection(i - 1).AbbrNo = tmpAbbr.AbbrNo Then
                            AbbrCollection(i - 1) = tmpAbbr.Copy()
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
        ''' ボックス一覧情報のコレクションを取得する
        ''' </summary>
        ''' <param name="xmlMessage">解析するメッセージ内容</param>
        ''' <param name="MessageNamespace">XML名前空間の名前</param>
        ''' <param name="UserBoxList">Boxオブジェクトのコレクションの格納先</param>
        ''' <returns>取得したボックスの総数</returns>
        ''' <remarks></remarks>
        Public Shared Function SetBoxList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserBoxList As Device.Box.CUserBoxList) As Integer
            ' Appends one CBoxInfo, filled by SetBox from each BoxInfo element's OuterXml, to
            ' UserBoxList and returns the number of BoxInfo elements, or 0 on failure or when
            ' UserBoxList is Nothing.
            Dim xmlDocument As New System.Xml.XmlDocument
            xmlDocument.LoadXml(xmlMessage)

            Dim xmlNameSpace As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlNameSpace.AddNamespace("m", MessageNamespace)

            ' A Nothing list yields 0 without creating one; existing entries are never cleared, so
            ' repeated calls accumulate.
            If UserBoxList Is Nothing Then
                Return 0
            End If

            Dim xmlNodeList As XmlNodeList
            Dim xmlNode As XmlNode
            Dim tmpBox As Device.Box.CBoxInfo
            Try
                xmlNodeList = xmlDocument.SelectNodes("//BoxInfo")
                For Each xmlNode In xmlNodeList
                    tmpBox = New Device.Box.CBoxInfo
                    CMessageUtility.SetBox(xmlNode.OuterXml, MessageNamespace, tmpBox)
                    ' Each processed BoxInfo adds one entry, the result of tmpBox.Copy(), so a new
                    ' tmpBox per pass keeps the parsed data of different boxes apart.
                    UserBoxList.Add(tmpBox.Copy())
                Next
                Return xmlNodeList.Count
            Catch ex As Exception
                xmlNode = Nothing
                Return 0
            End Try
        End Function

    End Class
End Namespace
