' Reads values out of XML reply strings with XmlDocument and XPath, and hands them back as
' strings, flags, counts or filled data objects. Every method parses its own copy of the message
' with XmlResolver set to Nothing, so external entities are not resolved while loading. The
' methods share no state besides constants. The scalar readers return the first matching text node
' or an empty string. IsAck and GetFault look for a Fault in the SOAP 1.1 envelope namespace first
' and then for one with no namespace. The Set methods copy elements into caller-supplied objects,
' either by hand or through XmlSerializer, and SetUserCounter merges per-type counters into a user
' list keyed by AuthNo.
Imports System.Xml
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Data

Imports ccl = DRADEVIO.bt.psa.v4.DataObjectV54


Namespace Utility

    ''' <summary>
    ''' 省力メッセージ（XMLのことだそうです）を処理するためのコードがいっぱい集まってる
    ''' </summary>

    Partial Public Class CMessageUtility

#Region "定数定義"
        '定数定義
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"
#End Region

#Region "Public Function"
        ''' <summary>
        ''' Returns the text of the first AuthKey element in document order, or an empty string when
        ''' there is none. LoadXml sits outside the Try, so malformed XML reaches the caller as an
        ''' XmlException, while only the XPath step is guarded. The unprefixed name in the query
        ''' matches only elements with no namespace, because the query runs without the namespace
        ''' manager. An empty element such as &lt;AuthKey/&gt; has no text node, so it also gives an
        ''' empty string.
        ''' </summary>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Try
                resultvalue = doc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                resultvalue = Nothing
            End Try
            If (resultvalue Is Nothing) Then
                Return ""
            Else
                Return resultvalue.Value
            End If
        End Function

        ''' <summary>
        ''' Works like ExtractAuthKey but for the first LockKey element. It returns that element's
        ''' text node value, or an empty string when the element is missing, empty or in a
        ''' namespace.
        ''' </summary>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Try
                resultvalue = doc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                resultvalue = Nothing
            End Try
            If (resultvalue Is Nothing) Then
                Return ""
            Else
                Return resultvalue.Value
            End If
        End Function

        ''' <summary>
        ''' A reply counts as an acknowledgement when it has no Fault element in the SOAP 1.1
        ''' envelope namespace and none with no namespace. A Fault in any other namespace is not
        ''' seen here.
        ''' </summary>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
            ' Parsing happens before the Try, so text that is not well-formed XML throws to the
            ' caller instead of producing True or False.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("env", NM_SOAP_ENV)

            Dim faultnode As XmlNode
            Try
                ' The prefixed query finds a Fault in the envelope namespace at any depth. The
                ' plain-name query is tried only when none exists there.
                faultnode = doc.SelectSingleNode("//env:Fault", nsmgr)
                If (faultnode Is Nothing) Then
                    faultnode = doc.SelectSingleNode("//Fault")
                End If

                If (faultnode Is Nothing) Then
                    Return True
                End If
                Return False

            Catch ex As Exception
                ' When an XPath query throws, the function reaches its end without a Return, so
                ' the caller gets False, the Boolean default.
                faultnode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the text of the first no-namespace AuthNo element anywhere in the message, or an
        ''' empty string. No conversion is done, so &lt;AuthNo&gt;0012&lt;/AuthNo&gt; gives "0012"
        ''' with its leading zeros kept.
        ''' </summary>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Try
                resultvalue = doc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                resultvalue = Nothing
            End Try
            If (resultvalue Is Nothing) Then
                Return ""
            Else
                Return resultvalue.Value
            End If
        End Function

        ''' <summary>
        ''' Returns the text of the first no-namespace AbbrNo element as written, or an empty string
        ''' when it is missing or empty. Malformed XML throws from LoadXml before the Try.
        ''' </summary>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Try
                resultvalue = doc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                resultvalue = Nothing
            End Try
            If (resultvalue Is Nothing) Then
                Return ""
            Else
                Return resultvalue.Value
            End If
        End Function

        ''' <summary>
        ''' Builds a CFault from the first SOAP 1.1 Fault, or from a Fault with no namespace. It
        ''' returns Nothing when there is no fault or when any step fails. Unlike the readers above,
        ''' parsing is inside the Try, so malformed XML also gives Nothing rather than an exception.
        ''' </summary>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault
            Dim fault As New CFault
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            Dim faultnode As XmlNode
            Try
                doc.LoadXml(xmlMessage)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)

                faultnode = doc.SelectSingleNode("//env:Fault", nsmgr)
                If (faultnode Is Nothing) Then
                    faultnode = doc.SelectSingleNode("//Fault")
                End If
                If (faultnode Is Nothing) Then
                    Return Nothing
                End If

                ' faultcode, ResultInfo, FaultRequest and ErrorDetails are read without a null
                ' check. If any of them is absent, .Value on Nothing throws, the Catch returns
                ' Nothing, and the partly filled CFault is discarded. Only faultstring and
                ' ErrorDescription may be left out.
                fault.faultcode = faultnode.SelectSingleNode("faultcode/text()", nsmgr).Value
                If (faultnode.SelectSingleNode("faultstring/text()", nsmgr) IsNot Nothing) Then
                    fault.faultstring = faultnode.SelectSingleNode("faultstring/text()", nsmgr).Value
                End If
                ' Within detail, Result must be in the message namespace bound to m. ResultInfo
                ' and the other leaf names are unprefixed, so they must carry no namespace. A
                ' Result in any other namespace makes these queries find nothing, which in turn
                ' throws.
                fault.detail.Result.ResultInfo = faultnode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value
                fault.detail.Result.FaultRequest = faultnode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value
                fault.detail.Result.ErrorDetails = faultnode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value

                ' 「ErrorDescription要素」には必須認証機能が反映されます。 
                If (faultnode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) IsNot Nothing) Then
                    fault.detail.Result.ErrorDescription = faultnode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
                End If
                Return fault

            Catch ex As Exception
                faultnode = Nothing
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Copies the first SupportFunction element's children into the caller's object field by
        ''' field and returns True. It returns False when no SupportFunction exists. The object is
        ''' changed in place rather than replaced, so fields written before a failure stay written.
        ''' </summary>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As ccl.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Try
                resultvalue = doc.SelectSingleNode("//SupportFunction")
                If (resultvalue Is Nothing) Then
                    Return False
                Else
                    ' Copy through Fax4 are required: if one is missing, .Value on Nothing throws
                    ' and control goes to the Catch. For example, with Copy and Print present but
                    ' Scan missing, CopyInfo and Print are updated. Scan and every later field
                    ' keep their old values, and the result is False because the Catch has no
                    ' Return.
                    supportFunction.CopyInfo = doc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                    supportFunction.Print = doc.SelectSingleNode("//SupportFunction/Print/text()").Value
                    supportFunction.Scan = doc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                    supportFunction.Fax = doc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                    supportFunction.Fax2 = doc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                    supportFunction.Fax3 = doc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                    supportFunction.Fax4 = doc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
                    resultvalue = doc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                    If (resultvalue Is Nothing) Then
                        ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString, the
                        ' string "False", when absent. An absent element therefore overwrites any
                        ' earlier value of these three fields with "False".
                        supportFunction.SipAdapter = Boolean.FalseString
                    Else
                        supportFunction.SipAdapter = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/Ifax/text()")
                    If (resultvalue Is Nothing) Then
                        supportFunction.Ifax = Boolean.FalseString
                    Else
                        supportFunction.Ifax = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                    If (resultvalue Is Nothing) Then
                        supportFunction.IpAddressFax = Boolean.FalseString
                    Else
                        supportFunction.IpAddressFax = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                    ' From UsbHostBoard onward, an absent element leaves the caller's existing
                    ' value untouched instead of writing a default. Values set by an earlier call
                    ' or by the caller can therefore survive.
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.UsbHostBoard = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/Dsc/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.Dsc = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.Bluetooth = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.Dsc2 = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.FtpPrinterFunc = resultvalue.Value
                    End If

                    '▼初期化機能のカスタムドキュメントモード対応
                    resultvalue = doc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.CustomDocumentMode = resultvalue.Value
                    End If
                    '▲初期化機能のカスタムドキュメントモード対応

                    resultvalue = doc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.DsBoard = resultvalue.Value
                    End If
                    resultvalue = doc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.AllowIPFilterSetting = resultvalue.Value
                    End If

                    'スリープタイマ延長拡張対応
                    resultvalue = doc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.PowerSaveTimeUpperLimitChange = resultvalue.Value
                    End If

                    ' TxReportImageAttach ムダトナーの差分対応(アラート・ジャーナル・送信レポート添付機能)
                    resultvalue = doc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.TxReportImageAttach = resultvalue.Value
                    End If

                    'スライドパネルの拡張の対応
                    resultvalue = doc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                    If (resultvalue IsNot Nothing) Then
                        supportFunction.SlidePanel = resultvalue.Value
                    End If

                    Return True
                End If
            Catch ex As Exception
                ' Any error from the required reads lands here, and the function ends with False.
                resultvalue = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Deserializes the first ExtensionFunction element as a whole into a new
        ''' CExtensionFunction, replaces the caller's reference with it and returns True. The
        ''' element's OuterXml is fed to XmlSerializer, so its name and namespace must match the
        ''' root the serializer expects for that type, or Deserialize throws.
        ''' </summary>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As ccl.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim obj As Object
            Dim serializer As XmlSerializer
            Dim resultvalue As XmlNode
            ' The search runs before the Try. When no ExtensionFunction exists, the If is skipped
            ' and the function ends without a Return, giving False and leaving the caller's
            ' reference as it was.
            resultvalue = doc.SelectSingleNode("//ExtensionFunction")
            Try
                If ((resultvalue IsNot Nothing)) Then
                    serializer = New XmlSerializer(GetType(ccl.Device.AdminSetting.DetailInfo.CExtensionFunction))
                    ' A deserialize error is caught and also ends with False. The locals cleared
                    ' in the Catch do not affect the caller's object.
                    obj = serializer.Deserialize(New StringReader(resultvalue.OuterXml))
                    If Not (obj Is Nothing) Then
                        extensionFunction = CType(obj, ccl.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    End If
                    Return False
                End If
            Catch ex As Exception
                obj = Nothing
                serializer = Nothing
                resultvalue = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Updates the caller's send-job settings from up to five sections: JobCommonConfiguration,
        ''' FaxConfiguration, PrintConfiguration, ScanConfiguration and SendConfiguration. Each
        ''' section is optional, is deserialized whole with XmlSerializer, and is assigned over the
        ''' old object. There is no Try, so a parse or deserialize error propagates to the caller,
        ''' possibly after earlier sections were already replaced. A missing section keeps its
        ''' current object.
        ''' </summary>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As ccl.Device.Address.Parameter.CSendJobInf) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Dim serializer As XmlSerializer
            Dim obj As Object

            '共通設定
            resultvalue = doc.SelectSingleNode("//JobCommonConfiguration")
            If (resultvalue IsNot Nothing) Then
                SendJobInf.JobCommonConfiguration.SetDefault()
                serializer = New XmlSerializer(GetType(ccl.Device.Address.Parameter.CJobCommonConfiguration))
                obj = serializer.Deserialize(New StringReader(resultvalue.OuterXml))
                If (obj IsNot Nothing) Then
                    SendJobInf.JobCommonConfiguration = CType(obj, ccl.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    Return False
                End If
            End If


            'Fax
            resultvalue = doc.SelectSingleNode("//FaxConfiguration")
            ' The sections run in a fixed order. A False return from a later section leaves every
            ' earlier section already replaced, so a caller cannot treat False as meaning nothing
            ' changed.
            If (resultvalue IsNot Nothing) Then
                SendJobInf.FaxConfiguration.SetDefault()
                serializer = New XmlSerializer(GetType(ccl.Device.Address.Parameter.CFaxConfiguration))
                obj = serializer.Deserialize(New StringReader(resultvalue.OuterXml))

                If (obj IsNot Nothing) Then
                    SendJobInf.FaxConfiguration = CType(obj, ccl.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            End If


            ' Print

            resultvalue = doc.SelectSingleNode("//PrintConfiguration")
            If (resultvalue IsNot Nothing) Then



                ' Print, like Send below, has no SetDefault step before its deserialized object is
                ' assigned.
                serializer = New XmlSerializer(GetType(ccl.Device.Address.Parameter.CPrintConfiguration))
                obj = serializer.Deserialize(New StringReader(resultvalue.OuterXml))

                If (obj IsNot Nothing) Then
                    SendJobInf.PrintConfiguration = CType(obj, ccl.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            End If


            ' Scan
            resultvalue = doc.SelectSingleNode("//ScanConfiguration")

            If (resultvalue IsNot Nothing) Then
                SendJobInf.ScanConfiguration.SetDefault()
                serializer = New XmlSerializer(GetType(ccl.Device.Address.Parameter.CScanConfiguration))
                obj = serializer.Deserialize(New StringReader(resultvalue.OuterXml))
                If (obj IsNot Nothing) Then
                    SendJobInf.ScanConfiguration = CType(obj, ccl.Device.Address.Parameter.CScanConfiguration)
                    ' The thick, negative/positive reverse and no-image-area erase flags are
                    ' forced off after deserialization, whatever the message held. These three
                    ' values therefore never come from the XML here.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            End If

            ' Send
            resultvalue = doc.SelectSingleNode("//SendConfiguration")
            If (resultvalue IsNot Nothing) Then


                serializer = New XmlSerializer(GetType(ccl.Device.Address.Parameter.CSendConfiguration))
                obj = serializer.Deserialize(New StringReader(resultvalue.OuterXml))
                If (obj IsNot Nothing) Then
                    SendJobInf.SendConfiguration = CType(obj, ccl.Device.Address.Parameter.CSendConfiguration)
                    ' Send is the last section, so returning True here gives the same outcome as
                    ' the final Return.
                    Return True
                Else
                    Return False
                End If
            End If

            ' Also reached when none of the five sections is present, in which case nothing in
            ' SendJobInf changes.
            Return True

        End Function

        ''' <summary>
        ''' Deserializes the first Option element into a CLoadingOption and replaces the caller's
        ''' reference. It returns False when Option is absent. It returns True when Option is
        ''' present, even if Deserialize gives Nothing and the reference is left as it was.
        ''' </summary>
        Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As ccl.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultvalue As XmlNode
            Try
                ' //Option matches a no-namespace element named Option at any depth, so the first
                ' such element in document order is used wherever it sits.
                resultvalue = doc.SelectSingleNode("//Option")
                If (resultvalue Is Nothing) Then
                    Return False
                Else
                    Dim serializer As XmlSerializer = New XmlSerializer(GetType(ccl.Device.AdminSetting.DetailInfo.CLoadingOption))
                    Dim obj As Object = serializer.Deserialize(New StringReader(resultvalue.OuterXml))
                    If (obj IsNot Nothing) Then
                        LoadingOption = CType(obj, ccl.Device.AdminSetting.DetailInfo.CLoadingOption)
                    End If
                    Return True
                End If
            Catch ex As Exception
                ' A deserialize or other error lands here, and the function ends with False
                ' without changing the caller's reference.
                resultvalue = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Appends the inner XML of each Api element under ApiList to the caller's collection in
        ''' document order and returns True. It returns False when there is no ApiList. The list is
        ''' not cleared first, so repeated calls accumulate, and an ApiList with no Api children
        ''' still returns True with nothing added.
        ''' </summary>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As StringCollection) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultnode As XmlNode
            Dim resultvalue As XmlNodeList
            Try
                resultnode = doc.SelectSingleNode("//ApiList")
                If (resultnode Is Nothing) Then
                    Return False
                Else
                    ' This selects Api elements under every ApiList in the message, not just the
                    ' first one tested above. Two ApiList elements with two Api each add four
                    ' strings.
                    resultvalue = doc.SelectNodes("//ApiList/Api")
                    For Each node As XmlNode In resultvalue
                        ' InnerXml keeps any child markup and entity escapes as raw text, for
                        ' example "a&amp;b" stays escaped.
                        messageList.Add(node.InnerXml)
                    Next node
                    Return True
                End If

            Catch ex As Exception
                ' An error while adding, such as a collection passed as Nothing when at least one
                ' Api exists, is caught, and the function ends with False.
                resultnode = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Merges per-type counters from each AuthCounter element into the user list. htuserList
        ''' maps an AuthNo string to an index in userLst, and only users found there are changed.
        ''' The result is the number of AuthCounter elements, matched or not, or 0 when
        ''' AuthCounterList is absent. It is also 0 on any error, even though users handled before
        ''' the error keep their new lists. For example, three AuthCounter elements of which two
        ''' have keys in the table update two users and return 3.
        ''' </summary>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As ccl.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim resultnode As XmlNode
            Dim resultvalue As XmlNodeList
            Dim resultvalue2 As XmlNode
            Dim subCnt As Integer
            Dim authcounter As ccl.Device.UserAuth.Parameter.CAuthCounter
            Dim counter As ccl.Device.UserAuth.Parameter.CTypeCounter
            Dim ilist As Integer
            Dim rtn As Integer
            Dim authno As String
            Dim blnFound As Boolean

            Try
                ' Presence is tested with the first AuthCounterList, but the next query takes
                ' AuthCounter elements under every AuthCounterList.
                resultnode = doc.SelectSingleNode("//AuthCounterList")
                If (resultnode Is Nothing) Then
                    rtn = 0
                Else
                    resultvalue = doc.SelectNodes("//AuthCounterList/AuthCounter")
                    ' The AuthNo is read from this AuthCounter itself.
                    For Each node As XmlNode In resultvalue

                        ' A missing AuthNo child makes InnerText throw on Nothing, so the whole
                        ' call returns 0. The element text is used as the lookup key exactly as
                        ' written, without trimming.
                        authno = node.SelectSingleNode("AuthNo", nsmgr).InnerText

                        blnFound = False
                        blnFound = htuserList.Contains(authno)
                        If (blnFound = True) Then
                            ' The stored value is converted with CInt and used as an index into
                            ' userLst, so the table must hold indexes that are valid for this
                            ' list.
                            ilist = CInt(htuserList.Item(authno))

                            authcounter = userLst(ilist).AuthCounter
                            ' This checks that this AuthCounter has a TotalCounterList.
                            resultnode = node.SelectSingleNode("TotalCounterList")
                            If (resultnode IsNot Nothing) Then
                                ' Each counter list present in the message is replaced by a new,
                                ' empty collection before filling, so old entries of that kind are
                                ' dropped. A list absent from the message keeps its old entries.
                                authcounter.TotalCounterList = Nothing
                                authcounter.TotalCounterList = New ccl.Device.UserAuth.Parameter.CTypeCounterCollection
                                ' The TotalCounterList is this AuthCounter's own.
                                resultvalue2 = resultnode
                                subCnt = 0
                                ' Iterating an XmlNode walks its child nodes. A child without a
                                ' Type element is skipped. One with Type but no Count throws on
                                ' Nothing and ends the call with 0.
                                For Each node2 As XmlNode In resultvalue2
                                    If (node2.SelectSingleNode("Type") Is Nothing) Then
                                    Else
                                        counter = New ccl.Device.UserAuth.Parameter.CTypeCounter
                                        ' Type and Count are copied from the raw InnerText of the
                                        ' child elements, with no trimming or check here.
                                        counter.CounterType = node2.SelectSingleNode("Type").InnerText
                                        counter.Count = node2.SelectSingleNode("Count").InnerText
                                        authcounter.TotalCounterList.Add(counter)
                                        subCnt += 1
                                    End If

                                Next node2
                            End If
                            ' The Copy, Print and ScanFax counter lists follow the same
                            ' replace-then-fill steps as TotalCounterList, each only when its
                            ' element is present.
                            resultnode = node.SelectSingleNode("CopyCounterList")
                            If (resultnode IsNot Nothing) Then
                                authcounter.CopyCounterList = Nothing
                                authcounter.CopyCounterList = New ccl.Device.UserAuth.Parameter.CTypeCounterCollection
                                resultvalue2 = resultnode
                                subCnt = 0
                                For Each node2 As XmlNode In resultvalue2
                                    If (node2.SelectSingleNode("Type") Is Nothing) Then
                                    Else
                                        counter = New ccl.Device.UserAuth.Parameter.CTypeCounter
                                        counter.CounterType = node2.SelectSingleNode("Type").InnerText
                                        counter.Count = node2.SelectSingleNode("Count").InnerText
                                        authcounter.CopyCounterList.Add(counter)
                                        subCnt += 1
                                    End If
                                Next node2
                            End If

                            resultnode = node.SelectSingleNode("PrintCounterList")
                            If (resultnode IsNot Nothing) Then
                                authcounter.PrintCounterList = Nothing
                                authcounter.PrintCounterList = New ccl.Device.UserAuth.Parameter.CTypeCounterCollection
                                resultvalue2 = resultnode
                                subCnt = 0
                                For Each node2 As XmlNode In resultvalue2
                                    If (node2.SelectSingleNode("Type") Is Nothing) Then
                                    Else
                                        counter = New ccl.Device.UserAuth.Parameter.CTypeCounter
                                        counter.CounterType = node2.SelectSingleNode("Type").InnerText
                                        counter.Count = node2.SelectSingleNode("Count").InnerText
                                        authcounter.PrintCounterList.Add(counter)
                                        subCnt += 1
                                    End If
                                Next node2
                            End If

                            resultnode = node.SelectSingleNode("ScanFaxCounterList")
                            If (resultnode IsNot Nothing) Then
                                authcounter.ScanFaxCounterList = Nothing
                                authcounter.ScanFaxCounterList = New ccl.Device.UserAuth.Parameter.CTypeCounterCollection
                                resultvalue2 = resultnode
                                subCnt = 0
                                For Each node2 As XmlNode In resultvalue2
                                    If (node2.SelectSingleNode("Type") Is Nothing) Then
                                    Else
                                        counter = New ccl.Device.UserAuth.Parameter.CTypeCounter
                                        counter.CounterType = node2.SelectSingleNode("Type").InnerText
                                        counter.Count = node2.SelectSingleNode("Count").InnerText
                                        authcounter.ScanFaxCounterList.Add(counter)
                                        subCnt += 1
                                    End If
                                Next node2
                            End If
                            authcounter = Nothing
                        End If
                    Next node
                    rtn = resultvalue.Count
                End If
            Catch ex As Exception
                resultnode = Nothing
                ' Any exception, whether from a missing child, a bad index or a failed conversion,
                ' gives 0. Users already updated keep their changes, so 0 does not mean nothing
                ' was written.
                Return 0
            End Try
            Return rtn
        End Function


#End Region

    End Class

End Namespace
