' Parses XML reply messages held as strings and either returns single values, reports whether a
' SOAP fault is present, or writes parsed sections into objects the caller passes ByRef. Every
' method loads its own XmlDocument with XmlResolver set to Nothing, so no external resources are
' fetched while loading, and calls share no state apart from the SOAP envelope namespace constant.
' Value lookups use unprefixed XPath such as //AuthKey, which matches elements in no namespace at
' any depth. Only the Fault lookups also use the envelope namespace and the message namespace,
' bound to the prefixes env and m. The SDKLIBV401 compile symbol decides which of two data-object
' namespace sets supplies the imported types.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
#End If
Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Soap Envelope
        ''' </summary>
        ''' <remarks></remarks>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

        ''' <summary>
        ''' 認証キーを取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <returns>認証キー</returns>
        ''' <remarks></remarks>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String) As String

            ' Malformed XML makes LoadXml throw here, outside the Try, so the exception reaches
            ' the caller instead of producing an empty string.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' The first AuthKey in document order wins. Selecting text() yields Nothing both
                ' when the element is missing and when it is empty, so <AuthKey/> gives "".
                node = envDoc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            ' An absent or empty key is reported as an empty string, never as Nothing.
            If node Is Nothing Then
                Return ""
            End If

            ' Only the first text child is returned, with entity references already resolved by
            ' the parser.
            Return node.Value
        End Function

        ''' <summary>
        ''' ロックキーを取得
        ''' </summary>
        ''' <param name="xmlMessage">xml電文</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <returns>ロックキー</returns>
        ''' <remarks></remarks>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String) As String

            ' Parsing happens before the Try, as in ExtractAuthKey, so malformed XML throws to the
            ' caller.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' Follows the same rules as ExtractAuthKey: the first LockKey anywhere in the
                ' message is used, and a missing or empty element both end as "".
                node = envDoc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Ackメッセージを返す
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <returns>結果情報</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function IsAck(ByVal xmlMessage As String, _
                                     ByVal MessageNamespace As String) As Boolean

            ' Malformed XML throws from LoadXml to the caller rather than being treated as a
            ' fault.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("env", CMessageUtility.NM_SOAP_ENV)
            Dim node As XmlNode
            Try
                '２パターン存在する。
                node = envDoc.SelectSingleNode("//env:Fault", envNsmgr)
                ' When no env:Fault exists, a Fault element without a namespace is tried. A Fault
                ' in any other namespace matches neither query.
                If node Is Nothing Then node = envDoc.SelectSingleNode("//Fault")
                ' The message counts as an acknowledgement exactly when neither Fault form is
                ' present; a body holding only a normal response element gives True.
                If node Is Nothing Then Return True
                Return False
            Catch ex As Exception
                ' Control leaves the function here without a Return, so the Boolean default False
                ' comes back.
                node = Nothing
            End Try
        End Function


        ''' <summary>
        ''' 認証番号を取得
        ''' </summary>
        ''' <param name="xmlMessage">xml電文</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <returns>認証番号</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String) As String
            ' Malformed XML throws from here to the caller.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' //AuthNo matches an AuthNo at any depth, so when several exist, the first in
                ' document order is returned.
                node = envDoc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' 短縮番号を取得
        ''' </summary>
        ''' <param name="xmlMessage">xml電文</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <returns>短縮番号</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String) As String
            ' Malformed XML throws from here to the caller.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' Missing and empty AbbrNo elements both lead to the empty-string return below.
                node = envDoc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            End If
            Return node.Value
        End Function

        ''' <summary>
        ''' Soap:Faultを返す
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <returns>結果情報</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetFault(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String) As CFault

            ' retFault is returned only after every required field has been read; any earlier
            ' failure returns Nothing instead.
            Dim retFault As New CFault
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            Dim node As XmlNode
            Try
                ' Loading inside the Try means malformed XML returns Nothing, unlike the value
                ' getters above, which let the exception through.
                envDoc.LoadXml(xmlMessage)
                Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
                envNsmgr.AddNamespace("env", CMessageUtility.NM_SOAP_ENV)
                envNsmgr.AddNamespace("m", MessageNamespace)
                '２パターン存在する。
                node = envDoc.SelectSingleNode("//env:Fault", envNsmgr)
                ' Uses the same two Fault forms as IsAck: envelope-qualified first, then
                ' unqualified.
                If node Is Nothing Then node = envDoc.SelectSingleNode("//Fault")
                ' A message without a Fault gives Nothing, the same result as a parse or read
                ' failure.
                If node Is Nothing Then Return Nothing
                ' Paths here are relative to the Fault element, so faultcode must be its direct
                ' child in no namespace. It is required: if it is missing, .Value on Nothing
                ' throws and the call returns Nothing.
                retFault.faultcode = node.SelectSingleNode("faultcode/text()", envNsmgr).Value
                ' faultstring is optional. When it is absent, the field keeps whatever value the
                ' new CFault started with.
                If node.SelectSingleNode("faultstring/text()", envNsmgr) IsNot Nothing Then
                    retFault.faultstring = node.SelectSingleNode("faultstring/text()", envNsmgr).Value
                End If
                ' Result must be in the message namespace (prefix m), while ResultInfo,
                ' FaultRequest and ErrorDetails below it must have no namespace. All three are
                ' required, and a missing one makes the call return Nothing.
                retFault.detail.Result.ResultInfo = node.SelectSingleNode("detail/m:Result/ResultInfo/text()", envNsmgr).Value
                retFault.detail.Result.FaultRequest = node.SelectSingleNode("detail/m:Result/FaultRequest/text()", envNsmgr).Value
                retFault.detail.Result.ErrorDetails = node.SelectSingleNode("detail/m:Result/ErrorDetails/text()", envNsmgr).Value
                ' ErrorDescription is the only optional member of Result.
                If node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", envNsmgr) IsNot Nothing Then
                    retFault.detail.Result.ErrorDescription = node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", envNsmgr).Value
                End If
                Return retFault
            Catch ex As Exception
                node = Nothing
                ' Any failure discards the partly filled retFault.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' サポート機能設定取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="supportFunction">サポート機能設定</param>
        ''' <returns>成否情報</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, _
                                                  ByVal MessageNamespace As String, _
                                                  ByRef supportFunction As CSupportFunction) As Boolean


            ' Parsing is outside the Try, so malformed XML throws to the caller rather than
            ' returning False.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' Only the presence of some SupportFunction element is checked here. The values
                ' below are read with absolute paths, so with several SupportFunction elements
                ' each value comes from the first one that has that child.
                node = envDoc.SelectSingleNode("//SupportFunction")
                If node Is Nothing Then
                    Return False
                End If

                ' Copy, Print, Scan, Fax and Fax2 are required text values. A missing or empty one
                ' throws, and the method returns False with the values assigned before it still on
                ' the caller's object.
                supportFunction.CopyInfo = envDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = envDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = envDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = envDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = envDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value


                '' SipAdapter
                node = envDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If node Is Nothing Then
                    ' Boolean.FalseString is the text "False", so an absent SipAdapter is stored
                    ' as that text.
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If

                '' Ifax
                node = envDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    ' An absent Ifax likewise defaults to the text "False".
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If


                '' IpAddressFax
                node = envDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    ' An absent IpAddressFax likewise defaults to the text "False".
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If

                ' True means all five required values were read; the three optional flags may hold
                ' defaults.
                Return True
            Catch ex As Exception
                ' No Return follows, so a failure, including a Nothing supportFunction, yields the
                ' default False.
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 拡張機能設定取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="extensionFunction">拡張機能設定</param>
        ''' <returns>成否情報</returns>
        ''' <remarks></remarks>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                    ByRef extensionFunction As CExtensionFunction) As Boolean


            Dim loadExtensionFunction As Object
            Dim xmlSerializer As XmlSerializer
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            ' The lookup runs before the Try, and a malformed message already throws from LoadXml
            ' above, so only deserialization failures become False.
            Dim node As XmlNode = envDoc.SelectSingleNode("//ExtensionFunction")
            Try
                If node IsNot Nothing Then
                    xmlSerializer = New XmlSerializer(GetType(CExtensionFunction))
                    ' OuterXml makes the element the root of a standalone document for
                    ' XmlSerializer. If its name or namespace does not match what
                    ' CExtensionFunction is mapped to, Deserialize throws and the method returns
                    ' False.
                    loadExtensionFunction = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                    If loadExtensionFunction IsNot Nothing Then
                        ' The caller's variable is pointed at the new object; nothing is copied
                        ' into the object it held before.
                        extensionFunction = CType(loadExtensionFunction, CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                Else
                    ' With no ExtensionFunction element, the caller's object is left untouched.
                    Return False
                End If

            Catch ex As Exception
                ' The Catch has no Return, so the Boolean default False is returned.
                loadExtensionFunction = Nothing
                xmlSerializer = Nothing
                node = Nothing
                envDoc = Nothing
            End Try

        End Function


        ''' <summary>
        ''' 送信ジョブの初期設定を取得する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="SendJobInf"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, _
                                                    ByVal MessageNamespace As String, _
                                                    ByRef SendJobInf As CSendJobInf) As Boolean
            ' There is no Try here: malformed XML, or a section that fails to deserialize, throws
            ' to the caller instead of returning False.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)

            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            ' Each of the five sections is optional and handled on its own, in a fixed order. An
            ' absent section leaves the caller's current sub-object as it is, so a message with
            ' none of them still returns True.
            Dim node As XmlNode = envDoc.SelectSingleNode("//JobCommonConfiguration")
            If node IsNot Nothing Then
                '初期設定をセット
                SendJobInf.JobCommonConfiguration.SetDefault()

                ' As elsewhere, the element's OuterXml is deserialized as its own document, so its
                ' root must match the mapping of CJobCommonConfiguration.
                Dim xmlSerializer As New XmlSerializer(GetType(CJobCommonConfiguration))
                Dim loadCJobCommonConfiguration As Object = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                If loadCJobCommonConfiguration IsNot Nothing Then
                    ' The deserialized object takes the place of the sub-object that SetDefault
                    ' was called on just above.
                    SendJobInf.JobCommonConfiguration = CType(loadCJobCommonConfiguration, CJobCommonConfiguration)
                Else
                    Return False
                End If
            End If

            node = envDoc.SelectSingleNode("//FaxConfiguration")
            If node IsNot Nothing Then
                '初期設定をセット
                SendJobInf.FaxConfiguration.SetDefault()

                Dim xmlSerializer As New XmlSerializer(GetType(CFaxConfiguration))
                Dim loadFaxConfiguration As Object = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                If loadFaxConfiguration IsNot Nothing Then
                    SendJobInf.FaxConfiguration = CType(loadFaxConfiguration, CFaxConfiguration)
                Else
                    ' Returning False here leaves JobCommonConfiguration already replaced, while
                    ' the print, scan and send sections keep their previous objects.
                    Return False
                End If
            End If

            node = envDoc.SelectSingleNode("//PrintConfiguration")
            If node IsNot Nothing Then
                ' Unlike the fax, scan and job-common sections, PrintConfiguration and
                ' SendConfiguration get no SetDefault call before being replaced.
                Dim xmlSerializer As New XmlSerializer(GetType(CPrintConfiguration))
                Dim loadPrintConfiguration As Object = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                If loadPrintConfiguration IsNot Nothing Then
                    SendJobInf.PrintConfiguration = CType(loadPrintConfiguration, CPrintConfiguration)
                Else
                    Return False
                End If
            End If

            node = envDoc.SelectSingleNode("//ScanConfiguration")
            If node IsNot Nothing Then
                '初期設定をセット
                SendJobInf.ScanConfiguration.SetDefault()

                Dim xmlSerializer As New XmlSerializer(GetType(CScanConfiguration))
                Dim loadScanConfiguration As Object = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                If loadScanConfiguration IsNot Nothing Then
                    SendJobInf.ScanConfiguration = CType(loadScanConfiguration, CScanConfiguration)
                    ' These three scan flags are forced to False whatever the message holds for
                    ' them.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            End If

            node = envDoc.SelectSingleNode("//SendConfiguration")
            If node IsNot Nothing Then
                Dim xmlSerializer As New XmlSerializer(GetType(CSendConfiguration))
                Dim loadSendConfiguration As Object = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                If loadSendConfiguration IsNot Nothing Then
                    ' SendConfiguration is handled last, so a failure here comes after all earlier
                    ' sections have been applied.
                    SendJobInf.SendConfiguration = CType(loadSendConfiguration, CSendConfiguration)
                Else
                    Return False
                End If
            End If

            ' True also covers messages that carry none of the five sections.
            Return True
        End Function

        ''' <summary>
        ''' オプション情報取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="LoadingOption">オプション情報</param>
        ''' <returns>成否情報</returns>
        ''' <remarks></remarks>
        Public Shared Function SetOption(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef LoadingOption As CLoadingOption) As Boolean


            ' Malformed XML throws to the caller from the load below.
            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' The first Option element anywhere in the message is used.
                node = envDoc.SelectSingleNode("//Option")
                If node Is Nothing Then
                    Return False
                End If

                Dim xmlSerializer As New XmlSerializer(GetType(CLoadingOption))
                Dim loadingOptionInfo As Object = xmlSerializer.Deserialize(New StringReader(node.OuterXml))

                If loadingOptionInfo IsNot Nothing Then
                    ' If Deserialize yields Nothing, the caller's object is kept, yet True is
                    ' still returned below.
                    LoadingOption = CType(loadingOptionInfo, CLoadingOption)
                End If

                Return True
            Catch ex As Exception
                ' No Return follows, so a failure returns False. This includes an Option element
                ' that does not match the XML mapping of CLoadingOption.
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージリストの取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="messageList">メッセージリスト</param>
        ''' <returns>成否情報</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, _
                                                 ByVal MessageNamespace As String, _
                                                 ByRef messageList As StringCollection) As Boolean


            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            Dim ApiNodeList As XmlNodeList
            Dim node As XmlNode
            Try
                ' ApiList only gates the call: an empty ApiList returns True and adds nothing.
                node = envDoc.SelectSingleNode("//ApiList")
                If node Is Nothing Then
                    Return False
                End If

                ' Api children of every ApiList in the message are collected, in document order.
                ApiNodeList = envDoc.SelectNodes("//ApiList/Api")
                For Each Apinode As XmlNode In ApiNodeList
                    ' InnerXml keeps markup and escaping, so an Api holding a&amp;b adds that
                    ' escaped text, and an Api with child elements adds their XML. The collection
                    ' is appended to, not cleared, so repeated calls or duplicate Api entries give
                    ' repeated strings.
                    messageList.Add(Apinode.InnerXml)
                Next

                Return True
            Catch ex As Exception
                ' Falling out of the Catch returns False, for example when messageList is Nothing
                ' and Add throws.
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' カウンタ情報を取得
        ''' </summary>
        ''' <param name="xmlMessage">xmlメッセージ</param>
        ''' <param name="userLst">ユーザー情報</param>
        ''' <returns>成否情報</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String, _
                                         ByRef userLst As CUserInfoCollection) As Boolean


            Dim envDoc As New System.Xml.XmlDocument
            envDoc.XmlResolver = Nothing
            envDoc.LoadXml(xmlMessage)
            Dim envNsmgr As XmlNamespaceManager = New XmlNamespaceManager(envDoc.NameTable)
            envNsmgr.AddNamespace("m", MessageNamespace)

            Dim ApiNodeList As XmlNodeList
            Dim ApiCounterNodeList As XmlNodeList
            Dim node As XmlNode
            Dim k As Integer
            Dim authno As String
            Dim NodeBuffer As CTypeCounter
            Dim storeKey As Boolean

            Try

                ' Counters are merged into users the caller already holds; no user is created
                ' here.
                node = envDoc.SelectSingleNode("//AuthCounterList")
                If node Is Nothing Then
                    Return False
                End If
                ApiNodeList = envDoc.SelectNodes("//AuthCounterList/AuthCounter")
                For Each Apinode As XmlNode In ApiNodeList
                    ' The AuthNo is read from this AuthCounter itself. An AuthCounter without an AuthNo
                    ' element throws here and the method returns False.
                    authno = Apinode.SelectSingleNode("AuthNo", envNsmgr).InnerText
                    storeKey = False
                    ' Users are searched in index order, and only the first with a matching AuthNo
                    ' is updated because of the Exit For below. An AuthCounter whose AuthNo
                    ' matches no user is skipped without error.
                    For k = 0 To userLst.DataCount - 1
                        If userLst(k).AuthUserSetting.AuthNo = authno Then
                            storeKey = True
                            With userLst(k).AuthCounter
                                'トータルカウンタ
                                node = Apinode.SelectSingleNode("TotalCounterList")
                                ' A counter list is replaced only when its element is present; an
                                ' absent list keeps the user's existing collection.
                                If node IsNot Nothing Then
                                    ' The collection is replaced rather than cleared, so counters
                                    ' from an earlier call do not pile up.
                                    .TotalCounterList = Nothing
                                    .TotalCounterList = New CTypeCounterCollection
                                    ApiCounterNodeList = Apinode.SelectNodes("TotalCounterList/Counter")

                                    For j As Integer = 0 To ApiCounterNodeList.Count - 1
                                        NodeBuffer = New CTypeCounter
                                        ' Type and Count texts are gathered across all Counter
                                        ' elements and paired by position j, not per Counter. With
                                        ' three Counters where the second lacks Count, j=1 pairs
                                        ' the second Type with the third Count. At j=2, Item
                                        ' returns Nothing, so .Value throws and the method returns
                                        ' False.
                                        NodeBuffer.CounterType = Apinode.SelectNodes("TotalCounterList/Counter/Type/text()", envNsmgr).Item(j).Value
                                        NodeBuffer.Count = Apinode.SelectNodes("TotalCounterList/Counter/Count/text()", envNsmgr).Item(j).Value
                                        .TotalCounterList.Add(NodeBuffer)
                                    Next
                                End If
                                'コピーカウンタ
                                node = Apinode.SelectSingleNode("CopyCounterList")
                                ' Copy counters are replaced and filled with the same positional
                                ' pairing as the total counters.
                                If node IsNot Nothing Then
                                    .CopyCounterList = Nothing
                                    .CopyCounterList = New CTypeCounterCollection
                                    ApiCounterNodeList = Apinode.SelectNodes("CopyCounterList/Counter")

                                    For j As Integer = 0 To ApiCounterNodeList.Count - 1
                                        NodeBuffer = New CTypeCounter
                                        NodeBuffer.CounterType = Apinode.SelectNodes("CopyCounterList/Counter/Type/text()", envNsmgr).Item(j).Value
                                        NodeBuffer.Count = Apinode.SelectNodes("CopyCounterList/Counter/Count/text()", envNsmgr).Item(j).Value
                                        .CopyCounterList.Add(NodeBuffer)
                                    Next
                                End If
                                'プリントカウンタ
                                node = Apinode.SelectSingleNode("PrintCounterList")
                                ' Print counters follow the same replace-and-fill steps.
                                If node IsNot Nothing Then
                                    .PrintCounterList = Nothing
                                    .PrintCounterList = New CTypeCounterCollection
                                    ApiCounterNodeList = Apinode.SelectNodes("PrintCounterList/Counter")

                                    For j As Integer = 0 To ApiCounterNodeList.Count - 1
                                        NodeBuffer = New CTypeCounter
                                        NodeBuffer.CounterType = Apinode.SelectNodes("PrintCounterList/Counter/Type/text()", envNsmgr).Item(j).Value
                                        NodeBuffer.Count = Apinode.SelectNodes("PrintCounterList/Counter/Count/text()", envNsmgr).Item(j).Value
                                        .PrintCounterList.Add(NodeBuffer)
                                    Next
                                End If
                                'FaxScanカウンタ
                                node = Apinode.SelectSingleNode("ScanFaxCounterList")
                                ' ScanFaxCounterList follows the same steps; any other list name
                                ' under AuthCounter is ignored.
                                If node IsNot Nothing Then
                                    .ScanFaxCounterList = Nothing
                                    .ScanFaxCounterList = New CTypeCounterCollection
                                    ApiCounterNodeList = Apinode.SelectNodes("ScanFaxCounterList/Counter")

                                    For j As Integer = 0 To ApiCounterNodeList.Count - 1
                                        NodeBuffer = New CTypeCounter
                                        NodeBuffer.CounterType = Apinode.SelectNodes("ScanFaxCounterList/Counter/Type/text()", envNsmgr).Item(j).Value
                                        NodeBuffer.Count = Apinode.SelectNodes("ScanFaxCounterList/Counter/Count/text()", envNsmgr).Item(j).Value
                                        .ScanFaxCounterList.Add(NodeBuffer)
                                    Next
                                End If
                            End With
                            ' Stops after the first matching user, so duplicate AuthNo values
                            ' among users leave the later ones unchanged.
                            Exit For
                        End If
                    Next
                Next

                ' True is also returned when no AuthCounter matched any user.
                Return True
            Catch ex As Exception
                ' The Catch has no Return, so False is returned. Collections replaced before the
                ' failure stay on the users, possibly only partly filled.
                node = Nothing
            End Try
        End Function

    End Class
End Namespace
