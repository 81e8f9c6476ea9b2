' Reads fields out of XML reply messages and copies them into the program's data objects. Each
' public shared function takes the raw message text and a namespace URI, and loads the text into
' its own XmlDocument with external resolution turned off. It then finds elements by XPath, and
' the functions share no state, so they can be called in any order. The simple lookups return the
' first matching text or an empty string, IsAck and GetFault detect SOAP faults, and the Set
' functions fill a ByRef target, either field by field or by running XmlSerializer over an
' element's OuterXml. In every function except GetFault, LoadXml sits outside the Try, so
' malformed XML raises an exception to the caller instead of producing a False, 0 or Nothing
' result.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' SOAP 1.1 envelope namespace URI, bound to the prefix env so that a namespaced Fault element
    ''' can be found.
    ''' </summary>
    Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const INITIAL_COUNTER_PASSWORD = "sysadm"

#Region "Extract"
    ''' <summary>
    ''' Returns the text of the first AuthKey element in the message, or an empty string when none
    ''' is found.
    ''' </summary>
    Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim authKey As XmlNode
        ' A Nothing resolver stops LoadXml from fetching external DTDs or entities named in the
        ' message.
        Dim m_XMLDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}

        m_XMLDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(m_XMLDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            ' This path is evaluated without the namespace manager, so it matches only an AuthKey
            ' element in no namespace, anywhere in the document; text() yields that element's
            ' first text child.
            authKey = m_XMLDoc.SelectSingleNode("//AuthKey/text()")
        Catch ex As Exception
            authKey = Nothing
        End Try
        ' An empty string covers both a missing AuthKey and an empty element such as <AuthKey/>,
        ' because the empty element has no text node to select.
        If authKey Is Nothing Then
            Return ""
        Else

            Return authKey.Value

        End If

    End Function

    ''' <summary>
    ''' Same lookup as ExtractAuthKey, applied to LockKey: first LockKey element in no namespace,
    ''' first text child, or an empty string.
    ''' </summary>
    Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

        Dim lockKey As XmlNode
        Dim m_XMLDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}

        m_XMLDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(m_XMLDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            lockKey = m_XMLDoc.SelectSingleNode("//LockKey/text()")
        Catch ex As Exception
            lockKey = Nothing
        End Try
        ' Callers cannot tell a missing LockKey from an empty one; both come back as an empty
        ' string.
        If lockKey Is Nothing Then
            Return ""
        Else

            Return lockKey.Value

        End If

    End Function

    ''' <summary>
    ''' Returns True when the message holds no Fault element, either in the SOAP envelope namespace
    ''' or in no namespace, and False when it holds one.
    ''' </summary>
    Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean

        Dim fault As XmlNode
        Dim m_XMLDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}

        m_XMLDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(m_XMLDoc.NameTable)
        xPathNsMgr.AddNamespace("env", NM_SOAP_ENV)

        Try
            ' The namespaced env:Fault is tried first, then a plain Fault. For example, a body
            ' with a namespaced Fault returns False at the first step, and a body with neither
            ' returns True.
            fault = m_XMLDoc.SelectSingleNode("//env:Fault", xPathNsMgr)
            If fault Is Nothing Then
                fault = m_XMLDoc.SelectSingleNode("//Fault")
            End If
            If fault Is Nothing Then
                Return True
            Else

                Return False

            End If

        Catch ex As Exception
            ' If a selection throws, execution leaves the Try without a Return, so the function
            ' yields False, the default Boolean.
            fault = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the text of the first AuthNo element in no namespace, or an empty string when the
    ''' element is absent or empty.
    ''' </summary>
    Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim authNo As XmlNode
        Dim m_XMLDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}

        m_XMLDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(m_XMLDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            authNo = m_XMLDoc.SelectSingleNode("//AuthNo/text()")
        Catch ex As Exception
            authNo = Nothing
        End Try
        If authNo Is Nothing Then
            Return ""
        Else

            Return authNo.Value

        End If
    End Function

    ''' <summary>
    ''' Returns the text of the first AbbrNo element in no namespace, or an empty string when the
    ''' element is absent or empty.
    ''' </summary>
    Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim abbrNo As XmlNode
        Dim m_XMLDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}

        m_XMLDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(m_XMLDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            abbrNo = m_XMLDoc.SelectSingleNode("//AbbrNo/text()")
        Catch ex As Exception
            abbrNo = Nothing
        End Try
        If abbrNo Is Nothing Then
            Return ""
        Else

            Return abbrNo.Value

        End If
    End Function

    ''' <summary>
    ''' Builds a CFault from the message's Fault element, using the same two-step Fault lookup as
    ''' IsAck, and returns Nothing when there is no fault.
    ''' </summary>
    Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Data.CFault

        Dim warning As New CFault
        Dim fault As XmlNode
        Dim m_XMLDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}

        ' Unlike the other functions, the Try here also covers LoadXml, so malformed XML returns
        ' Nothing instead of raising an exception.
        Try
            m_XMLDoc.LoadXml(xmlMessage)
            Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(m_XMLDoc.NameTable)
            xPathNsMgr.AddNamespace("env", NM_SOAP_ENV)
            xPathNsMgr.AddNamespace("m", MessageNamespace)

            fault = m_XMLDoc.SelectSingleNode("//env:Fault", xPathNsMgr)
            If fault Is Nothing Then
                fault = m_XMLDoc.SelectSingleNode("//Fault")
            End If
            If fault Is Nothing Then
                ' A message without a fault and a message that failed to parse both give Nothing,
                ' so callers must treat Nothing as "no usable fault".
                Return Nothing
            Else

                ' These reads are made from the Fault found above. faultcode, ResultInfo,
                ' FaultRequest and ErrorDetails are required: a missing one throws and ends in
                ' Nothing. faultstring and ErrorDescription are optional.
                warning.faultcode = fault.SelectSingleNode("faultcode/text()", xPathNsMgr).Value
                ' The child paths are relative to the Fault node and unprefixed, so faultcode and
                ' faultstring must be in no namespace to be found.
                If fault.SelectSingleNode("faultstring/text()", xPathNsMgr) IsNot Nothing Then
                    warning.faultstring = fault.SelectSingleNode("faultstring/text()", xPathNsMgr).Value
                End If
                ' Only Result is qualified with the m prefix, that is, with MessageNamespace.
                ' ResultInfo and the other leaves under it must be in no namespace, so the full
                ' path is detail, then m:Result, then ResultInfo.
                warning.detail.Result.ResultInfo = fault.SelectSingleNode("detail/m:Result/ResultInfo/text()", xPathNsMgr).Value
                warning.detail.Result.FaultRequest = fault.SelectSingleNode("detail/m:Result/FaultRequest/text()", xPathNsMgr).Value
                warning.detail.Result.ErrorDetails = fault.SelectSingleNode("detail/m:Result/ErrorDetails/text()", xPathNsMgr).Value
                If fault.SelectSingleNode("detail/m:Result/ErrorDescription/text()", xPathNsMgr) IsNot Nothing Then
                    warning.detail.Result.ErrorDescription = fault.SelectSingleNode("detail/m:Result/ErrorDescription/text()", xPathNsMgr).Value
                End If

                Return warning

            End If

        Catch ex As Exception
            fault = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Copies the SupportFunction flags from the message onto the ByRef target, setting each
    ''' property to the element's text. It returns True when all fields were read, and False when
    ''' SupportFunction is absent or a required child is missing.
    ''' </summary>
    Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As DataObjectV55.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean
        Dim MessageNode As XmlNode
        Dim xmlDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            ' This presence test looks anywhere in the document. The later paths also use
            ' //SupportFunction, so with several SupportFunction elements the first match in
            ' document order supplies each field.
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction")
            If MessageNode Is Nothing Then
                Return False
            End If

            ' Copy through Fax4 are required. A missing one gives Nothing, so .Value throws and
            ' the function ends with False, but any properties assigned before it keep their new
            ' values.
            supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
            supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
            supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
            supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
            supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
            supportFunction.Fax3 = xmlDoc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
            supportFunction.Fax4 = xmlDoc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
            ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString when absent, so
            ' older messages that lack them read as unsupported instead of keeping a previous
            ' value.
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
            If MessageNode Is Nothing Then
                supportFunction.SipAdapter = Boolean.FalseString
            Else
                supportFunction.SipAdapter = MessageNode.Value
            End If
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
            If MessageNode Is Nothing Then
                supportFunction.Ifax = Boolean.FalseString
            Else
                supportFunction.Ifax = MessageNode.Value
            End If

            'Add new function (Orion+)
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
            If MessageNode Is Nothing Then
                supportFunction.IpAddressFax = Boolean.FalseString
            Else
                supportFunction.IpAddressFax = MessageNode.Value
            End If

            ' From here on, each field is set only when present. An absent element leaves the
            ' target's existing value in place.
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.UsbHostBoard = MessageNode.Value
            End If

            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.Dsc = MessageNode.Value
            End If

            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.Bluetooth = MessageNode.Value
            End If


            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc2/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.Dsc2 = MessageNode.Value
            End If
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.FtpPrinterFunc = MessageNode.Value
            End If

            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.CustomDocumentMode = MessageNode.Value
            End If

            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/DsBoard/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.DsBoard = MessageNode.Value
            End If

            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.AllowIPFilterSetting = MessageNode.Value
            End If


            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.PowerSaveTimeUpperLimitChange = MessageNode.Value
            End If


            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.TxReportImageAttach = MessageNode.Value
            End If
            MessageNode = xmlDoc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
            If MessageNode IsNot Nothing Then
                supportFunction.SlidePanel = MessageNode.Value
            End If


            ' True means every required element was present. Optional ones may still have been
            ' skipped.
            Return True

        Catch ex As Exception
            ' After an exception the function reaches End Function without a Return, so it yields
            ' False.
            MessageNode = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Deserializes the first ExtensionFunction element in the message into a new
    ''' CExtensionFunction and hands it back through the ByRef argument, returning True on success.
    ''' </summary>
    Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As DataObjectV55.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
        Dim MessageNode As XmlNode
        Dim xmlDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Dim xs As XmlSerializer
        Dim v_ret As Object
        ' The lookup runs before the Try. When no ExtensionFunction exists, the If is skipped and
        ' the function falls through to False with the argument untouched.
        MessageNode = xmlDoc.SelectSingleNode("//ExtensionFunction")

        Try
            If Not MessageNode Is Nothing Then
                xs = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.DetailInfo.CExtensionFunction))
                ' XmlSerializer reads the element's own OuterXml, so the element's name and
                ' namespace must match what the serializer expects for CExtensionFunction, or
                ' Deserialize throws.
                v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
                If Not v_ret Is Nothing Then
                    ' The caller's reference is replaced by the new object; the old object is not
                    ' merged into it.
                    extensionFunction = CType(v_ret, DataObjectV55.Device.AdminSetting.DetailInfo.CExtensionFunction)
                    Return True
                Else
                    Return False
                End If

            End If

        Catch ex As Exception
            ' A deserialization failure is caught here and the function yields False, with the
            ' caller's reference unchanged.
            v_ret = Nothing
            xs = Nothing
            MessageNode = Nothing
            xmlDoc = Nothing
        End Try
    End Function
    'ws
    Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As DataObjectV55.Device.Address.Parameter.CSendJobInf) As Boolean
        ' Updates up to five sections of the ByRef CSendJobInf, one for each configuration element
        ' present in the message. Each present element is deserialized and replaces the matching
        ' property. There is no Try, so XmlSerializer exceptions reach the caller.
        Dim MessageNode As XmlNode
        Dim xmlDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Dim xs As XmlSerializer
        Dim v_ret As Object

        ' Each section is optional. An absent element leaves that property as it was, so a message
        ' carrying only ScanConfiguration changes only ScanConfiguration.
        MessageNode = xmlDoc.SelectSingleNode("//JobCommonConfiguration")
        If Not MessageNode Is Nothing Then
            ' SetDefault acts on the existing object, which the deserialized one then replaces. If
            ' Deserialize throws, the old object stays in place in its defaulted state.
            SendJobInf.JobCommonConfiguration.SetDefault()
            xs = New XmlSerializer(GetType(DataObjectV55.Device.Address.Parameter.CJobCommonConfiguration))
            v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
            If Not v_ret Is Nothing Then
                SendJobInf.JobCommonConfiguration = CType(v_ret, DataObjectV55.Device.Address.Parameter.CJobCommonConfiguration)

            Else

                ' Returning False here does not undo the sections already assigned by earlier
                ' blocks.
                Return False
            End If

        End If
        MessageNode = xmlDoc.SelectSingleNode("//FaxConfiguration")
        If Not MessageNode Is Nothing Then
            SendJobInf.FaxConfiguration.SetDefault()
            xs = New XmlSerializer(GetType(DataObjectV55.Device.Address.Parameter.CFaxConfiguration))
            v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
            If Not v_ret Is Nothing Then
                SendJobInf.FaxConfiguration = CType(v_ret, DataObjectV55.Device.Address.Parameter.CFaxConfiguration)

            Else

                Return False
            End If

        End If
        ' PrintConfiguration and SendConfiguration are replaced without calling SetDefault on the
        ' existing object first.
        MessageNode = xmlDoc.SelectSingleNode("//PrintConfiguration")
        If Not MessageNode Is Nothing Then
            xs = New XmlSerializer(GetType(DataObjectV55.Device.Address.Parameter.CPrintConfiguration))
            v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
            If Not v_ret Is Nothing Then
                SendJobInf.PrintConfiguration = CType(v_ret, DataObjectV55.Device.Address.Parameter.CPrintConfiguration)

            Else

                Return False
            End If

        End If
        MessageNode = xmlDoc.SelectSingleNode("//ScanConfiguration")
        If Not MessageNode Is Nothing Then
            SendJobInf.ScanConfiguration.SetDefault()
            xs = New XmlSerializer(GetType(DataObjectV55.Device.Address.Parameter.CScanConfiguration))
            v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
            If Not v_ret Is Nothing Then
                SendJobInf.ScanConfiguration = CType(v_ret, DataObjectV55.Device.Address.Parameter.CScanConfiguration)
                ' These three scan flags are forced to False after deserialization, whatever the
                ' message contains.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
            Else

                Return False
            End If

        End If
        MessageNode = xmlDoc.SelectSingleNode("//SendConfiguration")
        If Not MessageNode Is Nothing Then
            xs = New XmlSerializer(GetType(DataObjectV55.Device.Address.Parameter.CSendConfiguration))
            v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
            If Not v_ret Is Nothing Then
                SendJobInf.SendConfiguration = CType(v_ret, DataObjectV55.Device.Address.Parameter.CSendConfiguration)

            Else

                Return False
            End If

        End If
        ' True is also returned when none of the five elements is present.
        Return True
    End Function

    '---------------------------------005--------------------------------------------
    Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As DataObjectV55.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean
        ' Deserializes the first Option element into a CLoadingOption and passes it back through
        ' the ByRef argument.
        Dim MessageNode As XmlNode
        Dim xmlDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            MessageNode = xmlDoc.SelectSingleNode("//Option")
            If MessageNode Is Nothing Then
                Return False
            End If

            Dim xs As XmlSerializer
            Dim v_ret As Object

            xs = New XmlSerializer(GetType(DataObjectV55.Device.AdminSetting.DetailInfo.CLoadingOption))
            v_ret = xs.Deserialize(New System.IO.StringReader(MessageNode.OuterXml))
            ' When Deserialize returns Nothing, LoadingOption is left unchanged, yet the function
            ' still returns True below.
            If Not v_ret Is Nothing Then
                LoadingOption = CType(v_ret, DataObjectV55.Device.AdminSetting.DetailInfo.CLoadingOption)
            End If

            ' False comes only from a missing Option element or from an exception, which falls
            ' through to the default False.
            Return True

        Catch ex As Exception
            MessageNode = Nothing
        End Try
    End Function


    '---------------------- ss message ------------
    Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As Specialized.StringCollection) As Boolean
        ' Appends the content of each Api child of ApiList to the caller's StringCollection and
        ' returns True when ApiList exists.
        Dim messageNodeList As XmlNodeList
        Dim MessageNode As XmlNode
        Dim xmlDoc As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}
        xmlDoc.LoadXml(xmlMessage)
        Dim xPathNsMgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)

        Try
            MessageNode = xmlDoc.SelectSingleNode("//ApiList")
            If MessageNode Is Nothing Then
                Return False
            End If


            ' Existing entries in messageList are kept, and new ones are appended in document
            ' order. An empty ApiList returns True and adds nothing.
            messageNodeList = xmlDoc.SelectNodes("//ApiList/Api")
            For Each MessageNode In messageNodeList
                ' InnerXml keeps markup and entity escapes. For example, an Api holding a&amp;b is
                ' added as "a&amp;b", not "a&b".
                messageList.Add(MessageNode.InnerXml)
            Next

            Return True

        Catch ex As Exception
            MessageNode = Nothing
        End Try
    End Function
    '-------------------------------------
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
        ' Fills the per-user counter lists in userLst from each AuthCounter in the message.
        ' htuserList locates the user for each AuthNo, and the function returns how many
        ' AuthCounter elements were seen.
        Dim RecCount As Integer

        Dim chkflg As Boolean
        Dim i, cnt As Integer
        Dim m_xml As XmlDocument = New XmlDocument With {.XmlResolver = Nothing}
        Dim MessageNode, Tnode, xtnode, ctnode, ptnode, stnode As XmlNode
        Dim xtnodeList, ctnodeList, ptnodeList, stnodeList As XmlNodeList
        Dim xPathNsMgr As XmlNamespaceManager
        Dim total As Parameter.CTypeCounter
        Dim msg As String
        m_xml.LoadXml(xmlMessage)

        xPathNsMgr = New XmlNamespaceManager(m_xml.NameTable)
        xPathNsMgr.AddNamespace("m", MessageNamespace)
        Try

            MessageNode = m_xml.SelectSingleNode("//AuthCounterList")
            If MessageNode Is Nothing Then
                ' With no AuthCounterList the function returns 0 and leaves every user unchanged.
                Return 0
            Else

                xtnodeList = m_xml.SelectNodes("//AuthCounterList/AuthCounter")



                For Each Tnode In xtnodeList

                    ' The AuthNo is read from this AuthCounter itself. An AuthCounter without an AuthNo
                    ' element throws here and the method returns 0.
                    msg = Tnode.SelectSingleNode("AuthNo", xPathNsMgr).InnerText
                    chkflg = False
                    ' htuserList maps an AuthNo string to an index into userLst. AuthNos not in it
                    ' are skipped.
                    chkflg = htuserList.Contains(msg)
                    If chkflg Then
                        ' The hashtable value is converted with CInt and used as the position in
                        ' userLst, so it must be a valid index into that collection.
                        Dim xInt As Integer = CInt(htuserList.Item(msg))
                        With userLst.Item(xInt).AuthCounter
                            ' Presence is tested on this AuthCounter, and its own TotalCounterList is read below.
                            MessageNode = Tnode.SelectSingleNode("TotalCounterList")

                            ' A list present in the message replaces the user's list completely. A
                            ' list absent from this AuthCounter leaves the user's previous list
                            ' untouched.
                            If Not MessageNode Is Nothing Then
                                .TotalCounterList = Nothing
                                .TotalCounterList = New Parameter.CTypeCounterCollection
                                xtnode = MessageNode
                                ctnodeList = xtnode.SelectNodes("TypeCounter")
                                cnt = 0
                                ' The loop walks every child node of the list element, not just
                                ' TypeCounter elements. Children without a Type child, such as
                                ' stray text nodes, are skipped.
                                For Each ctnode In xtnode
                                    If ctnode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    total = New Parameter.CTypeCounter
                                    total.CounterType = ctnode.SelectSingleNode("Type").InnerText
                                    ' Count is required once Type exists. A missing Count throws,
                                    ' the catch below returns 0, and users updated before that
                                    ' point keep their changes.
                                    total.Count = ctnode.SelectSingleNode("Count").InnerText
                                    .TotalCounterList.Add(total)
                                    cnt += 1
                                Next
                            End If
                            MessageNode = Tnode.SelectSingleNode("CopyCounterList")
                            If Not MessageNode Is Nothing Then
                                .CopyCounterList = Nothing
                                .CopyCounterList = New Parameter.CTypeCounterCollection
                                xtnode = MessageNode
                                ctnodeList = xtnode.SelectNodes("TypeCounter")
                                cnt = 0
                                For Each ctnode In xtnode
                                    If ctnode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    total = New Parameter.CTypeCounter
                                    total.CounterType = ctnode.SelectSingleNode("Type").InnerText
                                    total.Count = ctnode.SelectSingleNode("Count").InnerText
                                    .CopyCounterList.Add(total)
                                    cnt += 1
                                Next
                            End If
                            MessageNode = Tnode.SelectSingleNode("PrintCounterList")
                            If Not MessageNode Is Nothing Then
                                .PrintCounterList = Nothing
                                .PrintCounterList = New Parameter.CTypeCounterCollection
                                xtnode = MessageNode
                                ctnodeList = xtnode.SelectNodes("TypeCounter")
                                cnt = 0
                                For Each ctnode In xtnode
                                    If ctnode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    total = New Parameter.CTypeCounter
                                    total.CounterType = ctnode.SelectSingleNode("Type").InnerText
                                    total.Count = ctnode.SelectSingleNode("Count").InnerText
                                    .PrintCounterList.Add(total)
                                    cnt += 1
                                Next
                            End If

                            MessageNode = Tnode.SelectSingleNode("ScanFaxCounterList")
                            If Not MessageNode Is Nothing Then

                                .ScanFaxCounterList = Nothing
                                .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                                xtnode = MessageNode
                                ctnodeList = xtnode.SelectNodes("TypeCounter")
                                cnt = 0
                                For Each ctnode In xtnode
                                    If ctnode.SelectSingleNode("Type") Is Nothing Then Continue For
                                    total = New Parameter.CTypeCounter
                                    total.CounterType = ctnode.SelectSingleNode("Type").InnerText
                                    total.Count = ctnode.SelectSingleNode("Count").InnerText
                                    .ScanFaxCounterList.Add(total)
                                    cnt += 1
                                Next


                            End If

                        End With
                    End If
                Next
                ' The count includes AuthCounters whose AuthNo is not in htuserList. For example,
                ' three AuthCounters with two known AuthNos update two users and return 3.
                RecCount = xtnodeList.Count
                Return RecCount
            End If
        Catch ex As Exception
            MessageNode = Nothing
            ' Any exception, such as an AuthCounter without an AuthNo, returns 0, the same value
            ' as for a message without counters.
            Return 0
        End Try
    End Function


#End Region

End Class
End Namespace
