' Shared helpers that each take a reply message as an XML string, parse it into a new XmlDocument
' and pull out one piece of its content. The result is either a text value (AuthKey, LockKey,
' AuthNo, AbbrNo), a success flag, a fault object, or data objects filled field by field or
' through XmlSerializer. No method keeps state between calls, so they can be called in any order.
' IsAck and GetFault share the same two-step Fault lookup, so IsAck returns True in exactly the
' case where GetFault finds no Fault and returns Nothing without error. The Set methods write into
' the caller's object passed ByRef and report success as a Boolean or, for SetUserCounter, a
' count. Unprefixed XPath names match only elements in no namespace, so the element names searched
' for here must appear unqualified in the message.
Imports System.Xml

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' SOAP 1.1 envelope namespace; IsAck and GetFault bind it to the prefix env so that a Fault
    ''' element qualified with it can be matched.
    ''' </summary>
    Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

    ''' <summary>
    ''' Returns the text of the first AuthKey element anywhere in the message, or "" when there is
    ''' none or it has no text child; for example, &lt;AuthKey&gt;k1&lt;/AuthKey&gt; gives "k1" and
    ''' &lt;AuthKey/&gt; gives "". Malformed XML makes LoadXml throw outside the Try, so that
    ''' exception reaches the caller.
    ''' </summary>
    Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim doc As New XmlDocument()
        ' With no resolver, external DTDs and entities referenced by the message are not resolved
        ' while loading; every method here sets this before LoadXml.
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            ' The query has no prefix and runs without nsmgr, so it finds AuthKey only when the
            ' element is in no namespace; an AuthKey under a default namespace is not matched, and
            ' the method returns "".
            xmlNode = doc.SelectSingleNode("//AuthKey/text()")
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        If xmlNode Is Nothing Then
            Return ""
        Else
            Return xmlNode.Value
        End If
    End Function

    ''' <summary>
    ''' Same lookup as ExtractAuthKey, here for the first unqualified LockKey element: its first
    ''' text node, or "" when it is absent or empty; malformed XML throws to the caller.
    ''' </summary>
    Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            xmlNode = doc.SelectSingleNode("//LockKey/text()")
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        If xmlNode Is Nothing Then
            Return ""
        Else
            Return xmlNode.Value
        End If
    End Function
    ''' <summary>
    ''' Reponse message is Ack or not
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <returns>true: Ack</returns>
    Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
        ' Decides success only by the absence of a Fault element; nothing else in the reply is
        ' checked. Malformed XML throws from LoadXml to the caller, while an exception inside the
        ' Try leaves the function without a Return, so it yields False, the Boolean default.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("env", NM_SOAP_ENV)
        Dim xmlNode As XmlNode

        Try
            ' Ack means the reply has no Fault element anywhere, SOAP-qualified or unqualified,
            ' as in GetFault.
            xmlNode = doc.SelectSingleNode("//env:Fault", nsmgr)
            If xmlNode Is Nothing Then
                xmlNode = doc.SelectSingleNode("//Fault")
            End If

            If xmlNode Is Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            xmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Get counter authentication number
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <returns>Authentication number</returns>
    Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        ' Returns the text of the first unqualified AuthNo element, or "" when it is missing or
        ' empty, by the same steps as ExtractAuthKey.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            xmlNode = doc.SelectSingleNode("//AuthNo/text()")
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        If xmlNode Is Nothing Then
            Return ""
        Else
            Return xmlNode.Value
        End If
    End Function

    ''' <summary>
    ''' Get Abbr number
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <returns>Abbr number</returns>
    Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        ' Returns the text of the first unqualified AbbrNo element, or "" when it is missing or
        ' empty; malformed XML throws to the caller.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            xmlNode = doc.SelectSingleNode("//AbbrNo/text()")
        Catch ex As Exception
            xmlNode = Nothing
        End Try
        If xmlNode Is Nothing Then
            Return ""
        Else
            Return xmlNode.Value
        End If
    End Function

    ''' <summary>
    ''' Get Fault
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <returns>CFault</returns>
    Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Data.CFault
        ' The fault object is created up front but returned only once every required field has
        ' been read. Nothing is returned both when no Fault exists and when reading fails, so
        ' callers cannot tell these two cases apart.
        Dim fault As New Data.CFault()

        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        Dim xmlNode As XmlNode
        Try
            ' Unlike in the other methods, loading happens inside the Try, so malformed XML also
            ' gives Nothing instead of an exception.
            doc.LoadXml(xmlMessage)
            Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
            nsmgr.AddNamespace("env", NM_SOAP_ENV)
            nsmgr.AddNamespace("m", MessageNamespace)

            ' Prefers a Fault in the SOAP envelope namespace and falls back to an unqualified
            ' Fault; if several exist, the first match in document order wins.
            xmlNode = doc.SelectSingleNode("//env:Fault", nsmgr)
            If xmlNode Is Nothing Then
                xmlNode = doc.SelectSingleNode("//Fault")
            End If
            If xmlNode Is Nothing Then
                Return Nothing
            End If

            ' faultcode is required: if the Fault has no faultcode child with text, .Value on
            ' Nothing throws, the Catch runs and the whole result is Nothing.
            fault.faultcode = xmlNode.SelectSingleNode("faultcode/text()", nsmgr).Value
            ' faultstring is optional; when it is missing, the field keeps whatever the new CFault
            ' already holds.
            If xmlNode.SelectSingleNode("faultstring/text()", nsmgr) IsNot Nothing Then
                fault.faultstring = xmlNode.SelectSingleNode("faultstring/text()", nsmgr).Value
            End If

            ' These paths are relative to the Fault node: detail and the leaf elements are
            ' unqualified, while Result must be in MessageNamespace through the prefix m.
            ' ResultInfo, FaultRequest and ErrorDetails are required in the same way as faultcode,
            ' so a missing one makes the method return Nothing.
            fault.detail.Result.ResultInfo = xmlNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmgr).Value
            fault.detail.Result.FaultRequest = xmlNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmgr).Value
            fault.detail.Result.ErrorDetails = xmlNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmgr).Value
            ' ErrorDescription is optional and read only when present.
            If xmlNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr) IsNot Nothing Then
                fault.detail.Result.ErrorDescription = xmlNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmgr).Value
            End If
            Return fault
        Catch ex As Exception
            xmlNode = Nothing
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Set SupportFunction data from message content.
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="supportFunction">supportFunction</param>
    ''' <returns>true: Success</returns>
    Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As DataObjectV521.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean
        ' Fills supportFunction from the first SupportFunction element and returns False when that
        ' element is missing or a required value cannot be read. Malformed XML throws from LoadXml
        ' before the Try is entered.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            xmlNode = doc.SelectSingleNode("//SupportFunction")
            If xmlNode Is Nothing Then
                Return False
            End If
            ' Copy, Print, Scan and Fax through Fax4 are required. A missing one throws on .Value
            ' and the Catch ends the method with False, but the fields already assigned above it
            ' keep their new values; for example, a message lacking Fax2 still updates CopyInfo,
            ' Print, Scan and Fax. These paths search the whole document, so if there are several
            ' SupportFunction elements, each value comes from the first one that has that child.
            supportFunction.CopyInfo = doc.SelectSingleNode("//SupportFunction/Copy/text()").Value
            supportFunction.Print = doc.SelectSingleNode("//SupportFunction/Print/text()").Value
            supportFunction.Scan = doc.SelectSingleNode("//SupportFunction/Scan/text()").Value
            supportFunction.Fax = doc.SelectSingleNode("//SupportFunction/Fax/text()").Value
            supportFunction.Fax2 = doc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
            supportFunction.Fax3 = doc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
            supportFunction.Fax4 = doc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
            ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString, the string
            ' "False", when absent, so their absence reads as not supported.
            xmlNode = doc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
            If xmlNode Is Nothing Then
                supportFunction.SipAdapter = Boolean.FalseString
            Else
                supportFunction.SipAdapter = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/Ifax/text()")
            If xmlNode Is Nothing Then
                supportFunction.Ifax = Boolean.FalseString
            Else
                supportFunction.Ifax = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
            If xmlNode Is Nothing Then
                supportFunction.IpAddressFax = Boolean.FalseString
            Else
                supportFunction.IpAddressFax = xmlNode.Value
            End If
            ' The remaining items are optional and, when absent, leave the caller's existing
            ' values untouched rather than resetting them.
            xmlNode = doc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.UsbHostBoard = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/Dsc/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.Dsc = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.Bluetooth = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/Dsc2/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.Dsc2 = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.FtpPrinterFunc = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.CustomDocumentMode = xmlNode.Value
            End If
            xmlNode = doc.SelectSingleNode("//SupportFunction/DsBoard/text()")
            If xmlNode IsNot Nothing Then
                supportFunction.DsBoard = xmlNode.Value
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Set extension funtion support information from message content.
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="extensionFunction">extensionFunction</param>
    ''' <returns>true: Success</returns>
    Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As DataObjectV521.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean

        ' Deserializes the whole first ExtensionFunction element with XmlSerializer and hands the
        ' new object back through the ByRef parameter, replacing the caller's reference. It
        ' returns True only on success; a missing element or any exception leaves the function
        ' with no Return, giving False and leaving extensionFunction as it was.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xnode As XmlNode = doc.SelectSingleNode("//ExtensionFunction")
        Dim xf As Object
        Dim xmls As Xml.Serialization.XmlSerializer
        Try
            If xnode IsNot Nothing Then
                xmls = New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.DetailInfo.CExtensionFunction))
                ' OuterXml supplies the element itself as the root, so its name and namespace must
                ' match the root the serializer expects for CExtensionFunction; otherwise
                ' Deserialize throws and the Catch runs.
                xf = xmls.Deserialize(New IO.StringReader(xnode.OuterXml))
                If xf IsNot Nothing Then
                    extensionFunction = CType(xf, DataObjectV521.Device.AdminSetting.DetailInfo.CExtensionFunction)
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            xf = Nothing
            xmls = Nothing
            xnode = Nothing
            doc = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Set default value for items that don't exist
    ''' </summary>
    ''' <param name="xmlMessage">the xml message to deserialize</param>
    ''' <param name="MessageNamespace">namespace of the xml</param>
    ''' <param name="SendJobInf">the CSendJobInf(Httl) object to set</param>
    ''' <returns>true/false</returns>
    ''' <remarks>Ignore Send History data.</remarks>
    Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                                      ByRef SendJobInf As DataObjectV521.Device.Address.Parameter.CSendJobInf) As Boolean

        ' Replaces each configuration section of SendJobInf that appears in the message with a
        ' deserialized copy, in the fixed order JobCommon, Fax, Print, Scan, Send; sections not
        ' present are left as they were. There is no Try here, so parse or deserialization errors
        ' propagate to the caller. A section that deserializes to Nothing returns False at once,
        ' leaving the later sections unchanged.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)

        Dim xmlNode As XmlNode
        Dim xf As Object
        Dim xmls As Xml.Serialization.XmlSerializer

        xmlNode = doc.SelectSingleNode("//JobCommonConfiguration")
        If xmlNode IsNot Nothing Then
            ' SetDefault is called on the instance SendJobInf currently holds, so that property
            ' must not be Nothing; the next lines then replace that instance with the deserialized
            ' one.
            SendJobInf.JobCommonConfiguration.SetDefault()
            xmls = New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.Address.Parameter.CJobCommonConfiguration))
            xf = xmls.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If xf IsNot Nothing Then
                SendJobInf.JobCommonConfiguration = CType(xf, DataObjectV521.Device.Address.Parameter.CJobCommonConfiguration)
            Else
                Return False
            End If
        End If

        xmlNode = doc.SelectSingleNode("//FaxConfiguration")
        If xmlNode IsNot Nothing Then
            SendJobInf.FaxConfiguration.SetDefault()
            xmls = New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.Address.Parameter.CFaxConfiguration))
            xf = xmls.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If xf IsNot Nothing Then
                SendJobInf.FaxConfiguration = CType(xf, DataObjectV521.Device.Address.Parameter.CFaxConfiguration)
            Else
                Return False
            End If
        End If

        ' PrintConfiguration gets no SetDefault call before it is replaced.
        xmlNode = doc.SelectSingleNode("//PrintConfiguration")
        If xmlNode IsNot Nothing Then
            xmls = New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.Address.Parameter.CPrintConfiguration))
            xf = xmls.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If xf IsNot Nothing Then
                SendJobInf.PrintConfiguration = CType(xf, DataObjectV521.Device.Address.Parameter.CPrintConfiguration)
            Else
                Return False
            End If
        End If

        xmlNode = doc.SelectSingleNode("//ScanConfiguration")
        If xmlNode IsNot Nothing Then
            SendJobInf.ScanConfiguration.SetDefault()
            xmls = New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.Address.Parameter.CScanConfiguration))
            xf = xmls.Deserialize(New IO.StringReader(xmlNode.OuterXml))

            If xf IsNot Nothing Then
                SendJobInf.ScanConfiguration = CType(xf, DataObjectV521.Device.Address.Parameter.CScanConfiguration)
                ' These three scan flags are forced to False whatever the message says, overriding
                ' any deserialized values.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
            Else
                Return False
            End If
        End If

        ' SendConfiguration is the last section, so finding it returns True directly, the same
        ' result as falling through to the final Return True.
        xmlNode = doc.SelectSingleNode("//SendConfiguration")
        If xmlNode IsNot Nothing Then
            xmls = New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.Address.Parameter.CSendConfiguration))
            xf = xmls.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If xf IsNot Nothing Then
                SendJobInf.SendConfiguration = CType(xf, DataObjectV521.Device.Address.Parameter.CSendConfiguration)
                Return True
            Else
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Set option information(to get authentication counter) from message content.
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="LoadingOption">LoadingOption</param>
    ''' <returns>true: Success</returns>
    Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As DataObjectV521.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean
        ' Replaces LoadingOption with the deserialized first Option element. It returns False when
        ' no Option element exists or when deserialization throws (the Catch leaves without a
        ' Return). Otherwise it returns True, including when Deserialize returns Nothing and
        ' LoadingOption is left unchanged.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNode As XmlNode
        Try
            xmlNode = doc.SelectSingleNode("//Option")
            If xmlNode Is Nothing Then
                Return False
            End If
            Dim xf As Object
            Dim xmls As New Xml.Serialization.XmlSerializer(GetType(DataObjectV521.Device.AdminSetting.DetailInfo.CLoadingOption))
            xf = xmls.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If xf IsNot Nothing Then
                LoadingOption = CType(xf, DataObjectV521.Device.AdminSetting.DetailInfo.CLoadingOption)
            End If
            Return True
        Catch ex As Exception
            xmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Set support message list information from message content.
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="messageList">messageList</param>
    ''' <returns>true: Success</returns>
    Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As Specialized.StringCollection) As Boolean
        ' Appends to messageList the inner XML of every Api element under any ApiList; the list is
        ' not cleared first, so repeated calls or repeated names add duplicates. An ApiList with
        ' no Api children still returns True with nothing added, while a missing ApiList returns
        ' False; an exception gives False and keeps the entries added so far.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode
        Try
            xmlNode = doc.SelectSingleNode("//ApiList")
            If xmlNode Is Nothing Then
                Return False
            End If
            xmlNodeList = doc.SelectNodes("//ApiList/Api")
            For Each node As XmlNode In xmlNodeList
                ' InnerXml keeps any child markup as text, so <Api>GetX</Api> adds "GetX", while
                ' nested elements would be added together with their tags.
                messageList.Add(node.InnerXml)
            Next
            Return True
        Catch ex As Exception
            xmlNode = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Packaging the authentication counter to User
    ''' </summary>
    ''' <param name="xmlMessage">xmlMessage</param>
    ''' <param name="MessageNamespace">MessageNamespace</param>
    ''' <param name="userLst">CUserInfoCollection</param>
    ''' <param name="htuserList">htuserList</param>
    ''' <returns>Success:entry count; Failure:0 </returns>
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
        ' Copies the per-user counter lists from each AuthCounter into the matching entry of
        ' userLst. htuserList maps an AuthNo string to that user's index in userLst, and
        ' AuthCounter entries whose AuthNo is not a key are skipped. On success it returns the
        ' number of AuthCounter elements, matched or not; for example, three entries with two
        ' known users gives 3. A missing or empty list gives 0, and any exception gives 0 even
        ' though users processed before it keep their new counters.
        Dim doc As New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim xmlNodeList As XmlNodeList
        Dim xmlNode As XmlNode
        Dim xmlNode1 As XmlNode
        Dim xmlNode2 As XmlNode
        Dim xmlNode3 As XmlNode
        Dim xmlNode4 As XmlNode
        Dim xmlNode5 As XmlNode
        Dim booperator As Boolean
        Dim i As Integer = 0
        Dim userNumber As Integer
        Try
            xmlNode = doc.SelectSingleNode("//AuthCounterList")
            If xmlNode Is Nothing Then
                Return 0
            End If
            xmlNodeList = doc.SelectNodes("//AuthCounterList/AuthCounter")
            For Each node As XmlNode In xmlNodeList
                ' The AuthNo is read from this AuthCounter itself.
                Dim authno As String = node.SelectSingleNode("AuthNo", nsmgr).InnerText
                booperator = False
                ' The Hashtable lookup uses key equality, so the keys must be strings equal to the
                ' AuthNo text; the stored value is converted with CInt and used as the index into
                ' userLst.
                booperator = htuserList.Contains(authno)
                If booperator = True Then
                    userNumber = CInt(htuserList(authno))
                    With userLst(userNumber).AuthCounter
                        'Get TotalCounterList
                        xmlNode = node.SelectSingleNode("TotalCounterList")
                        If xmlNode IsNot Nothing Then
                            .TotalCounterList = Nothing
                            .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            xmlNode1 = xmlNode
                            Dim totalcounter As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                            Dim j As Integer = 0
                            ' Enumerating an XmlNode walks its child nodes, which can include text
                            ' or comment nodes, and any child without a Type element is skipped. A
                            ' child that has Type but no Count throws and makes the whole call
                            ' return 0.
                            For Each node1 As XmlNode In xmlNode1
                                If node1.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    totalcounter = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    totalcounter.CounterType = node1.SelectSingleNode("Type").InnerText
                                    totalcounter.Count = node1.SelectSingleNode("Count").InnerText
                                    .TotalCounterList.Add(totalcounter)
                                    j = j + 1
                                End If
                            Next
                        End If

                        'Get CopyCounterList
                        xmlNode = node.SelectSingleNode("CopyCounterList")
                        ' Copy counters are rebuilt the same way as the total counters, replacing
                        ' the user's previous list only when CopyCounterList is present.
                        If xmlNode IsNot Nothing Then
                            .CopyCounterList = Nothing
                            .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            xmlNode2 = xmlNode
                            Dim copycounter As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                            Dim j As Integer = 0
                            For Each node2 As XmlNode In xmlNode2
                                If node2.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    copycounter = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    copycounter.CounterType = node2.SelectSingleNode("Type").InnerText
                                    copycounter.Count = node2.SelectSingleNode("Count").InnerText
                                    .CopyCounterList.Add(copycounter)
                                    j = j + 1
                                End If

                            Next
                        End If

                        'Get PrintCounterList
                        xmlNode = node.SelectSingleNode("PrintCounterList")
                        ' Print counters follow the same rebuild rule, including the skip of
                        ' children without Type.
                        If xmlNode IsNot Nothing Then
                            .PrintCounterList = Nothing
                            .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            xmlNode3 = xmlNode
                            Dim printcounter As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                            Dim j As Integer = 0
                            For Each node3 As XmlNode In xmlNode3
                                If node3.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    printcounter = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    printcounter.CounterType = node3.SelectSingleNode("Type").InnerText
                                    printcounter.Count = node3.SelectSingleNode("Count").InnerText
                                    .PrintCounterList.Add(printcounter)
                                    j = j + 1
                                End If
                            Next
                        End If

                        'Get ScanFaxCounterList
                        xmlNode = node.SelectSingleNode("ScanFaxCounterList")
                        ' Scan and fax counters follow the same rebuild rule as the lists above.
                        If xmlNode IsNot Nothing Then
                            .ScanFaxCounterList = Nothing
                            .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection
                            xmlNode4 = xmlNode
                            Dim scanfaxcounter As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                            Dim j As Integer = 0
                            For Each node4 As XmlNode In xmlNode4
                                If node4.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                Else
                                    scanfaxcounter = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter
                                    scanfaxcounter.CounterType = node4.SelectSingleNode("Type").InnerText
                                    scanfaxcounter.Count = node4.SelectSingleNode("Count").InnerText
                                    .ScanFaxCounterList.Add(scanfaxcounter)
                                    j = j + 1
                                End If
                            Next
                        End If
                    End With
                End If
            Next
            ' The count is taken from all AuthCounter elements, not from the number of users
            ' actually updated.
            i = xmlNodeList.Count
        Catch ex As Exception
            xmlNode = Nothing
            Return 0
        End Try

        Return i
    End Function
End Class
End Namespace
