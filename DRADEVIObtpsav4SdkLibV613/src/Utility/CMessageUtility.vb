' Reads XML response messages from a device and turns them into strings, flags and data objects,
' or applies them to objects the caller passes in. Each shared method loads the text into a new
' XmlDocument with XmlResolver set to Nothing, so external DTDs and entities are not fetched. It
' then finds elements by local name anywhere in the tree with // XPath, and either reads their
' text or deserializes the subtree with XmlSerializer. Fault checks share one order: a Fault in
' the SOAP envelope namespace is tried first, then an unprefixed Fault. The address methods update
' the caller's CAbbrCollection in place by setting IsWriteFailDuringJobExecution on entries whose
' AbbrNo matches an ID from the response. Calls share no state apart from the constants.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address

Imports System.Xml

Namespace Utility
    ''' <summary>
    ''' メッセージ解析系クラス
    ''' </summary>
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Error code that marks an address as not written because a job was running. Both the
        ''' SetErrorCode values and the Fault ErrorDetails text are compared with it exactly and
        ''' case-sensitively.
        ''' </summary>
        Public Const GENERAL_DURING_JOB_EXIST As String = "GeneralDuringJobExist"

        ''' <summary>
        ''' SOAP 1.1 envelope namespace, bound to the "env" prefix so that //env:Fault finds a Fault
        ''' element qualified with it.
        ''' </summary>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

        ''' <summary>
        ''' 認証キーを解析します
        ''' </summary>
        ''' <param name="xmlMessage">対象となるXmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>認証キー</returns>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Returns the text of the first AuthKey element found anywhere in the message, or an
            ' empty string when there is no such element or it has no text node. An empty string
            ' therefore means both "absent" and "empty".
            Dim xml As System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim node As System.Xml.XmlNode = Nothing

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            ' LoadXml runs outside the Try, so malformed XML throws to the caller instead of
            ' yielding an empty string.
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' An unprefixed XPath name matches only elements with no namespace URI, so an
                ' AuthKey under a default namespace is not found. Only the first AuthKey in
                ' document order is read.
                node = xml.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function

        ''' <summary>
        ''' ロックキーを解析します
        ''' </summary>
        ''' <param name="xmlMessage">対象となるXmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>ロックキー</returns>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Same lookup as ExtractAuthKey, applied to the first LockKey element: its text is
            ' returned, or an empty string when the element or its text node is missing. Malformed
            ' XML throws.
            Dim xml As System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim node As System.Xml.XmlNode = Nothing

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Searches the whole document, not only the body, and uses the first match in
                ' document order.
                node = xml.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function


        ''' <summary>
        ''' Xmlメッセージを解析し、ACKであるかを確認します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <returns>判定結果</returns>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
            ' Treats a message as an acknowledgement exactly when it contains no Fault element in
            ' either form. For example, a body holding <env:Fault> gives False, and a body holding
            ' only result elements gives True.
            Dim xml As System.Xml.XmlDocument
            Dim fault As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            ' Parsing happens before the Try, so invalid XML throws instead of counting as a
            ' non-ACK.
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("env", NM_SOAP_ENV)
            fault = Nothing

            '正常のACK
            Try
                fault = xml.SelectSingleNode("//env:Fault", nsmgr)
                If fault Is Nothing Then
                    ' Fallback for responses whose Fault element carries no namespace. Both forms
                    ' count as a fault.
                    fault = xml.SelectSingleNode("//Fault")
                End If
                If fault Is Nothing Then Return True
                Return False
            Catch ex As Exception
                fault = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 認証プロセスを経た場合、実行後に取得できる機器管理番号を抽出します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>抽出結果</returns>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Returns the text of the first AuthNo element anywhere in the message, or an empty
            ' string when that element or its text is missing. Malformed XML throws, because
            ' parsing is outside the Try.
            Dim xml As System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim node As System.Xml.XmlNode = Nothing

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' The lookup is by unqualified name, so only an AuthNo with no namespace matches.
                node = xml.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function

        ''' <summary>
        ''' アドレス情報の機器管理番号を抽出します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>抽出結果</returns>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            ' Returns the first AbbrNo text in the message, or an empty string. When a response
            ' lists several addresses, only the first in document order is returned.
            Dim xml As System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim node As System.Xml.XmlNode = Nothing

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                ' Same rule as the other extractors: an AbbrNo under a default namespace is not
                ' matched.
                node = xml.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try

            If node Is Nothing Then
                Return ""
            End If

            Return node.Value
        End Function

        ''' <summary>
        ''' エラーレスポンスを解析して、エラー情報を抽出します
        ''' </summary>
        ''' <param name="xmlMessage">対象メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>抽出結果</returns>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault
            ' Builds a CFault from the response's Fault element. It returns Nothing when the
            ' message has no Fault, when the XML is malformed, or when any required child is
            ' missing.
            Dim xml As System.Xml.XmlDocument
            Dim fault As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager

            Dim retVal As New CFault

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            Try

                ' Unlike the extractors above, parsing is inside the Try here, so malformed input
                ' gives Nothing instead of an exception.
                xml.LoadXml(xmlMessage)
                nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)
                fault = xml.SelectSingleNode("//env:Fault", nsmgr)
                If fault Is Nothing Then fault = xml.SelectSingleNode("//Fault")
                ' A message without a fault gives Nothing, so a caller can use a Nothing result as
                ' "no error", just as it could use IsAck.
                If fault Is Nothing Then Return Nothing
                ' faultcode is required. If it is missing, .Value on Nothing throws, the Catch
                ' runs, and the whole result becomes Nothing.
                retVal.faultcode = fault.SelectSingleNode("faultcode/text()", nsmgr).Value
                ' faultstring is optional. When it is absent the property keeps whatever value a
                ' new CFault holds.
                If fault.SelectSingleNode("faultstring/text()", nsmgr) IsNot Nothing Then
                    retVal.faultstring = fault.SelectSingleNode("faultstring/text()", nsmgr).Value
                End If
                ' Result must be in the message namespace (the m prefix), while detail and the
                ' Result children are unqualified. ResultInfo, FaultRequest and ErrorDetails are
                ' all required: if any one is missing, the Catch runs and the result is Nothing.
                retVal.detail.Result.ResultInfo = fault.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value
                retVal.detail.Result.FaultRequest = fault.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value
                retVal.detail.Result.ErrorDetails = fault.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value
                ' ErrorDescription is the only optional field inside Result.
                If fault.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) IsNot Nothing Then
                    retVal.detail.Result.ErrorDescription = fault.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
                End If
                Return retVal
            Catch ex As Exception
                fault = Nothing
                retVal = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 使用中のアドレスを登録情報に付加します
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByVal xmlMessage As String, _
                                                                     ByVal MessageNamespace As String, _
                                                                     ByRef abbrList As CAbbrCollection) As Boolean


            ' Flags addresses that a package write rejected because a job was running. It returns
            ' True only when the number of flagged list entries equals the number of SetErrorCode
            ' elements.
            Dim setErrorCodeNodes As XmlNodeList
            Dim xml As System.Xml.XmlDocument
            Dim fault As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim retVal As New CFault
            Dim errorCount As Integer

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing

            Try
                errorCount = 0
                Dim i As Integer

                xml.LoadXml(xmlMessage)
                nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)

                fault = xml.SelectSingleNode("//env:Fault", nsmgr)
                If fault Is Nothing Then fault = xml.SelectSingleNode("//Fault")
                ' Without a Fault nothing is flagged and the result is False, even if SetErrorCode
                ' elements are present.
                If fault Is Nothing Then Return False

                ' SetErrorCode elements are collected from the whole document, not only from
                ' inside the Fault that was found.
                setErrorCodeNodes = xml.SelectNodes("//SetErrorCode")

                For Each node As XmlNode In setErrorCodeNodes

                    Dim errorInfo = New Data.CSetErrorInfo()

                    ' Each node's own markup is handed to SetErrorInfo with a fresh errorInfo, and
                    ' the SetErrorCode and ID read next come from that object.
                    SetErrorInfo(node.OuterXml, MessageNamespace, errorInfo)

                    ' Only the job-running code flags anything. Any other code leaves the list
                    ' alone but still counts toward the node total.
                    If errorInfo.SetErrorCode = GENERAL_DURING_JOB_EXIST Then
                        ' The loop is one-based with i - 1 as the index, so it covers indexes 0 to
                        ' Count - 1. An empty list does no iterations.
                        For i = 1 To abbrList.Count
                            ' Every matching entry is flagged, not only the first, and each match
                            ' adds one to errorCount.
                            If abbrList(i - 1).AbbrNo = errorInfo.ID Then
                                abbrList(i - 1).IsWriteFailDuringJobExecution = True

                                errorCount = errorCount + 1
                            End If
                        Next
                    End If
                Next
                ' Example: three SetErrorCode nodes, two with the job-running code and each
                ' matching one entry, give errorCount 2, not 3, so the result is False. A Fault
                ' with no SetErrorCode nodes gives 0 = 0, so the result is True. One ID matching
                ' two entries can push the count above the number of codes that actually carried
                ' the job-running value.
                If setErrorCodeNodes.Count = errorCount Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                fault = Nothing
                Return False
            End Try


        End Function

        ''' <summary>
        ''' エラーレスポンスを解析して、エラー情報を抽出します
        ''' </summary>
        ''' <param name="xmlMessage">対象メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="abbrList">登録アドレス情報の配列</param>
        ''' <returns>抽出結果</returns>
        Public Shared Function GetFailedAbbrForAll(ByVal xmlMessage As String _
                                                , ByVal MessageNamespace As String _
                                                , ByRef abbrList As CAbbrCollection) As CFault
            ' Flags every list entry whose AbbrNo matches an Abbr listed under AbbrNgList. Every
            ' path returns Nothing, so only the side effect on abbrList carries information.
            Dim xml As System.Xml.XmlDocument
            Dim fault As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager

            Dim retVal As New CFault
            Dim abbrNgList As XmlNodeList
            Dim abbrNgNo As Integer

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing


            Try


                xml.LoadXml(xmlMessage)
                nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Dim abbrNo As Integer
                Dim i As Integer

                ' No Fault check is made: an AbbrNgList anywhere in the message is enough, and
                ' only the first one found is used.
                fault = xml.SelectSingleNode("//AbbrNgList")

                If fault Is Nothing Then Return Nothing

                ' Only direct Abbr children of AbbrNgList are read.
                abbrNgList = fault.SelectNodes("Abbr")

                If abbrNgList Is Nothing = False Then
                    For Each node As XmlNode In abbrNgList
                        ' Each Abbr must have AbbrNo text. If one does not, the exception ends all
                        ' further processing, but entries flagged earlier keep their flags.
                        Dim abbrNoStr As String = node.SelectSingleNode("AbbrNo/text()").Value
                        ' Numbers are compared, not strings. A response value of "007" therefore
                        ' matches a list entry "7".
                        abbrNgNo = Integer.Parse(abbrNoStr)
                        For i = 0 To abbrList.Count - 1
                            ' Each list entry's AbbrNo is parsed once for every rejected Abbr. A
                            ' non-numeric or empty AbbrNo in the list throws and stops the
                            ' remaining work.
                            abbrNo = Integer.Parse(abbrList.Item(i).AbbrNo)
                            If abbrNgNo = abbrNo Then
                                abbrList.Item(i).IsWriteFailDuringJobExecution = True
                            End If
                        Next
                    Next
                End If


            Catch ex As Exception
                fault = Nothing
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' エラーレスポンスを解析して、エラー情報を抽出します
        ''' </summary>
        ''' <param name="xmlMessage">対象メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="abbrList">登録アドレス情報の配列</param>
        ''' <returns>抽出結果</returns>
        Public Shared Function SetWriteFailedStatusForAbbr(ByVal xmlMessage As String _
                                                           , ByVal MessageNamespace As String _
                                                           , ByRef abbrList As CAbbrCollection _
                                                           , ByVal abbr As CAbbr) As Boolean
            ' Single-address form of the write check. When the Fault's ErrorDetails equals the
            ' job-running code, it flags the first list entry whose AbbrNo equals abbr.AbbrNo and
            ' returns True.
            Dim xml As System.Xml.XmlDocument
            Dim fault As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim retVal As New CFault

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing

            Try

                xml.LoadXml(xmlMessage)
                nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                nsmgr.AddNamespace("m", MessageNamespace)

                fault = xml.SelectSingleNode("//env:Fault", nsmgr)
                If fault Is Nothing Then fault = xml.SelectSingleNode("//Fault")
                ' With no Fault there is nothing to flag, so the result is False.
                If fault Is Nothing Then Return False
                ' detail/m:Result/ErrorDetails must exist. If it does not, the exception is caught
                ' and the method ends with False.
                retVal.detail.Result.ErrorDetails = fault.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value

                ' The comparison is exact, ordinal and case-sensitive. Any other ErrorDetails
                ' value leaves the list unchanged.
                If GENERAL_DURING_JOB_EXIST.Equals(retVal.detail.Result.ErrorDetails) Then
                    Dim i As Integer

                    ' The loop is one-based and indexes with i - 1. It stops at the first match,
                    ' so a duplicate AbbrNo later in the list is not flagged.
                    For i = 1 To abbrList.Count
                        If abbrList(i - 1).AbbrNo = abbr.AbbrNo Then
                            abbrList(i - 1).IsWriteFailDuringJobExecution = True
                            Return True
                        End If
                    Next i
                End If
            Catch ex As Exception
                fault = Nothing
            End Try
            ' The result is False when there is no fault, when the error is different, when no
            ' entry matches, or when an exception occurs.
            Return False
        End Function


        ''' <summary>
        ''' エラーレスポンスから取得したエラー情報から、登録情報を更新します
        ''' </summary>
        Public Shared Function SetWriteFailedStatusForAbbrForPackage(ByRef abbrList As CAbbrCollection _
                                                                     , ByVal errErrorInfo As Utility.Message.CSetErrorInfo) As Boolean

            ' Applies one already parsed error entry to the list, without reading any XML. Its
            ' CSetErrorInfo comes from Utility.Message, a different type from the
            ' Data.CSetErrorInfo used by the message-based overload.
            Try

                Dim i As Integer

                ' This loop is zero-based, unlike the one-based loops in the other address
                ' methods.
                For i = 0 To abbrList.Count - 1
                    If abbrList(i).AbbrNo = errErrorInfo.ID Then
                        ' The flag is set only for the job-running code. An entry with a matching
                        ' ID but another code is still found, and the method returns True.
                        If GENERAL_DURING_JOB_EXIST.Equals(errErrorInfo.SetErrorCode) Then
                            abbrList(i).IsWriteFailDuringJobExecution = True
                        End If
                        ' True means "an entry with this ID exists", not "the entry was flagged".
                        ' Only the first entry with the ID is looked at.
                        Return True
                    End If
                Next
            Catch ex As Exception
                Return False
            End Try
            Return False
        End Function


        ''' <summary>
        ''' Xmlメッセージを解析し、サポート機能情報を生成します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="supportFunction">サポート機能情報オブジェクト</param>
        ''' <returns>判定結果</returns>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                                  , ByRef supportFunction As DataObjectV613.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean
            ' Copies capability values from the first SupportFunction element onto the object
            ' passed in. It returns True when the element is present and all required fields were
            ' read.
            Dim xml As System.Xml.XmlDocument
            Dim node As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            ' Parsing is outside the Try, so malformed XML throws to the caller.
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                node = xml.SelectSingleNode("//SupportFunction")
                If node Is Nothing Then Return False
                ' These eight fields are required. If any is missing, .Value on Nothing throws and
                ' the method returns False, and fields assigned before it keep their new values.
                supportFunction.CopyInfo = xml.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = xml.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = xml.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = xml.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = xml.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = xml.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = xml.SelectSingleNode("//SupportFunction/Fax4/text()").Value
                supportFunction.MfpEquipModel = xml.SelectSingleNode("//SupportFunction/MfpEquipModel/text()").Value

                ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString ("False")
                ' when they are absent, so after a successful call they are never left unset.
                node = xml.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If node Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If

                ' From here on each field is optional. An absent element leaves the property as it
                ' was on the object passed in, so stale values from a reused object remain.
                node = xml.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If Not (node Is Nothing) Then
                    supportFunction.UsbHostBoard = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/Dsc/text()")
                If Not (node Is Nothing) Then
                    supportFunction.Dsc = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If Not (node Is Nothing) Then
                    supportFunction.Bluetooth = node.Value
                End If

                ' Each AppOption value is written through supportFunction.AppOption, which must
                ' already hold an object. If it holds Nothing, the Catch turns the call into a
                ' False result.
                node = xml.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AppOption.BizhubRA = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AppOption.SearchLdap = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AppOption.UbiquitousClient = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AppOption.UbiquitousStorage = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AppOption.FileTypeNoLicence = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AppOption.UserControlCnt = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If Not (node Is Nothing) Then
                    supportFunction.Dsc2 = node.Value
                End If


                node = xml.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If Not (node Is Nothing) Then
                    supportFunction.FtpPrinterFunc = node.Value
                End If


                node = xml.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If Not (node Is Nothing) Then
                    supportFunction.CustomDocumentMode = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If Not (node Is Nothing) Then
                    supportFunction.DsBoard = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If Not (node Is Nothing) Then
                    supportFunction.AllowIPFilterSetting = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If Not (node Is Nothing) Then
                    supportFunction.PowerSaveTimeUpperLimitChange = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If Not (node Is Nothing) Then
                    supportFunction.TxReportImageAttach = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If Not (node Is Nothing) Then
                    supportFunction.SlidePanel = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/TouchPanel/text()")
                If Not (node Is Nothing) Then
                    supportFunction.TouchPanel = node.Value
                End If

                node = xml.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
                If Not (node Is Nothing) Then
                    supportFunction.LocalInterfaceKit = node.Value
                End If

                ' Every successful path ends here with True, no matter how many optional fields
                ' were present.
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 拡張機能情報を解析します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="extensionFunction">拡張機能情報</param>
        ''' <returns>判定結果</returns>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                                    , ByRef extensionFunction As DataObjectV613.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
            ' Deserializes the first ExtensionFunction element into a new object and hands it back
            ' through the ByRef parameter. It returns True only when an object was produced.
            Dim xml As System.Xml.XmlDocument
            Dim node As System.Xml.XmlNode
            Dim obj As Object = Nothing
            Dim xs As System.Xml.Serialization.XmlSerializer = Nothing
            Dim nsmgr As System.Xml.XmlNamespaceManager

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            ' Parsing and the lookup happen before the Try, so malformed XML throws instead of
            ' returning False.
            node = xml.SelectSingleNode("//ExtensionFunction")

            Try

                ' With no ExtensionFunction element, no branch returns and the method ends with
                ' False. The caller's object is then left as it was.
                If Not (node Is Nothing) Then
                    xs = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.DetailInfo.CExtensionFunction))
                    ' The element's own markup is deserialized. If its root name or namespace does
                    ' not fit the type's XML mapping, Deserialize throws, and the call ends with
                    ' False.
                    obj = xs.Deserialize(New System.IO.StringReader(node.OuterXml))

                    If Not (obj Is Nothing) Then
                        ' The caller's variable is given the new object, replacing the existing
                        ' one instead of filling it in.
                        extensionFunction = DirectCast(obj, DataObjectV613.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                obj = Nothing
                xs = Nothing
                node = Nothing
                xml = Nothing
            End Try
        End Function

       
        ''' <summary>
        ''' 送信ジョブのデフォルト送信条件を解析します(電話帳より)
        ''' </summary>
        ''' <param name="xmlMessage">対象となるXmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="SendJobInf">送信条件</param>
        ''' <returns>解析結果</returns>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String _
                                                                  , ByVal MessageNamespace As String _
                                                                  , ByRef SendJobInf As DataObjectV613.Device.Address.Parameter.CSendJobInf) As Boolean
            ' Replaces each send-job section in SendJobInf that appears in the message, working in
            ' a fixed order: common, fax, print, scan, send. Sections missing from the message
            ' keep their current objects. There is no Try, so parse or deserialization exceptions
            ' reach the caller.
            Dim XmlDoc As System.Xml.XmlDocument
            Dim XmlNode As System.Xml.XmlNode
            Dim obj As Object = Nothing
            Dim xs As System.Xml.Serialization.XmlSerializer
            Dim nsmgr As System.Xml.XmlNamespaceManager

            XmlDoc = New System.Xml.XmlDocument
            XmlDoc.XmlResolver = Nothing
            XmlDoc.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(XmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            '共通設定ノードを取得
            XmlNode = XmlDoc.SelectSingleNode("//JobCommonConfiguration")
            If Not (XmlNode Is Nothing) Then
                ' SetDefault runs on the object SendJobInf holds now, and the deserialized object
                ' then takes its place. The Print and Send sections skip this step.
                SendJobInf.JobCommonConfiguration.SetDefault()

                xs = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.Address.Parameter.CJobCommonConfiguration))
                obj = xs.Deserialize(New System.IO.StringReader(XmlNode.OuterXml))

                If Not (obj Is Nothing) Then
                    SendJobInf.JobCommonConfiguration = DirectCast(obj, DataObjectV613.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    ' Returning False here leaves every section handled earlier in this call
                    ' already replaced, so SendJobInf can be only partly updated.
                    Return False
                End If
            Else
                '共通設定ノードはNothing
            End If

            'FAX設定を取得
            XmlNode = XmlDoc.SelectSingleNode("//FaxConfiguration")
            If Not (XmlNode Is Nothing) Then
                SendJobInf.FaxConfiguration.SetDefault()

                xs = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.Address.Parameter.CFaxConfiguration))
                obj = xs.Deserialize(New System.IO.StringReader(XmlNode.OuterXml))

                If Not (obj Is Nothing) Then
                    SendJobInf.FaxConfiguration = DirectCast(obj, DataObjectV613.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            Else
                'Fax設定はNothing
            End If

            'PRINT設定を取得
            XmlNode = XmlDoc.SelectSingleNode("//PrintConfiguration")
            If Not (XmlNode Is Nothing) Then

                xs = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.Address.Parameter.CPrintConfiguration))
                obj = xs.Deserialize(New System.IO.StringReader(XmlNode.OuterXml))

                If Not (obj Is Nothing) Then
                    SendJobInf.PrintConfiguration = DirectCast(obj, DataObjectV613.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            Else
                'PRINT設定はNothing
            End If


            'SCAN設定を取得
            XmlNode = XmlDoc.SelectSingleNode("//ScanConfiguration")
            If Not (XmlNode Is Nothing) Then
                SendJobInf.ScanConfiguration.SetDefault()

                xs = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.Address.Parameter.CScanConfiguration))
                obj = xs.Deserialize(New System.IO.StringReader(XmlNode.OuterXml))

                If Not (obj Is Nothing) Then
                    SendJobInf.ScanConfiguration = DirectCast(obj, DataObjectV613.Device.Address.Parameter.CScanConfiguration)
                    ' These three scan flags are forced to False after deserialization, whatever
                    ' the message says.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            Else
                'SCAN設定はNothing
            End If

            'SEND設定を取得
            XmlNode = XmlDoc.SelectSingleNode("//SendConfiguration")
            If Not (XmlNode Is Nothing) Then

                xs = New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.Address.Parameter.CSendConfiguration))
                obj = xs.Deserialize(New System.IO.StringReader(XmlNode.OuterXml))

                If Not (obj Is Nothing) Then
                    SendJobInf.SendConfiguration = DirectCast(obj, DataObjectV613.Device.Address.Parameter.CSendConfiguration)
                    ' Send is the last section, so returning here skips nothing. A message
                    ' containing only SendConfiguration also gives True.
                    Return True
                Else
                    Return False
                End If
            Else
                'SEND設定はNothing
            End If

            ' Reached when SendConfiguration is absent. The result is True even if the message
            ' contained none of the five sections.
            Return True
        End Function

        ''' <summary>
        ''' オプション情報を解析します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="LoadingOption">オプション情報</param>
        ''' <returns>判定結果</returns>
        Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                         , ByRef LoadingOption As DataObjectV613.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean
            ' Deserializes the first Option element into a CLoadingOption and passes it back by
            ' reference. It returns False when the element is missing or when deserialization
            ' throws.
            Dim xml As System.Xml.XmlDocument
            Dim node As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            ' LoadXml is outside the Try, so invalid XML throws to the caller.
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                node = xml.SelectSingleNode("//Option")
                If node Is Nothing Then Return False
                Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV613.Device.AdminSetting.DetailInfo.CLoadingOption))
                Dim obj As Object = xs.Deserialize(New System.IO.StringReader(node.OuterXml))
                ' If Deserialize gives Nothing, LoadingOption keeps its old object and the method
                ' still returns True.
                If Not (obj Is Nothing) Then
                    LoadingOption = DirectCast(obj, DataObjectV613.Device.AdminSetting.DetailInfo.CLoadingOption)
                End If
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
        End Function

        ''' <summary>
        ''' サポートするAPI一覧を解析します
        ''' </summary>
        ''' <param name="xmlMessage">Xmlメッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="messageList">messageList</param>
        ''' <returns>判定結果</returns>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String _
                                                 , ByRef messageList As Specialized.StringCollection) As Boolean
            ' Appends the markup of every Api element under any ApiList to the caller's
            ' collection. It returns False when the message has no ApiList element.
            Dim xml As System.Xml.XmlDocument
            Dim node As System.Xml.XmlNode
            Dim nsmgr As System.Xml.XmlNamespaceManager

            xml = New System.Xml.XmlDocument
            xml.XmlResolver = Nothing
            xml.LoadXml(xmlMessage)
            nsmgr = New System.Xml.XmlNamespaceManager(xml.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try

                node = xml.SelectSingleNode("//ApiList")
                If node Is Nothing Then Return False

                ' Api elements are taken from every ApiList in the document, in document order.
                ' Duplicates are kept.
                Dim nodes As XmlNodeList = xml.SelectNodes("//ApiList/Api")
                For Each msg As XmlNode In nodes
                    ' InnerXml keeps any child markup. For a text-only Api it is the escaped text,
                    ' so & appears as &amp;.
                    messageList.Add(msg.InnerXml)
                Next

                ' The collection is added to, not cleared, so calling again with the same
                ' collection appends a second copy. An ApiList with no Api children still gives
                ' True and adds nothing.
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
        End Function

    End Class
End Namespace
