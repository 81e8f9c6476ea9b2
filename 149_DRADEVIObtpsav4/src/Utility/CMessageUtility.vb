' Reads values out of SOAP response strings for the authentication and device-setting calls. Every
' shared function parses the message afresh into its own XmlDocument, with the XmlResolver cleared
' first. It then either reads single text values through unqualified XPath or hands a selected
' subtree's OuterXml to an XmlSerializer that builds a data object. Results go back as return
' values, ByRef replacements, or in-place property writes on objects the caller supplies. No state
' is shared between calls apart from the constants. Every function except GetFault calls LoadXml
' outside any Try, so malformed XML reaches the caller as an exception rather than as the usual
' empty, Nothing, False or 0 result.
Imports System.Xml
Imports System.Collections.Specialized


Namespace Utility
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DRADEVIO.bt.psa.v4.Management.CMessageUtility
    ''' Class	 : Utility.CMessageUtility
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' メッセージ抽出クラス
    ''' </summary>
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' SOAP 1.1 envelope namespace. IsAck and GetFault bind it to the prefix env so that
        ''' //env:Fault finds a qualified Fault; their unprefixed fallback finds a Fault in no
        ''' namespace, and a Fault in any other namespace is matched by neither.
        ''' </summary>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

#Region "Authentication"

        ''' <summary>
        ''' 認証キー取得メッセージより認証キーを取得する。
        ''' </summary>
        ''' <param name="xmlMessage">認証キー取得応答メッセージ</param>
        ''' <param name="MessageNamespace">応答メッセージの名前空間</param>
        ''' <returns>認証キー(規定AuthKey</returns>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String) As String
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            ' The resolver is cleared before loading so that no external DTD or entity is fetched
            ' while parsing. This call is outside the Try, so a malformed message throws
            ' XmlException to the caller instead of returning an empty string.
            xmlDoc.LoadXml(xmlMessage)

            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' AuthKey存在チェック
            Dim xmlNode As Xml.XmlNode
            Try
                ' The path has no prefix, so it matches an AuthKey element in no namespace at any
                ' depth, taking the first one in document order and its first text child. For
                ' example, <AuthKey>abc</AuthKey> gives "abc", while an empty <AuthKey/> has no
                ' text node and falls to the empty-string return.
                xmlNode = xmlDoc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception

                xmlNode = Nothing
            End Try
            ' An empty string stands for both a missing AuthKey and one with no text, so callers
            ' cannot tell the two apart.
            If xmlNode Is Nothing Then
                Return ""
            End If

            ' AuthKey存在の場合
            Return xmlNode.Value

        End Function

        ''' <summary>
        ''' ロックキー取得メッセージよりロックキーを取得する。
        ''' </summary>
        ''' <param name="xmlMessage">ロックキー取得応答メッセージ</param>
        ''' <param name="MessageNamespace">応答メッセージの名前空間</param>
        ''' <returns>ロックキー(規定LockKey</returns>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String) As String
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            ' Follows the same steps as ExtractAuthKey. A malformed message throws from this call,
            ' and a LockKey that is missing or empty yields "".
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' LockKey存在チェック
            Dim xmlNode As XmlNode
            Try
                ' Takes the first unqualified LockKey element anywhere in the document, then its
                ' first text node.
                xmlNode = xmlDoc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                xmlNode = Nothing
            End Try
            If xmlNode Is Nothing Then
                Return ""
            End If

            ' LockKey存在の場合
            Return xmlNode.Value

        End Function

        ''' <summary>
        ''' メッセージよりACKを取得する。
        ''' </summary>
        ''' <param name="xmlMessage">応答メッセージ</param>
        ''' <param name="MessageNamespace">応答メッセージの名前空間</param>
        ''' <returns>SOAP:Fault受信有の場合False</returns>
        Public Shared Function IsAck(ByVal xmlMessage As String, _
                                     ByVal MessageNamespace As String) As Boolean
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            ' Only the envelope prefix is registered here; the MessageNamespace argument plays no
            ' part in the check.
            nsmgr.AddNamespace("env", NM_SOAP_ENV)

            ' Fault存在の場合
            Dim xmlNode As XmlNode
            Try
                ' The namespaced search runs first; the unprefixed one below runs only when it
                ' finds nothing.
                xmlNode = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)
                If xmlNode Is Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Fault")
                End If

                ' True means no Fault element, SOAP 1.1 or unqualified, anywhere in the document.
                If xmlNode Is Nothing Then
                    ' 無の場合
                    Return True
                Else
                    ' 有の場合
                    Return False
                End If
            Catch ex As Exception
                ' After the Catch, control reaches End Function without a Return, so the function
                ' yields Boolean's default False. An XPath failure therefore reads the same as a
                ' Fault being present.
                xmlNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the first text of any unqualified AuthNo element anywhere in the message, or ""
        ''' when there is none. The search is document-wide, so in a message holding several
        ''' AuthCounter entries with AuthNo children, as SetUserCounter reads, the first entry's
        ''' number is what comes back.
        ''' </summary>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String) As String
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' AuthNo存在チェック
            Dim xmlNode As XmlNode
            Try
                xmlNode = xmlDoc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception

                xmlNode = Nothing
            End Try
            If xmlNode Is Nothing Then
                Return ""
            End If

            ' AuthNo存在の場合
            Return xmlNode.Value

        End Function

        ''' <summary>
        ''' Follows the same rules as GetAuthNo, for the first AbbrNo element in the whole document;
        ''' a missing or textless AbbrNo yields "" and malformed XML throws.
        ''' </summary>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, _
                                         ByVal MessageNamespace As String) As String
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' AbbrNo存在チェック
            Dim xmlNode As XmlNode
            Try
                xmlNode = xmlDoc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception

                xmlNode = Nothing
            End Try
            If xmlNode Is Nothing Then
                Return ""
            End If

            ' AbbrNo存在の場合
            Return xmlNode.Value

        End Function

        ''' <summary>
        ''' SOAP:Faultメッセージを返します
        ''' </summary>
        ''' <param name="xmlMessage">応答メッセージ</param>
        Public Shared Function GetFault(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String) As Data.CFault
            ' The CFault is created up front but is returned only when a Fault element is found
            ' and every required field below has been read.
            Dim fault As New Data.CFault
            Dim xmlDoc As New XmlDocument
            Dim xmlNode As XmlNode
            Dim nsmgr As XmlNamespaceManager

            Try
                xmlDoc.XmlResolver = Nothing
                ' Unlike the other functions, the load sits inside the Try, so a malformed message
                ' returns Nothing here instead of throwing.
                xmlDoc.LoadXml(xmlMessage)
                nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                ' The m prefix is used only for the Result element under detail. Result must be in
                ' the message namespace, while its children and faultcode are looked up as
                ' unqualified names.
                nsmgr.AddNamespace("m", MessageNamespace)

                ' Fault存在の場合
                xmlNode = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)
                If xmlNode Is Nothing Then
                    xmlNode = xmlDoc.SelectSingleNode("//Fault")
                End If
                ' Inside the Fault, faultcode, detail/m:Result/ResultInfo, FaultRequest and
                ' ErrorDetails are read with no null check. If any one is missing, .Value on
                ' Nothing throws, and the Catch returns Nothing just as when there is no Fault at
                ' all.
                If xmlNode Is Nothing Then
                    ' 無の場合
                    Return Nothing
                Else
                    ' 有の場合
                    ' faultcode
                    fault.faultcode = xmlNode.SelectSingleNode("faultcode/text()", nsmgr).Value

                    ' faultstring
                    If xmlNode.SelectSingleNode("faultstring/text()", nsmgr) Is Nothing = False Then
                        ' faultstring is optional: it is copied only when the node exists, and
                        ' otherwise the field keeps whatever CFault was created with.
                        fault.faultstring = xmlNode.SelectSingleNode("faultstring/text()", nsmgr).Value
                    End If

                    ' ResultInfo
                    fault.detail.Result.ResultInfo = xmlNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value

                    ' FaultRequest
                    fault.detail.Result.FaultRequest = xmlNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value

                    ' ErrorDetails
                    fault.detail.Result.ErrorDetails = xmlNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value

                    ' ErrorDescription
                    If xmlNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) Is Nothing = False Then
                        ' ErrorDescription is the other optional field, guarded the same way as
                        ' faultstring.
                        fault.detail.Result.ErrorDescription = xmlNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
                    End If
                    Return fault
                End If
            Catch ex As Exception
                xmlNode = Nothing
                ' Nothing therefore covers three cases: no Fault, a Fault missing a required
                ' field, and an unparsable message. A non-Nothing result means all four required
                ' values were read.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies function-support flags from the first SupportFunction data into the caller's
        ''' object property by property, rather than replacing the object. It returns True only when
        ''' every mandatory field was read.
        ''' </summary>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, _
                                                                      ByVal MessageNamespace As String, ByRef supportFunction As DataObjectV53.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean

            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            ' retFlg starts as False and becomes True only on the last line of the Try, so any
            ' exception on the way leaves the result False.
            Dim retFlg As Boolean
            Try
                '-----------------------------------------------------------------
                ' SupportFunction存在チェック
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction")
                ' With no SupportFunction element anywhere, the function returns False and leaves
                ' supportFunction untouched.
                If xmlNode Is Nothing Then
                    Return False
                End If

                '-----------------------------------------------
                ' SupportFunction存在
                ' ---既存ノード取得----------------------------------------
                supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                ' Copy, Print, Scan, Fax, Fax2, Fax3 and Fax4 are all mandatory, and each is
                ' searched from the document root. If any is missing, .Value on Nothing throws and
                ' the result is False, but the properties assigned before it keep their new
                ' values.
                supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = xmlDoc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = xmlDoc.SelectSingleNode("//SupportFunction/Fax4/text()").Value

                ' SipAdapter, Ifax and IpAddressFax are optional. When one is absent its property
                ' is set to the string "False" (Boolean.FalseString), so a value left over from an
                ' earlier message is cleared.
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If xmlNode Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If xmlNode Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If xmlNode Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = xmlNode.Value
                End If

                ' From UsbHostBoard onward, an absent element leaves the property as it was. An
                ' object reused across messages can therefore keep values from an earlier response
                ' for these fields.
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.UsbHostBoard = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.Dsc = xmlNode.Value
                End If

                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.Bluetooth = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.Dsc2 = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.FtpPrinterFunc = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.CustomDocumentMode = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.DsBoard = xmlNode.Value
                End If

                ' 機種依存の機能設定の有無
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.AllowIPFilterSetting = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.PowerSaveTimeUpperLimitChange = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.TxReportImageAttach = xmlNode.Value
                End If
                xmlNode = xmlDoc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If xmlNode Is Nothing Then
                Else
                    supportFunction.SlidePanel = xmlNode.Value
                End If
                ' Reached only when all seven mandatory fields were present and no assignment
                ' threw.
                retFlg = True

            Catch ex As Exception

                xmlNode = Nothing
            End Try
            ' This is False after a missing mandatory field or any other exception, and True after
            ' a full read.
            Return retFlg
        End Function

        ''' <summary>
        ''' Replaces the caller's CExtensionFunction with a new object built by XmlSerializer from
        ''' the first ExtensionFunction element in the message. It returns False, leaving the
        ''' argument as it was, when the element is absent or cannot be deserialized.
        ''' </summary>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef extensionFunction As DataObjectV53.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xnode As XmlNode
            ' This lookup runs before the Try, and only the first ExtensionFunction in document
            ' order is used.
            xnode = xmlDoc.SelectSingleNode("//ExtensionFunction")
            Dim transRes
            Dim ser As System.Xml.Serialization.XmlSerializer
            Try
                If Not xnode Is Nothing Then
                    ' XmlSerializer requires the root of the fragment to match the root name and
                    ' namespace it expects for the type. A mismatch makes Deserialize throw
                    ' InvalidOperationException, which the Catch turns into a False result.
                    ser = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.AdminSetting.DetailInfo.CExtensionFunction))

                    ' OuterXml serialises the element and its subtree to a string, which a
                    ' StringReader feeds to the serializer as a separate document.
                    transRes = ser.Deserialize(New IO.StringReader(xnode.OuterXml))

                    If Not (transRes Is Nothing) Then
                        ' The ByRef argument now refers to the newly built object; the caller's
                        ' previous object is not written to.
                        extensionFunction = CType(transRes, DataObjectV53.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                '' 読み込み時エラーはFalseを返却します
                transRes = Nothing
                ser = Nothing
                xnode = Nothing
                xmlDoc = Nothing
            End Try
            ' Reached when the element is absent or an exception was caught; in both cases
            ' extensionFunction is unchanged.
            Return False

        End Function

        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">レスポンス名前空間</param>
        ''' <param name="SendJobInf">ジョブ登録に必要な全情報</param>
        ''' <returns>変換完了した場合trueを返却</returns>
        ''' <remarks>機種依存対応も行なう</remarks>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef SendJobInf As DataObjectV53.Device.Address.Parameter.CSendJobInf) As Boolean
            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ''''''' 2011/06/02 追加 応答メッセージにJobCommonConfiguration、FaxConfiguration(存在の場合)を追加する
            Dim xnode As XmlNode
            Dim transRes As Object
            Dim ser As System.Xml.Serialization.XmlSerializer

            ' No Try surrounds this function, so parse or deserialization errors propagate to the
            ' caller. The JobCommon, Fax, Print, Scan and Send sections are processed in that
            ' fixed order, and each is optional. A section whose deserialization yields Nothing
            ' returns False at once, while the sections assigned before it stay assigned.
            xnode = xmlDoc.SelectSingleNode("//JobCommonConfiguration")
            '' SendJobInf生成
            If xnode IsNot Nothing Then
                ' SetDefault is called on the member already held by SendJobInf, so that member
                ' must be non-null whenever the element is present. The deserialized object then
                ' replaces it.
                SendJobInf.JobCommonConfiguration.SetDefault()
                ser = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.Address.Parameter.CJobCommonConfiguration))
                transRes = ser.Deserialize(New IO.StringReader(xnode.OuterXml))
                If transRes IsNot Nothing Then
                    SendJobInf.JobCommonConfiguration = CType(transRes, DataObjectV53.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    Return False
                End If
            End If

            xnode = xmlDoc.SelectSingleNode("//FaxConfiguration")
            If xnode IsNot Nothing Then
                SendJobInf.FaxConfiguration.SetDefault()
                ser = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.Address.Parameter.CFaxConfiguration))
                transRes = ser.Deserialize(New IO.StringReader(xnode.OuterXml))
                If transRes IsNot Nothing Then
                    SendJobInf.FaxConfiguration = CType(transRes, DataObjectV53.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            End If

            xnode = xmlDoc.SelectSingleNode("//PrintConfiguration")
            If xnode IsNot Nothing Then
                ' PrintConfiguration gets no SetDefault call before it is replaced; the same holds
                ' for SendConfiguration below.
                ser = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.Address.Parameter.CPrintConfiguration))
                transRes = ser.Deserialize(New IO.StringReader(xnode.OuterXml))
                If transRes IsNot Nothing Then
                    SendJobInf.PrintConfiguration = CType(transRes, DataObjectV53.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            End If

            xnode = xmlDoc.SelectSingleNode("//ScanConfiguration")
            If xnode IsNot Nothing Then
                SendJobInf.ScanConfiguration.SetDefault()
                ser = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.Address.Parameter.CScanConfiguration))
                transRes = ser.Deserialize(New IO.StringReader(xnode.OuterXml))
                If transRes IsNot Nothing Then
                    ' After the assignment, IsThick, IsNegPosReverse and IsNoImageAreaErase are
                    ' forced to False whatever the message held for them.
                    SendJobInf.ScanConfiguration = CType(transRes, DataObjectV53.Device.Address.Parameter.CScanConfiguration)
                    '2015/05/12 add Start.(DSのカラースキャンに厚紙モード追加対応)
                    SendJobInf.ScanConfiguration.IsThick = False
                    '2015/05/12 add End.(DSのカラースキャンに厚紙モード追加対応)
                    '2015/06/05 add Start.(DSのモノクロスキャンにネガポジ反転と原稿画像部分強調解除機能追加対応)
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                    '2015/06/05 add End.(DSのモノクロスキャンにネガポジ反転と原稿画像部分強調解除機能追加対応)
                Else
                    Return False
                End If
            End If

            xnode = xmlDoc.SelectSingleNode("//SendConfiguration")
            If xnode IsNot Nothing Then
                ser = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.Address.Parameter.CSendConfiguration))
                transRes = ser.Deserialize(New IO.StringReader(xnode.OuterXml))
                If transRes IsNot Nothing Then
                    SendJobInf.SendConfiguration = CType(transRes, DataObjectV53.Device.Address.Parameter.CSendConfiguration)
                    ' SendConfiguration is the last section, so returning here gives the same
                    ' result as the final Return True.
                    Return True
                Else
                    Return False
                End If
            End If
            ' True also when none of the five sections is present, in which case SendJobInf is
            ' left untouched.
            Return True
        End Function

        ''' <summary>
        ''' Builds a CLoadingOption with XmlSerializer from the first element named Option anywhere
        ''' in the message. The result is assigned to the ByRef argument.
        ''' </summary>
        Public Shared Function SetOption(ByVal xmlMessage As String, _
                                                                      ByVal MessageNamespace As String, ByRef LoadingOption As DataObjectV53.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean

            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Try
                ' Option存在チェック
                xmlNode = xmlDoc.SelectSingleNode("//Option")
                If xmlNode Is Nothing Then
                    ' With no Option element, the function returns False and leaves LoadingOption
                    ' as it was.
                    Return False
                End If
                ' Option存在
                ' オブジェクト生成
                Dim transRes
                Dim ser As Xml.Serialization.XmlSerializer

                ser = New Xml.Serialization.XmlSerializer(GetType(DataObjectV53.Device.AdminSetting.DetailInfo.CLoadingOption))
                transRes = ser.Deserialize(New IO.StringReader(xmlNode.OuterXml))
                ' If Deserialize yields Nothing, LoadingOption is left unchanged, yet the function
                ' still returns True.
                If Not (transRes Is Nothing) Then
                    LoadingOption = CType(transRes, DataObjectV53.Device.AdminSetting.DetailInfo.CLoadingOption)
                End If
                Return True

            Catch ex As Exception

                ' After the Catch, the function ends with no Return and so yields False, for
                ' example when the fragment's root does not match what the serializer expects for
                ' CLoadingOption.
                xmlNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Appends the content of every Api element under ApiList to the caller's collection. It
        ''' returns False when no ApiList exists and True after the items have been added.
        ''' </summary>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, _
                                                ByVal MessageNamespace As String, _
                                                ByRef messageList As StringCollection) As Boolean

            '---------------------------------------------------------------------
            ' DataSet設定
            Dim xmlDoc As New XmlDocument()
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            Dim xnList As XmlNodeList
            Try
                xmlNode = xmlDoc.SelectSingleNode("//ApiList")
                If xmlNode Is Nothing Then
                    Return False
                End If
                '' "//ApiList/Api"の配列に格納
                xnList = xmlDoc.SelectNodes("//ApiList/Api")
                ' SelectNodes collects the direct Api children of every ApiList in the document,
                ' not only the first one checked above. For example, two ApiList elements holding
                ' 2 and 3 Api give 5 new items.
                For Each xn As XmlNode In xnList
                    ' InnerXml keeps child markup and escaped characters as written, so "a&amp;b"
                    ' stays escaped. Items are appended to messageList without clearing it, and
                    ' duplicates are kept.
                    messageList.Add(xn.InnerXml)
                Next
                Return True

            Catch ex As Exception

                ' An exception here, such as messageList being Nothing, ends the function with no
                ' Return, so it yields False. Any items already added stay in the collection.
                xmlNode = Nothing
            End Try

        End Function

        'User=JobCounter項目の取得
        ''' <summary>
        ''' 指定されたIDのユーザー情報からカウンタ項目を設定する
        ''' </summary>
        ''' <param name="xmlMessage">レスポンスメッセージ</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="userLst">設定カルクションオブジェクト，設定するオブジェクトはインスタンス化されたオブジェクトであること</param>
        ''' <param name="htuserList">userLstインデックス参照HashTable</param>
        ''' <returns>設定を行ったレコード数</returns>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, _
                                              ByVal MessageNamespace As String, _
                                              ByRef userLst As DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
            '' このメソッドを呼び出す時に同一ID(user)が複数レコード有る場合は'htuserList'には最終レコードの位置が格納されます
            '' UserCounterの項目はuserLstに存在するユーザに対して同一の値が格納されます

            Dim xmlDoc As New XmlDocument()
            Dim xnList As XmlNodeList
            Dim nlStack2 As XmlNode
            Dim xnStack As XmlNode
            Dim hnStack As Integer      '' hash値保持用
            Dim bStack As Boolean
            Dim cnt_2 As Integer          '' レコード数カウント
            Dim nsmgr As XmlNamespaceManager

            ' メッセージ設定
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' The load above is outside this Try, so malformed XML throws to the caller rather
            ' than returning 0.
            Try
                ' AuthCounterList存在チェック
                xnStack = xmlDoc.SelectSingleNode("//AuthCounterList")
                If xnStack Is Nothing Then
                    ' No AuthCounterList means 0, and no user in userLst is touched.
                    Return 0
                End If

                '' xmlメッセージ内のAuthCounterListセクションのslaveCount数の"user"の数だけループ
                xnList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter")
                ' The AuthNo is read from this AuthCounter itself.
                For Each xmlNode As XmlNode In xnList
                    '' userの取得
                    Dim user As String = xmlNode.SelectSingleNode("AuthNo", nsmgr).InnerText

                    '' userIDがuserLstに存在しない場合はスキップ
                    bStack = False '' 初期化
                    ' htuserList maps a user id to its index in userLst, and the id is compared as
                    ' the raw AuthNo text. Ids missing from the table are skipped.
                    bStack = htuserList.Contains(user)
                    ' Each AuthCounter must have an AuthNo child; if one lacks it, InnerText on
                    ' Nothing throws and the Catch returns 0, even though users earlier in the
                    ' loop are already updated. The Hashtable value is an Object that is converted
                    ' to Integer before indexing userLst.
                    If bStack = True Then

                        '' userLstのindexの取得
                        hnStack = htuserList.Item(user)

                        '' userを取得
                        Dim target As DataObjectV53.Device.UserAuth.Parameter.CAuthCounter = userLst.Item(hnStack).AuthCounter

                        '' TotalCounterの取得
                        xnStack = xmlNode.SelectSingleNode("TotalCounterList")
                        ' The existence check looks at this AuthCounter only. When it has a
                        ' TotalCounterList, the list is read from it.
                        If Not xnStack Is Nothing Then
                            '' nodeを一端null
                            target.TotalCounterList = Nothing

                            '' 一端インスタンス化
                            target.TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                            '' Type数分ループ
                            nlStack2 = xnStack
                            cnt_2 = 0
                            ' For Each over an XmlNode walks its child nodes. Children with no
                            ' Type element, such as whitespace or comment nodes, are skipped. A
                            ' child that has Type but no Count throws, and the whole call then
                            ' returns 0. For example, a child holding Type "A" and Count "10" adds
                            ' one entry with CounterType "A" and Count "10".
                            For Each xmlStack2 As XmlNode In nlStack2
                                '' xmlメッセージにTypeの値が存在しない場合
                                If xmlStack2.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    '' Typeがxmlメッセージに存在する場合
                                    '' TypeCounterオブジェクト生成&値格納
                                    Dim totalCntMem As New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
                                    ' InnerText joins all text under the node, so markup nested
                                    ' inside Type or Count is flattened into the value.
                                    totalCntMem.CounterType = xmlStack2.SelectSingleNode("Type").InnerText
                                    totalCntMem.Count = xmlStack2.SelectSingleNode("Count").InnerText
                                    target.TotalCounterList.Add(totalCntMem)
                                    cnt_2 = cnt_2 + 1
                                End If
                            Next
                        End If

                        '' CopyCounterの取得
                        xnStack = xmlNode.SelectSingleNode("CopyCounterList")
                        ' The same rule as TotalCounterList applies: the list is this AuthCounter's own.
                        If Not xnStack Is Nothing Then
                            '' nodeを一端null
                            target.CopyCounterList = Nothing

                            '' 一端インスタンス化
                            target.CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                            '' Type数分ループ
                            nlStack2 = xnStack
                            cnt_2 = 0
                            ' Follows the same child walk as the total list, so a list present in
                            ' the message fully replaces the user's previous CopyCounterList, even
                            ' when none of its children has a Type.
                            For Each xmlStack2 As XmlNode In nlStack2
                                '' xmlメッセージにTypeの値が存在しない場合
                                If xmlStack2.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    '' Typeがxmlメッセージに存在する場合
                                    '' TypeCounterオブジェクト生成&値格納
                                    Dim copyCntMem As New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
                                    copyCntMem.CounterType = xmlStack2.SelectSingleNode("Type").InnerText
                                    copyCntMem.Count = xmlStack2.SelectSingleNode("Count").InnerText
                                    target.CopyCounterList.Add(copyCntMem)
                                    cnt_2 = cnt_2 + 1
                                End If
                            Next
                        End If

                        '' PrintCounterの取得
                        xnStack = xmlNode.SelectSingleNode("PrintCounterList")
                        ' The same rule applies to PrintCounterList.
                        If Not xnStack Is Nothing Then
                            '' nodeを一端null
                            target.PrintCounterList = Nothing

                            '' 一端インスタンス化
                            target.PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                            '' Type数分ループ
                            nlStack2 = xnStack
                            cnt_2 = 0
                            ' PrintCounterList is rebuilt from this AuthCounter's children in the
                            ' same way.
                            For Each xmlStack2 As XmlNode In nlStack2
                                '' xmlメッセージにTypeの値が存在しない場合
                                If xmlStack2.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    '' Typeがxmlメッセージに存在する場合
                                    '' TypeCounterオブジェクト生成&値格納
                                    Dim printCntMem As New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
                                    printCntMem.CounterType = xmlStack2.SelectSingleNode("Type").InnerText
                                    printCntMem.Count = xmlStack2.SelectSingleNode("Count").InnerText
                                    target.PrintCounterList.Add(printCntMem)
                                    cnt_2 = cnt_2 + 1
                                End If
                            Next
                        End If

                        '' ScanFaxCounterの取得
                        xnStack = xmlNode.SelectSingleNode("ScanFaxCounterList")
                        ' The same rule applies to ScanFaxCounterList.
                        If Not xnStack Is Nothing Then
                            '' nodeを一端null
                            target.ScanFaxCounterList = Nothing

                            '' 一端インスタンス化
                            target.ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection

                            '' Type数分ループ
                            nlStack2 = xnStack
                            cnt_2 = 0
                            ' ScanFaxCounterList is rebuilt in the same way, and it is the last of
                            ' the four lists.
                            For Each xmlStack2 As XmlNode In nlStack2
                                '' xmlメッセージにTypeの値が存在しない場合
                                If xmlStack2.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    '' Typeがxmlメッセージに存在する場合
                                    '' TypeCounterオブジェクト生成&値格納
                                    Dim scanFaxCntMem As New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
                                    scanFaxCntMem.CounterType = xmlStack2.SelectSingleNode("Type").InnerText
                                    scanFaxCntMem.Count = xmlStack2.SelectSingleNode("Count").InnerText
                                    target.ScanFaxCounterList.Add(scanFaxCntMem)
                                    cnt_2 = cnt_2 + 1
                                End If
                            Next
                        End If
                        ' This only clears the local variable; the lists already assigned through
                        ' target are not undone.
                        target = Nothing
                    End If
                Next
                ' The count is of every AuthCounter element matched, including those whose AuthNo
                ' was not in htuserList. For example, 4 AuthCounter elements with 1 unknown id
                ' still return 4.
                Return xnList.Count
            Catch ex As Exception
                xnStack = Nothing
                ' Any exception returns 0, even though users handled before the failing element
                ' keep their rebuilt lists.
                Return 0
            End Try
        End Function

#End Region

    End Class

End Namespace
