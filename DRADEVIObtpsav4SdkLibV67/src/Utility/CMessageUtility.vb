' Turns SOAP reply messages, given as XML text, into values and data objects: single text fields,
' an acknowledgement check, a fault record, device capability records, send-job defaults, option
' hardware, the list of supported APIs and per-user counters. Each shared method parses its own
' XmlDocument from the string, so the methods share no state and can be called in any order on the
' same reply. Most lookups use unprefixed descendant XPath such as //Name, which matches elements
' in no namespace anywhere in the tree. IsAck and GetFault also use the env prefix, and GetFault
' alone uses the m prefix bound to the caller's namespace. Structured sections are rebuilt with
' XmlSerializer from a node's OuterXml and either handed back through ByRef parameters or written
' into objects the caller supplies.
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter
Imports System.Xml
Imports System.IO

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Namespace URI of the SOAP 1.1 envelope. IsAck and GetFault bind it to the env prefix so
        ''' that a Fault element qualified by the envelope namespace is tried first.
        ''' </summary>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

        ''' <summary>
        ''' XMLメッセージからAuthKeyを取得します。
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>パース結果を示す文字列</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2007/07/27 初版作成
        ''' </history>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            ' With no XmlResolver, external DTDs and entities named in the reply are not fetched
            ' during parsing.
            doc.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so a malformed or empty message raises XmlException to
            ' the caller instead of producing an empty string.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' The unprefixed step matches an AuthKey element in no namespace at any depth. If
                ' there are several, the first in document order wins, and text() picks its first
                ' text child. For <AuthKey>K1</AuthKey> the result is K1.
                node = doc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            ' An absent AuthKey and an empty one such as <AuthKey/>, which has no text node, both
            ' give an empty string, so callers cannot tell the two apart.
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function

        ''' <summary>
        ''' XMLメッセージからLockKeyを取得します。
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>パース結果を示す文字列</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' 2007/07/27 初版作成
        ''' </history>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try
                ' Same lookup as ExtractAuthKey, applied to LockKey: the first no-namespace
                ' LockKey anywhere, and only its first text child.
                node = doc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            ' A missing or empty LockKey yields an empty string. A malformed message has already
            ' thrown from LoadXml.
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function

        ''' <summary>
        ''' 応答メッセージがFaultでないかどうかを判定します。
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            ' Malformed XML throws here, outside the Try, and reaches the caller.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("env", NM_SOAP_ENV)

            Try
                Dim node As XmlNode
                ' The envelope-qualified Fault is tried first. The unprefixed retry on the next
                ' line covers replies whose Fault element carries no namespace.
                node = doc.SelectSingleNode("//env:Fault", nsmgr)
                If node Is Nothing Then node = doc.SelectSingleNode("//Fault")
                ' The reply counts as an acknowledgement only when both forms are absent. Any
                ' Fault element anywhere, even one nested deep in the body, makes the result
                ' False.
                If node Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' If a lookup throws, execution reaches End Function without a Return, so the
                ' Boolean default False is returned and the reply is handled as a fault.
                Dim node As XmlNode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' XMLメッセージから認証番号を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>パース結果を示す文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Each Get and Extract method parses the message afresh, so calling several of them on
            ' one reply parses it several times.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' Takes the first no-namespace AuthNo anywhere in the reply and reads only its
                ' first text node, so <AuthNo>12<!--c-->34</AuthNo> gives 12.
                node = doc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            ' A missing element, an empty element and a failed query all end here with an empty
            ' string.
            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function

        ''' <summary>
        ''' XMLメッセージから略号番号を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>パース結果を示す文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode
            Try
                ' Same rule as GetAuthNo, applied to AbbrNo.
                node = doc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            If node Is Nothing Then
                Return ""
            End If

            Return node.Value

        End Function

        ''' <summary>
        ''' レスポンスメッセージからFault情報を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">デバイスからのレスポンスメッセージ</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>Fault情報（Faultでない場合はNothing）</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' </history>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault
            ' Created before parsing and filled field by field. It is returned only when a Fault
            ' was found and every required field was read.
            Dim fault As New CFault

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            Try
                ' Parsing is inside the Try here, so malformed XML returns Nothing, the same
                ' result as a reply without a fault.
                doc.LoadXml(xmlMessage)
                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                ' m is bound to the caller's namespace because the Result element under detail is
                ' qualified by it. Result's children, faultcode and faultstring are matched in no
                ' namespace.
                nsmgr.AddNamespace("m", MessageNamespace)

                Dim node As XmlNode
                ' Fault is searched anywhere in the document, so a Fault nested inside the SOAP
                ' body is accepted as well as one directly under it.
                node = doc.SelectSingleNode("//env:Fault", nsmgr)
                If node Is Nothing Then
                    node = doc.SelectSingleNode("//Fault") ' Falut要素にネームスペースがないとき
                End If

                If node Is Nothing Then
                    Return Nothing ' ノードが存在しなければNothin
                End If

                ' faultcode, ResultInfo, FaultRequest and ErrorDetails are required under the
                ' Fault found. If any is missing, the Value access throws and the catch returns
                ' Nothing, the same result as for a non-fault reply.
                fault.faultcode = node.SelectSingleNode("faultcode/text()", nsmgr).Value
                ' faultstring is optional. When it is absent, the field keeps whatever value a new
                ' CFault holds.
                If node.SelectSingleNode("faultstring/text()", nsmgr) IsNot Nothing Then
                    fault.faultstring = node.SelectSingleNode("faultstring/text()", nsmgr).Value
                End If
                ' Result must be in the m namespace. A Result in no namespace is not matched, the
                ' Value access throws and the method returns Nothing.
                fault.detail.Result.ResultInfo = node.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value
                fault.detail.Result.FaultRequest = node.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value
                fault.detail.Result.ErrorDetails = node.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value
                ' ErrorDescription is optional like faultstring. Each optional path is evaluated
                ' twice, once to test for it and once to read it.
                If node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) IsNot Nothing Then
                    fault.detail.Result.ErrorDescription = node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
                End If
            Catch ex As Exception
                Dim node As XmlNode = Nothing
                ' Any failure, in parsing or in reading a required field, lands here and is
                ' reported as Nothing. Callers therefore cannot distinguish a malformed fault from
                ' a successful reply.
                Return Nothing
            End Try

            Return fault

        End Function

        ''' <summary>
        ''' サポート機能情報を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="supportFunction">サポート機能情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As CSupportFunction) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            ' LoadXml is outside the Try, so malformed XML throws to the caller rather than
            ' returning False.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Try

                ' Only the presence of some SupportFunction element is checked here. The reads
                ' below query from the document root, not from this node.
                node = doc.SelectSingleNode("//SupportFunction")
                If node Is Nothing Then
                    Return False
                End If

                ' Copy through MfpEquipModel are required. If any of them is missing or empty,
                ' Value on Nothing throws and the method returns False. Fields assigned before the
                ' failing one stay written into supportFunction, so the object can be left partly
                ' updated. A Nothing supportFunction also ends in False.
                supportFunction.CopyInfo = doc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = doc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = doc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = doc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = doc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = doc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = doc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
                supportFunction.MfpEquipModel = doc.SelectSingleNode("//SupportFunction/MfpEquipModel/text()").Value
                'v4.0拡張
                node = doc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString ("False")
                ' when absent, so a value left from an earlier call on the same object is
                ' overwritten.
                If node Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If
                'v4.5拡張
                node = doc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If
                'v5.0拡張
                node = doc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                ' From UsbHostBoard onward, an absent element leaves the field as it already was
                ' in supportFunction, whether that is the type's initial value or a value from an
                ' earlier call.
                If node IsNot Nothing Then
                    supportFunction.UsbHostBoard = node.Value
                End If
                'cMTプロジェクト拡張
                node = doc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc = node.Value
                End If
                'v5.1S
                node = doc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If node IsNot Nothing Then
                    supportFunction.Bluetooth = node.Value
                End If
                ' The AppOption children are written through the existing AppOption member of
                ' supportFunction. No new object is created for them.
                node = doc.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.BizhubRA = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.SearchLdap = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UbiquitousClient = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UbiquitousStorage = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.FileTypeNoLicence = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UserControlCnt = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc2 = node.Value
                End If
                'v5.3
                node = doc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If node IsNot Nothing Then
                    supportFunction.FtpPrinterFunc = node.Value
                End If
                'v5.5
                node = doc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If node IsNot Nothing Then
                    supportFunction.CustomDocumentMode = node.Value
                End If
                'v6.1S
                node = doc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If node IsNot Nothing Then
                    supportFunction.DsBoard = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If node IsNot Nothing Then
                    supportFunction.AllowIPFilterSetting = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If node IsNot Nothing Then
                    supportFunction.PowerSaveTimeUpperLimitChange = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If node IsNot Nothing Then
                    supportFunction.TxReportImageAttach = node.Value
                End If
                'v6.2
                node = doc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If node IsNot Nothing Then
                    supportFunction.SlidePanel = node.Value
                End If
                node = doc.SelectSingleNode("//SupportFunction/TouchPanel/text()")
                If node IsNot Nothing Then
                    supportFunction.TouchPanel = node.Value
                End If
                'v6.6
                node = doc.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
                If node IsNot Nothing Then
                    supportFunction.LocalInterfaceKit = node.Value
                End If

                ' True means all required fields were read. Optional ones may still have been
                ' absent.
                Return True
            Catch ex As Exception
                ' After an exception, control reaches End Function with no Return, so the Boolean
                ' default False is returned.
                node = Nothing
            End Try
        End Function


        ''' <summary>
        ''' 拡張機能情報を取得する
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="extensionFunction">拡張機能情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef extensionFunction As CExtensionFunction) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim obj As Object = Nothing
            Dim xmlSer As System.Xml.Serialization.XmlSerializer = Nothing

            ' This lookup runs before the Try. The first ExtensionFunction anywhere in the reply
            ' is used, and any others are ignored.
            Dim mfpXmlData As XmlNode = doc.SelectSingleNode("//ExtensionFunction")
            Try
                ' With no ExtensionFunction element the If is skipped, and End Function yields
                ' False with extensionFunction untouched.
                If Not mfpXmlData Is Nothing Then

                    ''実体化-
                    xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CExtensionFunction))
                    ' The element's OuterXml is deserialized on its own, so its root name and
                    ' namespace must match what XmlSerializer expects for CExtensionFunction. On a
                    ' mismatch, Deserialize throws InvalidOperationException, and the catch turns
                    ' that into False.
                    obj = xmlSer.Deserialize(New StringReader(mfpXmlData.OuterXml))

                    If Not obj Is Nothing Then
                        ' The caller's variable is rebound to the newly deserialized object. Other
                        ' references to the old instance see no change.
                        extensionFunction = DirectCast(obj, CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                ' Locals are cleared and the function falls through to End Function, returning
                ' False.
                obj = Nothing
                xmlSer = Nothing
                mfpXmlData = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 送信ジョブデフォルト値情報を取得する
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="SendJobInf">送信ジョブ情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef SendJobInf As CSendJobInf) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            ' This method has no Try at all. Malformed XML, a serializer mismatch or a Nothing
            ' sub-object in SendJobInf all raise exceptions to the caller.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim obj As Object = Nothing
            Dim xmlSer As System.Xml.Serialization.XmlSerializer = Nothing

            ' Each section below is optional and independent. An absent element skips that section
            ' and leaves that part of SendJobInf as it was.
            Dim mfpXmlData As XmlNode = doc.SelectSingleNode("//JobCommonConfiguration")
            'ジョブ共通の取得
            If Not mfpXmlData Is Nothing Then
                'ジョブ共通デフォルト内容でデフォルト設定
                SendJobInf.JobCommonConfiguration.SetDefault()

                ''実体化-
                xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CJobCommonConfiguration))
                ' Deserialize builds a fresh CJobCommonConfiguration from the element, and the
                ' assignment below swaps it into SendJobInf.
                obj = xmlSer.Deserialize(New StringReader(mfpXmlData.OuterXml))

                If Not obj Is Nothing Then
                    SendJobInf.JobCommonConfiguration = DirectCast(obj, CJobCommonConfiguration)
                Else
                    ' A Nothing result stops processing here with False. Sections handled above
                    ' stay replaced, and later sections are not read.
                    Return False
                End If
            End If

            'ファックスジョブコンフィグレーション情報で取得する
            'デフォルト設定の取得

            mfpXmlData = doc.SelectSingleNode("//FaxConfiguration")
            If Not mfpXmlData Is Nothing Then
                'ファックスジョブ情報内容でデフォルト設定
                SendJobInf.FaxConfiguration.SetDefault()

                ''実体化-
                xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CFaxConfiguration))
                obj = xmlSer.Deserialize(New StringReader(mfpXmlData.OuterXml))

                If Not obj Is Nothing Then
                    SendJobInf.FaxConfiguration = DirectCast(obj, CFaxConfiguration)
                Else
                    Return False
                End If
            End If

            '印刷ジョブコンフィグレーション情報で取得する
            'デフォルト設定の取得

            mfpXmlData = doc.SelectSingleNode("//PrintConfiguration")
            ' PrintConfiguration is replaced directly, with no SetDefault call on the current
            ' object first.
            If Not mfpXmlData Is Nothing Then

                ''実体化-
                xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CPrintConfiguration))
                obj = xmlSer.Deserialize(New StringReader(mfpXmlData.OuterXml))

                If Not obj Is Nothing Then
                    SendJobInf.PrintConfiguration = DirectCast(obj, CPrintConfiguration)
                Else
                    Return False
                End If
            End If


            'スキャンジョブコンフィグレーション情報で取得する
            'デフォルト設定の取得
            mfpXmlData = doc.SelectSingleNode("//ScanConfiguration")
            If Not mfpXmlData Is Nothing Then
                'スキャン条件を記録する内容でデフォルト設定
                SendJobInf.ScanConfiguration.SetDefault()

                ''実体化-
                xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CScanConfiguration))
                obj = xmlSer.Deserialize(New StringReader(mfpXmlData.OuterXml))

                If Not obj Is Nothing Then
                    SendJobInf.ScanConfiguration = DirectCast(obj, CScanConfiguration)
                    ' These three scan flags are forced to False after deserialization, so
                    ' whatever the device reported for them is discarded.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            End If

            '前回送信ジョブコンフィグレーション情報で取得する
            '初期化はなし。各クラスでデフォルト化する

            mfpXmlData = doc.SelectSingleNode("//SendConfiguration")
            ' SendConfiguration decides the final result: True once it is deserialized, and also
            ' True when it is absent. For example, a reply carrying only PrintConfiguration
            ' replaces that object and returns True through the Else branch.
            If Not mfpXmlData Is Nothing Then

                ''実体化-
                xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CSendConfiguration))
                obj = xmlSer.Deserialize(New StringReader(mfpXmlData.OuterXml))

                If Not obj Is Nothing Then
                    SendJobInf.SendConfiguration = DirectCast(obj, CSendConfiguration)
                    Return True
                Else
                    Return False
                End If
            Else
                '該当データなし-
                Return True
            End If
        End Function

        ''' <summary>
        ''' オプションハード情報を取得する
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="LoadingOption">オプションハード情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetOption(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef LoadingOption As CLoadingOption) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim obj As Object = Nothing
            Dim xmlSer As System.Xml.Serialization.XmlSerializer = Nothing

            Dim node As XmlNode
            Try
                ' Uses the first Option element anywhere in the reply. If there is none, the
                ' result is False.
                node = doc.SelectSingleNode("//Option")
                If node Is Nothing Then
                    Return False
                Else
                    '↓IsOptionOnly()で使用するメッセージのため、中身の入っていないノードがありえる
                    '実体化-
                    xmlSer = New System.Xml.Serialization.XmlSerializer(GetType(CLoadingOption))
                    obj = xmlSer.Deserialize(New StringReader(node.OuterXml))

                    ' If Deserialize returns Nothing, the caller's LoadingOption is kept, and True
                    ' is still returned because the element was present.
                    If Not obj Is Nothing Then
                        LoadingOption = DirectCast(obj, CLoadingOption)
                    End If
                    Return True
                End If
            Catch ex As Exception
                ' A serializer error ends at End Function with the Boolean default False, and
                ' LoadingOption is left unchanged.
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' サポートAPI情報を取得します。
        ''' </summary>
        ''' <param name="xmlMessage">パースするXML電文</param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="messageList">メッセージリスト</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef messageList As Specialized.StringCollection) As Boolean

            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode
            Dim nodes As XmlNodeList

            Try

                ' ApiList must exist for a True result. An ApiList with no Api children still
                ' returns True and adds nothing.
                node = doc.SelectSingleNode("//ApiList")
                If node Is Nothing Then
                    Return False
                End If

                ' Api elements are gathered under every ApiList in the document, not only the one
                ' found above.
                nodes = doc.SelectNodes("//ApiList/Api")
                For Each n As XmlNode In nodes
                    ' InnerXml keeps markup and entity escapes as written, so <Api>A&amp;B</Api>
                    ' adds A&amp;B rather than A&B. Entries are appended to whatever messageList
                    ' already holds, and duplicates are kept.
                    messageList.Add(n.InnerXml)
                Next

                Return True

            Catch ex As Exception
                ' A failure here, such as messageList being Nothing while at least one Api exists,
                ' ends with the default False. Entries added before the failure remain.
                node = Nothing
            End Try

        End Function

        ''' <summary>
        ''' 利用者別カウンター情報を取り込む
        ''' </summary>
        ''' <param name="xmlMessage">元のXMLメッセージ</param>
        ''' <param name="MessageNamespace">ネームスペース</param>
        ''' <param name="userLst">利用者別カウンター</param>
        ''' <param name="htuserList">利用者一覧ハッシュテーブル</param>
        ''' <returns>処理済みの件数</returns>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, _
                    ByVal MessageNamespace As String, _
                    ByRef userLst As CUserInfoCollection, _
                    ByVal htuserList As Hashtable) As Integer

            'XML処理
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            ' Malformed XML throws from here to the caller. Only errors after parsing are turned
            ' into a 0 result.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim bRet As Boolean
            Dim node As XmlNode
            Dim nodes As XmlNodeList
            Dim listNode As XmlNode
            Dim recordCounter_indide As Integer
            Dim index As Integer
            Dim authNo As String

            Try

                '利用者別カウンター一覧情報
                node = doc.SelectSingleNode("//AuthCounterList")
                ' No AuthCounterList means nothing was processed, which is reported as 0.
                If node Is Nothing Then
                    Return 0
                End If

                Dim typeCounter As CTypeCounter
                '利用者別カウンター一覧の取得
                nodes = doc.SelectNodes("//AuthCounterList/AuthCounter")
                ' The AuthNo is read from this AuthCounter itself.
                For Each n As XmlNode In nodes

                    'AuthNoの取得
                    authNo = n.SelectSingleNode("AuthNo", nsmgr).InnerText
                    bRet = False
                    '利用者存在の確認
                    bRet = htuserList.Contains(authNo)
                    If bRet = True Then

                        Dim userInd As Integer
                        ' CInt converts the stored value, so the hashtable values must be integers
                        ' or numeric strings that index a valid entry of userLst. Otherwise the
                        ' exception ends the call with 0.
                        userInd = CInt(htuserList.Item(authNo))

                        'ノードがある場合は取り込み
                        '利用者別カウンターの取得
                        Dim counter As CAuthCounter
                        counter = userLst.Item(userInd).AuthCounter 'CUserInfoのAuthCounterへの参照を取得する

                        'トータルカウンターリスト
                        'ノードが存在するかどうか
                        node = n.SelectSingleNode("TotalCounterList")
                        ' The existence check is made on this AuthCounter. If it has a TotalCounterList, this
                        ' user's list is rebuilt from scratch. Otherwise the user's existing list is kept
                        ' unchanged. The Copy, Print, ScanFax and Other lists below follow the same rule.
                        If node IsNot Nothing Then

                            '既存があれば一度初期化
                            counter.TotalCounterList = Nothing
                            'ノードがある場合は取り込み
                            counter.TotalCounterList = New CTypeCounterCollection

                            'ノードオブジェクト
                            listNode = node
                            '利用者別カウンター一覧の取得
                            recordCounter_indide = 0
                            ' listNode is this AuthCounter's TotalCounterList. The loop walks child nodes, and
                            ' children without a Type element are skipped. A child with Type but no Count throws,
                            ' and the call returns 0.
                            For Each n2 As XmlNode In listNode
                                If n2.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                ' A new CTypeCounter is created for each entry, so the rebuilt
                                ' list shares no items with the list it replaces.
                                typeCounter = New CTypeCounter

                                ' CounterType and Count take the InnerText of this entry's own
                                ' Type and Count children, using the first of each if either is
                                ' repeated.
                                typeCounter.CounterType = n2.SelectSingleNode("Type").InnerText
                                typeCounter.Count = n2.SelectSingleNode("Count").InnerText

                                'Mono/FullCol
                                counter.TotalCounterList.Add(typeCounter)
                                recordCounter_indide = recordCounter_indide + 1
                            Next
                        End If

                        'コピーカウンターリスト
                        'ノードが存在するかどうか
                        node = n.SelectSingleNode("CopyCounterList")
                        If node IsNot Nothing Then

                            '既存があれば一度初期化
                            counter.CopyCounterList = Nothing
                            'ノードがある場合は取り込み
                            counter.CopyCounterList = New CTypeCounterCollection

                            'ノードオブジェクト
                            listNode = node
                            '利用者別カウンター一覧の取得
                            recordCounter_indide = 0
                            For Each n2 As XmlNode In listNode
                                If n2.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                typeCounter = New CTypeCounter

                                typeCounter.CounterType = n2.SelectSingleNode("Type").InnerText
                                typeCounter.Count = n2.SelectSingleNode("Count").InnerText

                                'Mono/FullCol
                                counter.CopyCounterList.Add(typeCounter)
                                recordCounter_indide = recordCounter_indide + 1
                            Next
                        End If

                        'プリントカウンターリスト
                        'ノードが存在するかどうか
                        node = n.SelectSingleNode("PrintCounterList")
                        If node IsNot Nothing Then

                            '既存があれば一度初期化
                            counter.PrintCounterList = Nothing
                            'ノードがある場合は取り込み
                            counter.PrintCounterList = New CTypeCounterCollection

                            'ノードオブジェクト
                            listNode = node
                            '利用者別カウンター一覧の取得
                            recordCounter_indide = 0
                            For Each n2 As XmlNode In listNode
                                If n2.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                typeCounter = New CTypeCounter

                                typeCounter.CounterType = n2.SelectSingleNode("Type").InnerText
                                typeCounter.Count = n2.SelectSingleNode("Count").InnerText

                                'Mono/FullCol
                                counter.PrintCounterList.Add(typeCounter)
                                recordCounter_indide = recordCounter_indide + 1
                            Next
                        End If

                        'ScanFaxカウンターリスト
                        'ノードが存在するかどうか
                        node = n.SelectSingleNode("ScanFaxCounterList")
                        If node IsNot Nothing Then

                            '既存があれば一度初期化
                            counter.ScanFaxCounterList = Nothing
                            'ノードがある場合は取り込み
                            counter.ScanFaxCounterList = New CTypeCounterCollection

                            'ノードオブジェクト
                            listNode = node
                            '利用者別カウンター一覧の取得
                            recordCounter_indide = 0
                            For Each n2 As XmlNode In listNode
                                If n2.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                typeCounter = New CTypeCounter

                                typeCounter.CounterType = n2.SelectSingleNode("Type").InnerText
                                typeCounter.Count = n2.SelectSingleNode("Count").InnerText

                                'Mono/FullCol
                                counter.ScanFaxCounterList.Add(typeCounter)
                                recordCounter_indide = recordCounter_indide + 1
                            Next
                        End If

                        'Nin1使用率(Total)
                        node = n.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                        ' The two rates are copied only when present, so a missing rate leaves the
                        ' user's previous value in TotalCounterData. Unlike the lists, the rates
                        ' are not reset first.
                        If node IsNot Nothing Then
                            counter.TotalCounterData.Nin1TotalRate = node.InnerText
                        End If

                        '両面使用率(DuplexTotal)
                        node = n.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                        If node IsNot Nothing Then
                            counter.TotalCounterData.DuplexTotalRate = node.InnerText
                        End If

                        'オタカウンターリスト
                        'ノードが存在するかどうか
                        node = n.SelectSingleNode("OtherCounterList")
                        If node IsNot Nothing Then

                            '既存があれば一度初期化
                            counter.OtherCounterList = Nothing
                            'ノードがある場合は取り込み
                            counter.OtherCounterList = New CTypeCounterCollection

                            'ノードオブジェクト
                            listNode = node
                            '利用者別カウンター一覧の取得
                            recordCounter_indide = 0
                            For Each n2 As XmlNode In listNode
                                If n2.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                typeCounter = New CTypeCounter

                                typeCounter.CounterType = n2.SelectSingleNode("Type").InnerText
                                typeCounter.Count = n2.SelectSingleNode("Count").InnerText

                                'Mono/FullCol
                                counter.OtherCounterList.Add(typeCounter)
                                recordCounter_indide = recordCounter_indide + 1
                            Next
                        End If
                        counter = Nothing
                    End If
                Next

                ' The result is the number of AuthCounter elements found, not the number of users
                ' updated. Example: three AuthCounter entries, one of them with an AuthNo missing
                ' from htuserList, return 3 with two users updated.
                index = nodes.Count

            Catch ex As Exception
                node = Nothing
                ' Any error after parsing, such as a missing AuthNo or a Type without a Count,
                ' returns 0. Users handled before the failure keep their new counters.
                Return 0
            End Try

            'end
            Return index

        End Function

    End Class
End Namespace
