' Shared helpers that parse an XML message string and pull values out of it by element name. They
' cover single text values (AuthKey, LockKey, AuthNo, AbbrNo), a check for a Fault element, a
' CFault built from a Fault, and caller-supplied objects filled either field by field or by
' handing one element's OuterXml to an XmlSerializer. Each method loads its own XmlDocument from
' the string it is given, so no state is shared and the methods may be called in any order on the
' same reply. Unprefixed XPath names match only elements in no namespace, while GetFault reaches
' Result through the prefix m bound to MessageNamespace.
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v4.DataConvert
Imports DRADEVIO.bt.psa.v4.DataObject.xsd
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.ManualDestinationSetting
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Collections.Specialized

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' SOAP 1.1 envelope namespace, bound to the prefix env in IsAck and GetFault. A Fault in
        ''' that namespace is found before the search falls back to an unqualified Fault.
        ''' </summary>
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

        ''' <summary>
        ''' Returns the first text node of the first AuthKey element in document order, or an empty
        ''' string when there is none. Malformed XML is not caught here, so LoadXml's exception
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities referenced by the
            ' message.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim authKeyNode As XmlNode
            Try
                ' The leading // searches the whole document, so an AuthKey nested anywhere is
                ' accepted. text() selects only its first text child: for
                ' <AuthKey>ab<x/>cd</AuthKey> the result is "ab".
                authKeyNode = xmlDoc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                authKeyNode = Nothing
            End Try
            ' An absent AuthKey and an empty <AuthKey/> both end here, because an empty element
            ' has no text node, so callers cannot tell the two apart.
            If authKeyNode Is Nothing Then
                Return ""
            End If
            Return authKeyNode.Value
        End Function

        ''' <summary>
        ''' Same lookup as ExtractAuthKey but for LockKey: first text node of the first LockKey
        ''' anywhere in the message, empty string if none, and a parse error is thrown to the
        ''' caller.
        ''' </summary>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim lockKeyNode As XmlNode
            Try
                lockKeyNode = xmlDoc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                lockKeyNode = Nothing
            End Try
            If lockKeyNode Is Nothing Then
                Return ""
            End If
            Return lockKeyNode.Value
        End Function

        ''' <summary>
        ''' True means no Fault element was found, neither in the SOAP envelope namespace nor
        ''' unqualified. Example: a reply containing &lt;soap:Fault&gt; under that namespace gives
        ''' False, and a reply with only a result body gives True. A parse error throws, while an
        ''' error during the search yields False.
        ''' </summary>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("env", NM_SOAP_ENV)
            Dim faultNode As XmlNode
            Try
                faultNode = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)
                If faultNode Is Nothing Then
                    ' The fallback accepts a Fault element with no namespace, so replies that omit
                    ' the envelope namespace are still treated as faults.
                    faultNode = xmlDoc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                faultNode = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Returns the first AuthNo text found anywhere in the message, or an empty string when the
        ''' element is missing or empty. Parsing errors are thrown to the caller.
        ''' </summary>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim authNoNode As XmlNode
            Try
                authNoNode = xmlDoc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                authNoNode = Nothing
            End Try
            If authNoNode Is Nothing Then
                Return ""
            End If
            Return authNoNode.Value
        End Function

        ''' <summary>
        ''' Returns the first AbbrNo text found anywhere in the message, or an empty string when the
        ''' element is missing or empty. Parsing errors are thrown to the caller.
        ''' </summary>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim abbrNoNode As XmlNode
            Try
                abbrNoNode = xmlDoc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                abbrNoNode = Nothing
            End Try
            If abbrNoNode Is Nothing Then
                Return ""
            End If
            Return abbrNoNode.Value
        End Function

        ''' <summary>
        ''' Builds a CFault from the first Fault element, or returns Nothing when there is no Fault.
        ''' Unlike the other readers, parsing happens inside the Try, so malformed XML also yields
        ''' Nothing instead of an exception.
        ''' </summary>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Data.CFault
            Dim fault As New Data.CFault
            Dim nsmgr As XmlNamespaceManager
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            Dim faultNode As XmlNode
            Try
                xmlDoc.LoadXml(xmlMessage)
                nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("env", NM_SOAP_ENV)
                ' Only Result is qualified with the message namespace; faultcode, faultstring,
                ' detail and Result's children are matched as unqualified names.
                nsmgr.AddNamespace("m", MessageNamespace)
                faultNode = xmlDoc.SelectSingleNode("//env:Fault", nsmgr)
                If faultNode Is Nothing Then
                    ' An unqualified Fault found here passes the check below, and the later
                    ' paths are read from the Fault found.
                    faultNode = xmlDoc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return Nothing
                End If
                ' faultcode is required: if it is missing, .Value on Nothing throws and the Catch
                ' returns Nothing rather than a partly filled fault.
                fault.faultcode = faultNode.SelectSingleNode("faultcode/text()", nsmgr).Value
                ' faultstring is optional; when absent, the field keeps whatever value the new
                ' CFault started with.
                If faultNode.SelectSingleNode("faultstring/text()", nsmgr) IsNot Nothing Then
                    fault.faultstring = faultNode.SelectSingleNode("faultstring/text()", nsmgr).Value
                End If
                ' ResultInfo, FaultRequest and ErrorDetails are all required under
                ' detail/m:Result, and a missing one makes the whole call return Nothing.
                ' ErrorDescription below is the only optional entry in detail.
                fault.detail.Result.ResultInfo = faultNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value
                fault.detail.Result.FaultRequest = faultNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value
                fault.detail.Result.ErrorDetails = faultNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value
                If faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) IsNot Nothing Then
                    fault.detail.Result.ErrorDescription = faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
                End If
                Return fault
            Catch ex As Exception
                faultNode = Nothing
                ' Returning Nothing here means a reply with no Fault, unparsable XML and a Fault
                ' missing a required entry all look the same to the caller.
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Fills the caller's existing supportFunction object from the SupportFunction element and
        ''' returns True. Returns False when the element is absent or any step throws. The object
        ''' must already exist, since only its properties are assigned. A malformed message throws
        ''' from LoadXml.
        ''' </summary>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef supportFunction As DataObjectV515s.Device.AdminSetting.DetailInfo.CSupportFunction _
            ) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim supportNode As XmlNode
            Try
                ' Only the existence of some SupportFunction is checked. The field paths below
                ' each search the whole document, so with several SupportFunction elements each
                ' field comes from the first one that has it.
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction")
                If supportNode Is Nothing Then
                    Return False
                End If
                ' Copy, Print, Scan, Fax and Fax2 are required. If one is missing, .Value on
                ' Nothing throws, the Catch makes the call return False, and fields already
                ' assigned before the missing one stay changed.
                supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If supportNode Is Nothing Then
                    ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString ("False")
                    ' when absent. Example: a message with only the five required fields sets all
                    ' three to "False".
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If supportNode Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If supportNode Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                ' UsbHostBoard, Dsc, Bluetooth, Dsc2 and CustomDocumentMode differ from the three
                ' fields above: when absent, they keep the values the caller's object already had.
                If supportNode IsNot Nothing Then
                    supportFunction.UsbHostBoard = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If supportNode IsNot Nothing Then
                    supportFunction.Dsc = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If supportNode IsNot Nothing Then
                    supportFunction.Bluetooth = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If supportNode IsNot Nothing Then
                    supportFunction.Dsc2 = supportNode.Value
                End If
                supportNode = xmlDoc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If supportNode IsNot Nothing Then
                    supportFunction.CustomDocumentMode = supportNode.Value
                End If
                Return True
            Catch ex As Exception
                ' Execution falls through to Return False, leaving any fields set before the
                ' exception in place.
                supportNode = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' 機器情報を取得する
        ''' </summary>
        ''' <param name="xmlMessage">取得したい機器情報が含まれているxmlMessage</param>
        ''' <param name="MessageNamespace">対象のMessageNamespace</param>
        ''' <param name="extensionFunction">セットする機器情報オブジェクト</param>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As DataObjectV515s.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
            ' Replaces the caller's reference with a new CExtensionFunction deserialized from the
            ' first ExtensionFunction element. The XML comment above describes the parameters.
            ' Returns False when the element is missing or deserialization throws; in both cases
            ' the caller's reference is left untouched. Parse errors from LoadXml are thrown.
            Dim obj As Object
            Dim xs As XmlSerializer
            Dim XmlDoc As New XmlDocument
            XmlDoc.XmlResolver = Nothing
            XmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(XmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            '
            'ExtensionFunction部分取得
            '
            Dim extensionFunctionNode As XmlNode = XmlDoc.SelectSingleNode("//ExtensionFunction")
            Try
                If extensionFunctionNode IsNot Nothing Then
                    ' A new XmlSerializer is built for each call. The serializer must accept
                    ' ExtensionFunction as the root element of the fragment, or Deserialize throws
                    ' and the call returns False.
                    xs = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.DetailInfo.CExtensionFunction))

                    ' Only the element's OuterXml is deserialized, so the rest of the message has
                    ' no effect on the result.
                    obj = xs.Deserialize(New System.IO.StringReader(extensionFunctionNode.OuterXml))
                    If obj IsNot Nothing Then
                        ' The ByRef parameter receives a new instance; any properties of the
                        ' object the caller passed in are not carried over.
                        extensionFunction = CType(obj, DataObjectV515s.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                ' These assignments only clear locals. Control continues to the final Return
                ' False.
                obj = Nothing
                xs = Nothing
                extensionFunctionNode = Nothing
                XmlDoc = Nothing
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Updates up to five sections of SendJobInf, in a fixed order, from the same-named
        ''' elements in the message: JobCommonConfiguration, FaxConfiguration, PrintConfiguration,
        ''' ScanConfiguration and SendConfiguration. A section whose element is absent keeps its
        ''' current value, so a message with none of them returns True and changes nothing. There is
        ''' no Try, so parse or deserialization errors reach the caller.
        ''' </summary>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As DataObjectV515s.Device.Address.Parameter.CSendJobInf) As Boolean

            Dim XmlDoc As New XmlDocument
            XmlDoc.XmlResolver = Nothing
            XmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(XmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim sendJobConfigNode As XmlNode = XmlDoc.SelectSingleNode("//JobCommonConfiguration")

            If sendJobConfigNode IsNot Nothing Then
                ' SetDefault is called on the sub-object already held by SendJobInf, so that
                ' sub-object must not be Nothing when the element is present.
                SendJobInf.JobCommonConfiguration.SetDefault()
                Dim xs_JobCommonConfiguration As New XmlSerializer(GetType(DataObjectV515s.Device.Address.Parameter.CJobCommonConfiguration))
                ' Deserialize throws on a fragment the serializer cannot map. Because nothing here
                ' catches, sections already replaced above stay replaced when a later one fails.
                Dim obj_JobCommonConfiguration As Object = xs_JobCommonConfiguration.Deserialize(New System.IO.StringReader(sendJobConfigNode.OuterXml))
                If obj_JobCommonConfiguration IsNot Nothing Then
                    SendJobInf.JobCommonConfiguration = CType(obj_JobCommonConfiguration, DataObjectV515s.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    ' A False return here, or in any later section, still leaves the earlier
                    ' sections replaced.
                    Return False
                End If
            End If

            sendJobConfigNode = XmlDoc.SelectSingleNode("//FaxConfiguration")
            If sendJobConfigNode IsNot Nothing Then
                SendJobInf.FaxConfiguration.SetDefault()
                Dim xs_FaxConfiguration As New XmlSerializer(GetType(DataObjectV515s.Device.Address.Parameter.CFaxConfiguration))
                Dim obj_FaxConfiguration As Object = xs_FaxConfiguration.Deserialize(New System.IO.StringReader(sendJobConfigNode.OuterXml))
                If obj_FaxConfiguration IsNot Nothing Then
                    SendJobInf.FaxConfiguration = CType(obj_FaxConfiguration, DataObjectV515s.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            End If

            sendJobConfigNode = XmlDoc.SelectSingleNode("//PrintConfiguration")

            ' PrintConfiguration is replaced without a SetDefault call on the current object;
            ' otherwise it follows the same rules as the other sections.
            If sendJobConfigNode IsNot Nothing Then
                Dim xs_PrintConfiguration As New XmlSerializer(GetType(DataObjectV515s.Device.Address.Parameter.CPrintConfiguration))
                Dim obj_PrintConfiguration As Object = xs_PrintConfiguration.Deserialize(New System.IO.StringReader(sendJobConfigNode.OuterXml))
                If obj_PrintConfiguration IsNot Nothing Then
                    SendJobInf.PrintConfiguration = CType(obj_PrintConfiguration, DataObjectV515s.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            End If

            sendJobConfigNode = XmlDoc.SelectSingleNode("//ScanConfiguration")

            If sendJobConfigNode IsNot Nothing Then
                SendJobInf.ScanConfiguration.SetDefault()
                Dim xs_ScanConfiguration As New XmlSerializer(GetType(DataObjectV515s.Device.Address.Parameter.CScanConfiguration))
                Dim obj_ScanConfiguration As Object = xs_ScanConfiguration.Deserialize(New System.IO.StringReader(sendJobConfigNode.OuterXml))
                If obj_ScanConfiguration IsNot Nothing Then
                    SendJobInf.ScanConfiguration = CType(obj_ScanConfiguration, DataObjectV515s.Device.Address.Parameter.CScanConfiguration)
                    ' These three scan flags are forced to False after deserialization, whatever
                    ' the message contained for them.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            End If

            sendJobConfigNode = XmlDoc.SelectSingleNode("//SendConfiguration")
            If sendJobConfigNode IsNot Nothing Then
                Dim xs_SendConfiguration As New XmlSerializer(GetType(DataObjectV515s.Device.Address.Parameter.CSendConfiguration))
                Dim obj_SendConfiguration As Object = xs_SendConfiguration.Deserialize(New System.IO.StringReader(sendJobConfigNode.OuterXml))
                If obj_SendConfiguration IsNot Nothing Then
                    SendJobInf.SendConfiguration = CType(obj_SendConfiguration, DataObjectV515s.Device.Address.Parameter.CSendConfiguration)
                    ' SendConfiguration is the last section, so returning here skips nothing. An
                    ' absent SendConfiguration reaches the Return True below.
                    Return True
                Else
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Replaces LoadingOption with a CLoadingOption deserialized from the first Option element.
        ''' Returns False when Option is absent or deserialization throws. Returns True when the
        ''' object was replaced, and also in the case where Deserialize gives Nothing and the
        ''' caller's reference is kept.
        ''' </summary>
        Public Shared Function SetOption(ByVal xmlMessage As String, _
        ByVal MessageNamespace As String, _
        ByRef LoadingOption As DataObjectV515s.Device.AdminSetting.DetailInfo.CLoadingOption _
        ) As Boolean
            Dim XmlDoc As New XmlDocument
            XmlDoc.XmlResolver = Nothing
            XmlDoc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(XmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            '
            'Option部分取得
            '
            Dim Xml_Option As XmlNode = Nothing
            Try
                ' The whole document is searched, so the first element named Option at any depth
                ' is the one used.
                Xml_Option = XmlDoc.SelectSingleNode("//Option")
                If Xml_Option Is Nothing Then
                    Return False
                End If
                Dim xs As New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.DetailInfo.CLoadingOption))
                Dim obj As Object = xs.Deserialize(New System.IO.StringReader(Xml_Option.OuterXml))
                ' A Nothing result does not change the return value: the method still returns True
                ' with LoadingOption unchanged.
                If obj IsNot Nothing Then
                    LoadingOption = CType(obj, DataObjectV515s.Device.AdminSetting.DetailInfo.CLoadingOption)
                End If
            Catch ex As Exception
                Xml_Option = Nothing
                ' Deserialization errors end here. A malformed message fails earlier, at LoadXml,
                ' and throws to the caller instead.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Appends the InnerXml of every Api element that is a direct child of an ApiList, in
        ''' document order, to the caller's messageList. Returns True when at least one ApiList
        ''' exists. Entries already in the list are kept and duplicates are not filtered.
        ''' </summary>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, _
                ByVal MessageNamespace As String, _
                ByRef messageList As StringCollection _
                ) As Boolean
            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing

            xmlDoc.LoadXml(xmlMessage)

            Dim nsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Dim apiList As XmlNodeList
            Dim root As XmlNode
            Try
                ' The check only requires some ApiList. An ApiList with no Api children returns
                ' True and adds nothing.
                root = xmlDoc.SelectSingleNode("//ApiList")

                If root Is Nothing Then
                    Return False
                End If

                'カスタムメッセージの取得
                apiList = xmlDoc.SelectNodes("//ApiList/Api")
                Dim apinode As XmlNode
                ' InnerXml keeps child markup, so <Api><Name>x</Name></Api> adds "<Name>x</Name>"
                ' rather than just "x". The path also collects Api elements from every ApiList in
                ' the message.
                For Each apinode In apiList
                    'XMLメッセージを取得
                    messageList.Add(apinode.InnerXml)
                Next
            Catch ex As Exception
                root = Nothing
                ' Entries added before an exception, such as a messageList of Nothing failing on
                ' the first Add, remain in the list even though False is returned.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Copies per-user counters from AuthCounter elements into userLst. htuserList maps each
        ''' AuthNo string to an index in userLst. Returns the number of AuthCounter elements read,
        ''' including ones with no matching user. Returns 0 when there is no AuthCounterList or on
        ''' any exception, even after earlier users were already updated.
        ''' </summary>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
            ByRef userLst As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
            ByVal htuserList As Hashtable) As Integer

            Dim xmlDoc As New XmlDocument
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Dim authCounterList As XmlNodeList
            Dim authCounterNode As XmlNode
            Dim root As XmlNode

            Try

                ' Only the existence of AuthCounterList is checked. The AuthCounter query below
                ' collects AuthCounter children of every AuthCounterList in the message.
                root = xmlDoc.SelectSingleNode("//AuthCounterList")
                If root Is Nothing Then
                    Return 0
                End If

                Dim iPosition As Integer
                Dim AuthNumber As String
                Dim blnExistAuthNumber As Boolean = False
                ' Example: three AuthCounter elements with AuthNo 1001, 1002 and 1003, and
                ' htuserList holding "1001"→0 and "1003"→2. Entries 0 and 2 are updated, 1002 is
                ' skipped, and the call returns 3.
                authCounterList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter")

                For Each authCounterNode In authCounterList

                    ' The AuthNo is read from this AuthCounter itself. An AuthCounter without an
                    ' AuthNo element throws here and the call returns 0.
                    AuthNumber = authCounterNode.SelectSingleNode("AuthNo", nsmgr).InnerText
                    blnExistAuthNumber = False

                    ' The lookup uses the AuthNo text as a string key, so a table keyed by numbers
                    ' or by differently formatted numbers finds no match.
                    blnExistAuthNumber = htuserList.Contains(AuthNumber)

                    If blnExistAuthNumber = True Then
                        ' The stored value must convert to Integer, and userLst.Item must accept
                        ' it. Otherwise the exception ends the call with 0.
                        iPosition = CType(htuserList(AuthNumber), Integer)

                        Dim setAuthCounter As DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter = userLst.Item(iPosition).AuthCounter
                        Dim counterNodeList As XmlNode
                        Dim counterNode As XmlNode
                        Dim itypeCounter As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
                        'Total
                        root = authCounterNode.SelectSingleNode("TotalCounterList")
                        ' A list is replaced only when its element is present. A missing
                        ' TotalCounterList leaves the user's existing total counters as they were,
                        ' and the same holds for the copy, print and scan/fax lists.
                        If root IsNot Nothing Then
                            setAuthCounter.TotalCounterList = Nothing
                            setAuthCounter.TotalCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection

                            ' The TotalCounterList is taken from the current AuthCounter.
                            counterNodeList = root
                            Dim iloopCount As Integer = 0
                            ' Enumerating an XmlNode walks its child nodes, so whitespace text and
                            ' comments are visited as well. Those have no Type child and are
                            ' skipped by the test below.
                            For Each counterNode In counterNodeList
                                If counterNode.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    itypeCounter = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
                                    itypeCounter.CounterType = counterNode.SelectSingleNode("Type").InnerText
                                    ' Count is required once Type is present. A child with Type
                                    ' but no Count throws, and the whole call returns 0.
                                    itypeCounter.Count = counterNode.SelectSingleNode("Count").InnerText
                                    setAuthCounter.TotalCounterList.Add(itypeCounter)
                                    iloopCount += 1
                                End If

                            Next
                        End If

                        'Copy
                        root = authCounterNode.SelectSingleNode("CopyCounterList")
                        If root IsNot Nothing Then
                            setAuthCounter.CopyCounterList = Nothing
                            setAuthCounter.CopyCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection

                            ' The copy, print and scan/fax lists follow the same replacement and skipping
                            ' rules as the total list, each taken from the current AuthCounter.
                            counterNodeList = root
                            Dim iloopCount As Integer = 0
                            For Each counterNode In counterNodeList
                                If counterNode.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    itypeCounter = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
                                    itypeCounter.CounterType = counterNode.SelectSingleNode("Type").InnerText
                                    itypeCounter.Count = counterNode.SelectSingleNode("Count").InnerText
                                    setAuthCounter.CopyCounterList.Add(itypeCounter)
                                    iloopCount += 1
                                End If

                            Next

                        End If

                        'Print
                        root = authCounterNode.SelectSingleNode("PrintCounterList")
                        If root IsNot Nothing Then
                            setAuthCounter.PrintCounterList = Nothing
                            setAuthCounter.PrintCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection

                            counterNodeList = root
                            Dim iloopCount As Integer = 0
                            For Each counterNode In counterNodeList
                                If counterNode.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    itypeCounter = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
                                    itypeCounter.CounterType = counterNode.SelectSingleNode("Type").InnerText
                                    itypeCounter.Count = counterNode.SelectSingleNode("Count").InnerText
                                    setAuthCounter.PrintCounterList.Add(itypeCounter)
                                    iloopCount += 1
                                End If

                            Next

                        End If

                        'ScanFax
                        root = authCounterNode.SelectSingleNode("ScanFaxCounterList")
                        If root IsNot Nothing Then
                            setAuthCounter.ScanFaxCounterList = Nothing
                            setAuthCounter.ScanFaxCounterList = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounterCollection

                            counterNodeList = root
                            Dim iloopCount As Integer = 0
                            For Each counterNode In counterNodeList
                                If counterNode.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    itypeCounter = New DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter
                                    itypeCounter.CounterType = counterNode.SelectSingleNode("Type").InnerText
                                    itypeCounter.Count = counterNode.SelectSingleNode("Count").InnerText
                                    setAuthCounter.ScanFaxCounterList.Add(itypeCounter)
                                    iloopCount += 1
                                End If

                            Next
                        End If

                        ' Only the local reference is cleared before the next AuthCounter is
                        ' processed.
                        setAuthCounter = Nothing
                    End If
                Next
                ' The count covers every AuthCounter visited, not just the ones whose AuthNo was
                ' found in htuserList.
                Return authCounterList.Count
            Catch ex As Exception
                root = Nothing
                ' Returning 0 here looks the same as a message with no AuthCounterList, and users
                ' processed before the failure keep their new lists.
                Return 0
            End Try
        End Function

    End Class
End Namespace
