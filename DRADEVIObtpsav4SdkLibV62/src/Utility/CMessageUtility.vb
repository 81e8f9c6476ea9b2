' Reads device reply messages held as XML text and copies values out of them, as single strings,
' as a fault object, or into data objects the caller passes in. Every member is Shared, and each
' call loads its own XmlDocument from the given string, so there is no shared state and no
' required call order. Element paths without a prefix match only elements in no namespace; the env
' and m prefixes are used only for the SOAP Fault lookups and the Result element under a fault's
' detail. The Set methods fill caller-supplied objects; most report success as a Boolean and
' SetUserCounter as a count. Every method except GetFault calls LoadXml outside any Try, so text
' that is not well-formed XML throws an XmlException to the caller.
Imports System.Xml
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility

Imports System.Xml.Schema
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter


Namespace Utility
Partial Public Class CMessageUtility

#Region " Constant Data Section "

    ''' <summary>
    ''' Bound to the env prefix in IsAck and GetFault so that a Fault element qualified with the
    ''' SOAP 1.1 envelope namespace is found by name and namespace.
    ''' </summary>
    Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

    Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Every member shown is Shared, so callers need no instance, and the constructor sets no
    ''' state.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region


#Region " Extractor "

    ''' <summary>Retrieve the AuthKey from the xml message.</summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>The AuthKey. </returns>
    Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        ' Parses the whole message on each call. LoadXml sits outside the Try, so malformed text
        ' throws instead of giving an empty string.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNode As XmlNode
        Try
            ' The path has no prefix, so it matches only an AuthKey in no namespace, at any depth;
            ' with several, the first in document order wins. An empty <AuthKey/> has no text node
            ' and gives an empty string, the same result as a missing element.
            objNode = obj.SelectSingleNode("//AuthKey/text()")
        Catch ex As Exception
            objNode = Nothing
        End Try
        If objNode Is Nothing Then
            Return ""
        End If
        ' Only the first text node is returned, so in <AuthKey>ab<!--x-->cd</AuthKey> the result
        ' is "ab".
        Return objNode.Value
    End Function

    ''' <summary>Retrieve the LockKey from the xml message.</summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>The LockKey. </returns>
    Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNode As XmlNode
        Try
            ' Same lookup as in ExtractAuthKey, applied to LockKey: the first unqualified LockKey
            ' anywhere, or an empty string when it is absent or empty.
            objNode = obj.SelectSingleNode("//LockKey/text()")
        Catch ex As Exception
            objNode = Nothing
        End Try
        If objNode Is Nothing Then
            Return ""
        End If
        Return objNode.Value
    End Function

#End Region

#Region " Acknowledgement message (Ack) "

    ''' <summary>Determine if a WSDM message is a Acknowledgement message.</summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>True if the WSDM Message is a Acknowledgement message; otherwise False.</returns>
    Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
        ' Returns False both when a Fault is found and when the Try throws, because the Catch ends
        ' the function without a Return and a Boolean function then yields its default False.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("env", NM_SOAP_ENV)
        Dim objNode As XmlNode
        Try
            ' Any reply without a SOAP-envelope Fault or an unqualified Fault counts as an
            ' acknowledgement. That includes a reply with an empty body.
            objNode = obj.SelectSingleNode("//env:Fault", ns)
            If objNode Is Nothing Then
                objNode = obj.SelectSingleNode("//Fault")
            End If
            ' Example: a reply whose body holds only a result element gives True; one that holds
            ' env:Fault gives False, even when that Fault is empty.
            If objNode Is Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            objNode = Nothing
        End Try
    End Function

#End Region

#Region " Fault "


    ''' <summary>Retrieve the Authencation No of user. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message. </param>
    ''' <returns>The user no of user.</returns>
    Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNode As XmlNode
        Try
            ' Finds the first unqualified AuthNo anywhere in the message, inside a Fault detail or
            ' not. An AuthNo in the message namespace is not matched, because the path carries no
            ' prefix.
            objNode = obj.SelectSingleNode("//AuthNo/text()")
        Catch ex As Exception
            objNode = Nothing
        End Try
        If objNode Is Nothing Then
            Return ""
        End If
        Return objNode.Value
    End Function

    ''' <summary>Retrieve the Abbr No of user. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message. </param>
    ''' <returns>The Abbr No of user.</returns>
    Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNode As XmlNode
        Try
            ' Same lookup as in GetAuthNo, applied to AbbrNo, with an empty string when the
            ' element is missing or empty.
            objNode = obj.SelectSingleNode("//AbbrNo/text()")
        Catch ex As Exception
            objNode = Nothing
        End Try
        If objNode Is Nothing Then
            Return ""
        End If
        Return objNode.Value
    End Function


    ''' <summary>Extract error information from xml message. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>Error Information.</returns>
    Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As DRADEVIO.bt.psa.v4.Data.CFault
        ' Returns Nothing in three cases the caller cannot tell apart: the message has no Fault, a
        ' required child is missing, or the text does not parse, because here LoadXml is inside
        ' the Try.
        Dim fault As New DRADEVIO.bt.psa.v4.Data.CFault
        Dim obj As New XmlDocument
        Dim objNode As XmlNode
        Try
            obj.LoadXml(xmlMessage)
            Dim ns As New XmlNamespaceManager(obj.NameTable)
            ns.AddNamespace("env", NM_SOAP_ENV)
            ns.AddNamespace("m", MessageNamespace)
            ' The namespaced Fault is tried first, so when both forms are present the env one is
            ' used.
            objNode = obj.SelectSingleNode("//env:Fault", ns)
            If objNode Is Nothing Then
                objNode = obj.SelectSingleNode("//Fault")
            End If
            If objNode Is Nothing Then
                Return Nothing
            End If

            ' faultcode is required. When it is absent, SelectSingleNode returns Nothing, .Value
            ' throws, and the Catch returns Nothing rather than a partly filled fault.
            fault.faultcode = objNode.SelectSingleNode("faultcode/text()", ns).Value()
            ' faultstring is optional and is simply not assigned when the element is absent.
            If objNode.SelectSingleNode("faultstring/text()", ns) IsNot Nothing Then
                fault.faultstring = objNode.SelectSingleNode("faultstring/text()", ns).Value()
            End If
            ' Result must be in the message namespace (prefix m) under an unqualified detail, and
            ' ResultInfo, FaultRequest and ErrorDetails are unqualified children of it. All three
            ' are required, and any missing one makes the method return Nothing.
            fault.detail.Result.ResultInfo = objNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", ns).Value()
            fault.detail.Result.FaultRequest = objNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", ns).Value()
            fault.detail.Result.ErrorDetails = objNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", ns).Value()
            ' ErrorDescription is the only optional field under Result.
            If objNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", ns) IsNot Nothing Then
                fault.detail.Result.ErrorDescription = objNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", ns).Value()
            End If

            Return fault
        Catch ex As Exception
            objNode = Nothing
            Return Nothing
        End Try
    End Function


#End Region

#Region " SupportFunction "

    ''' <summary>Setting SupportFunction. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>If the analysis is success,then return "True" else return "False".</returns>
    Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As CSupportFunction) As Boolean
        ' Fills the caller's object field by field and never replaces the reference. Returns False
        ' when SupportFunction is missing or any step throws, the latter because the Catch has no
        ' Return.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNode As XmlNode
        Try
            ' Each later path starts again from the root with //SupportFunction, so every field is
            ' taken from the first match of its own path in document order.
            objNode = obj.SelectSingleNode("//SupportFunction")
            If objNode Is Nothing Then
                Return False
            End If
            ' These eight fields are required. A missing one throws on .Value and the method
            ' returns False, and the fields assigned before it stay changed. Example: a reply
            ' without Fax3 sets CopyInfo through Fax2 and then stops.
            supportFunction.CopyInfo = obj.SelectSingleNode("//SupportFunction/Copy/text()").Value
            supportFunction.Print = obj.SelectSingleNode("//SupportFunction/Print/text()").Value
            supportFunction.Scan = obj.SelectSingleNode("//SupportFunction/Scan/text()").Value
            supportFunction.Fax = obj.SelectSingleNode("//SupportFunction/Fax/text()").Value
            supportFunction.Fax2 = obj.SelectSingleNode("//SupportFunction/Fax2/text()").Value
            supportFunction.Fax3 = obj.SelectSingleNode("//SupportFunction/Fax3/text()").Value
            supportFunction.Fax4 = obj.SelectSingleNode("//SupportFunction/Fax4/text()").Value
            supportFunction.MfpEquipModel = obj.SelectSingleNode("//SupportFunction/MfpEquipModel/text()").Value

            ' SipAdapter, Ifax and IpAddressFax fall back to the string "False" when absent, so a
            ' reply without them reads as unsupported rather than keeping an old value.
            objNode = obj.SelectSingleNode("//SupportFunction/SipAdapter/text()")
            If objNode Is Nothing Then
                supportFunction.SipAdapter = [Boolean].FalseString
            Else
                supportFunction.SipAdapter = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/Ifax/text()")
            If objNode Is Nothing Then
                supportFunction.Ifax = [Boolean].FalseString
            Else
                supportFunction.Ifax = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
            If objNode Is Nothing Then
                supportFunction.IpAddressFax = [Boolean].FalseString
            Else
                supportFunction.IpAddressFax = objNode.Value
            End If

            ' From here on, an absent element leaves its field with whatever value it held before
            ' the call, so one object reused across replies can carry values over.
            objNode = obj.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
            If objNode IsNot Nothing Then
                supportFunction.UsbHostBoard = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/Dsc/text()")
            If objNode IsNot Nothing Then
                supportFunction.Dsc = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/Bluetooth/text()")
            If objNode IsNot Nothing Then
                supportFunction.Bluetooth = objNode.Value
            End If

            ' The AppOption entries sit one level deeper. They are written into the existing
            ' AppOption object, and if that object is Nothing the assignment throws and the result
            ' is False.
            objNode = obj.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
            If objNode IsNot Nothing Then
                supportFunction.AppOption.BizhubRA = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
            If objNode IsNot Nothing Then
                supportFunction.AppOption.SearchLdap = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
            If objNode IsNot Nothing Then
                supportFunction.AppOption.UbiquitousClient = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
            If objNode IsNot Nothing Then
                supportFunction.AppOption.UbiquitousStorage = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
            If objNode IsNot Nothing Then
                supportFunction.AppOption.FileTypeNoLicence = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
            If objNode IsNot Nothing Then
                supportFunction.AppOption.UserControlCnt = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/Dsc2/text()")
            If objNode IsNot Nothing Then
                supportFunction.Dsc2 = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
            If objNode IsNot Nothing Then
                supportFunction.FtpPrinterFunc = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
            If objNode IsNot Nothing Then
                supportFunction.CustomDocumentMode = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/DsBoard/text()")
            If objNode IsNot Nothing Then
                supportFunction.DsBoard = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
            If objNode IsNot Nothing Then
                supportFunction.AllowIPFilterSetting = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
            If objNode IsNot Nothing Then
                supportFunction.PowerSaveTimeUpperLimitChange = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
            If objNode IsNot Nothing Then
                supportFunction.TxReportImageAttach = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/SlidePanel/text()")
            If objNode IsNot Nothing Then
                supportFunction.SlidePanel = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/TouchPanel/text()")
            If objNode IsNot Nothing Then
                supportFunction.TouchPanel = objNode.Value
            End If

            objNode = obj.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
            If objNode IsNot Nothing Then
                supportFunction.LocalInterfaceKit = objNode.Value
            End If

            ' Reached only when all eight required fields were present and no optional assignment
            ' threw.
            Return True
        Catch ex As Exception
            objNode = Nothing
        End Try
    End Function

#End Region

#Region " ExtensionFunction "

    ''' <summary>Setting ExtensionFunction. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>If the analysis is success,then return "True" else return "False".</returns>
    Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As CExtensionFunction) As Boolean
        ' Unlike SetSupportFunction, this replaces the caller's reference with a newly
        ' deserialized object. Members missing from the XML therefore take the type's initial
        ' values, not those of the object passed in.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        ' This lookup runs before the Try. When it finds nothing, the If is skipped and the
        ' function ends without a Return, which gives False.
        Dim objNode As XmlNode = obj.SelectSingleNode("//ExtensionFunction")
        Dim extensionFunctionResult As Object
        Dim extensionFunctionSerializer As XmlSerializer
        Try
            If objNode IsNot Nothing Then
                ' The serializer reads the element's full outer XML, so its name and namespace
                ' must match what the XmlSerializer mapping of CExtensionFunction expects. A
                ' mismatch throws InvalidOperationException, which the Catch turns into False with
                ' the caller's reference unchanged.
                extensionFunctionSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CExtensionFunction))
                extensionFunctionResult = extensionFunctionSerializer.Deserialize(New StringReader(objNode.OuterXml))

                If (extensionFunctionResult IsNot Nothing) Then
                    extensionFunction = CType(extensionFunctionResult, DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo.CExtensionFunction)
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            ' The Catch only clears locals, and the function then returns its default False.
            extensionFunctionResult = Nothing
            extensionFunctionSerializer = Nothing
            objNode = Nothing
            obj = Nothing
        End Try
    End Function

#End Region

#Region " DefaultSendJobSendConfiguration "
    ''' <summary>Setting Default Send Job Send Configuration. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>If the analysis is success,then return "True" else return "False".</returns>
    Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As CSendJobInf) As Boolean
        ' There is no Try here, so malformed text or a section the serializer rejects throws to
        ' the caller instead of returning False.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        ' Sections are handled in a fixed order: JobCommonConfiguration, FaxConfiguration,
        ' PrintConfiguration, ScanConfiguration, SendConfiguration. Each section that is present
        ' replaces the matching property of SendJobInf, and each absent one leaves that property
        ' as it was.
        Dim objNode As XmlNode = obj.SelectSingleNode("//JobCommonConfiguration")
        Dim commonConfig As Object
        If objNode IsNot Nothing Then
            '暫定初期化追加（復元データに個々のXMLタグが無い場合にデフォルト値が設定されない為）
            SendJobInf.JobCommonConfiguration.SetDefault()
            Dim commonConfigSerializer As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CJobCommonConfiguration))
            commonConfig = commonConfigSerializer.Deserialize(New StringReader(objNode.OuterXml))
            ' A Nothing result returns False at once. Sections already assigned stay assigned, and
            ' the later ones are not read.
            If (commonConfig Is Nothing) Then
                Return False
            Else
                SendJobInf.JobCommonConfiguration = CType(commonConfig, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CJobCommonConfiguration)
            End If
        End If

        objNode = obj.SelectSingleNode("//FaxConfiguration")
        If objNode IsNot Nothing Then
            '暫定初期化追加（復元データに個々のXMLタグが無い場合にデフォルト値が設定されない為）
            SendJobInf.FaxConfiguration.SetDefault()
            Dim faxConfigSerializer As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CFaxConfiguration))
            Dim faxConfig As Object
            faxConfig = faxConfigSerializer.Deserialize(New StringReader(objNode.OuterXml))
            If (faxConfig Is Nothing) Then
                Return False
            Else
                SendJobInf.FaxConfiguration = CType(faxConfig, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CFaxConfiguration)
            End If
        End If

        ' PrintConfiguration is the only section replaced without a SetDefault call on the current
        ' object first.
        objNode = obj.SelectSingleNode("//PrintConfiguration")
        If objNode IsNot Nothing Then
            Dim printConfigSerializer As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CPrintConfiguration))
            Dim printConfig As Object
            printConfig = printConfigSerializer.Deserialize(New StringReader(objNode.OuterXml))
            If (printConfig Is Nothing) Then
                Return False
            Else
                SendJobInf.PrintConfiguration = CType(printConfig, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CPrintConfiguration)
            End If
        End If

        objNode = obj.SelectSingleNode("//ScanConfiguration")
        If objNode IsNot Nothing Then
            SendJobInf.ScanConfiguration.SetDefault()
            Dim scanConfigSerializer As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CScanConfiguration))
            Dim scanConfig As Object
            scanConfig = scanConfigSerializer.Deserialize(New StringReader(objNode.OuterXml))
            If (scanConfig Is Nothing) Then
                Return False
            Else
                SendJobInf.ScanConfiguration = CType(scanConfig, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CScanConfiguration)
                ' These three scan flags are set to False after every replacement, whatever the
                ' message holds, so a restored ScanConfiguration never keeps them True.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
            End If
        End If

        objNode = obj.SelectSingleNode("//SendConfiguration")
        If objNode IsNot Nothing Then
            Dim sendConfigSerializer As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSendConfiguration))
            Dim sendConfig As Object
            sendConfig = sendConfigSerializer.Deserialize(New StringReader(objNode.OuterXml))
            If (sendConfig Is Nothing) Then
                Return False
            Else
                SendJobInf.SendConfiguration = CType(sendConfig, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter.CSendConfiguration)
                ' This Return True and the one at the end give the same result, so a message with
                ' none of the five sections also returns True.
                Return True
            End If
        End If
        Return True

    End Function
#End Region

#Region " Option "

    ''' <summary>Setting LoadingOption. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>If the analysis is success,then return "True" else return "False".</returns>
    Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As CLoadingOption) As Boolean
        ' Returns False when there is no Option element or when the Try throws. A deserialized
        ' Nothing still gives True and leaves LoadingOption unchanged.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNode As XmlNode
        Try
            ' The first Option element anywhere in the document is used, whatever its parent.
            objNode = obj.SelectSingleNode("//Option")
            If objNode Is Nothing Then
                Return False
            End If
            ' A successful deserialization yields a new CLoadingOption that replaces the caller's
            ' reference. Members absent from the XML take the type's initial values, not the old
            ' ones.
            Dim serializer As New XmlSerializer(GetType(CLoadingOption))
            Dim serializerTemp As Object = serializer.Deserialize(New StringReader(objNode.OuterXml()))
            If (serializerTemp IsNot Nothing) Then
                LoadingOption = CType(serializerTemp, CLoadingOption)
            End If

            Return True
        Catch ex As Exception
            objNode = Nothing
        End Try
    End Function

#End Region

#Region " SupportMessage "

    ''' <summary>Setting the list of supported messages. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>If the analysis is success,then return "True" else return "False".</returns>
    Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As System.Collections.Specialized.StringCollection) As Boolean
        ' Appends to messageList and never clears it, so two calls with the same reply list every
        ' Api twice. An ApiList with no Api children returns True and adds nothing.
        Dim obj As New XmlDocument
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNodeList As XmlNodeList
        Dim objNode As XmlNode
        Try
            ' A missing ApiList returns False. When at least one Api exists and messageList is
            ' Nothing, the first Add throws and the Catch makes the result False.
            objNode = obj.SelectSingleNode("//ApiList")
            If objNode Is Nothing Then
                Return False
            End If
            ' Api elements are gathered from every ApiList in the document in document order, not
            ' only from the first ApiList found above.
            objNodeList = obj.SelectNodes("//ApiList/Api")
            For Each objNodeTemp As XmlNode In objNodeList
                ' InnerXml keeps entity escapes and any child markup as written, so "A&amp;B" is
                ' stored as is rather than as "A&B".
                messageList.Add(objNodeTemp.InnerXml)
            Next

            Return True
        Catch ex As Exception
            objNode = Nothing
        End Try
    End Function
#End Region

#Region " Others "


    ''' <summary>Setting UserCounter. </summary>
    ''' <param name="xmlMessage">The xml message.</param>
    ''' <param name="MessageNamespace">The namespace of XML Message.</param>
    ''' <returns>The number of AuthCounter entries, or 0 when there are none. </returns>
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
        ' Each AuthCounter carries one user's data, keyed by its own AuthNo. An AuthCounter
        ' without an AuthNo element ends the method with 0.
        ' Each counter list is read from its own AuthCounter. The result is the number of
        ' AuthCounter entries, matched or not. 0 means there was no AuthCounterList or some
        ' step failed. Example: three entries with AuthNo 5, 9 and 12, and htuserList holding
        ' only "9" mapped to 2, fill only userLst.Item(2) from the second entry and return 3.
        Dim obj As New XmlDocument
        ' LoadXml runs outside the Try, so malformed text throws to the caller rather than
        ' returning 0.
        obj.LoadXml(xmlMessage)
        Dim ns As New XmlNamespaceManager(obj.NameTable)
        ns.AddNamespace("m", MessageNamespace)
        Dim objNodeList As XmlNodeList
        Dim objNode As XmlNode
        Dim objNodeSub As XmlNode
        Dim typeCounter As CTypeCounter
        Dim j As Integer
        Dim index As Integer
        Dim bresult As Boolean
        Dim sAuthID As String

        Try
            ' An empty <AuthCounterList/> passes this test and then returns its count, 0, the same
            ' value a missing list gives.
            objNode = obj.SelectSingleNode("//AuthCounterList")
            If objNode Is Nothing Then
                Return 0
            Else
                objNodeList = obj.SelectNodes("//AuthCounterList/AuthCounter")

                For Each objNodeTemp As XmlNode In objNodeList
                    ' The AuthNo is read from this AuthCounter itself.
                    sAuthID = objNodeTemp.SelectSingleNode("AuthNo", ns).InnerText
                    bresult = False
                    ' The table is searched with the AuthNo text as a String key, so it must be
                    ' keyed by strings. An Integer key 9 never equals the string "9".
                    bresult = htuserList.Contains(sAuthID)

                    If bresult = True Then
                        ' The stored value is converted with CInt and used as a position in
                        ' userLst. An exception from the conversion or the lookup ends the method
                        ' with 0, and users already updated by earlier entries keep their changes.
                        index = CInt(htuserList.Item(sAuthID))
                        ' Two entries with the same AuthNo update the same user in order. Lists
                        ' present in the later entry replace those from the earlier one, and lists
                        ' it lacks keep the earlier entry's values.
                        With userLst.Item(index).AuthCounter
                            '設定
                            'TotalCounterList
                            objNode = objNodeTemp.SelectSingleNode("TotalCounterList")
                            ' This test covers the current entry. When it has a TotalCounterList, the matched
                            ' user's list is rebuilt from scratch and the user's earlier counters are dropped.
                            If objNode IsNot Nothing Then
                                .TotalCounterList = Nothing
                                .TotalCounterList = New CTypeCounterCollection
                                ' The list is taken from the current entry.
                                objNodeSub = objNode
                                j = 0
                                ' For Each over an XmlNode walks its child nodes, so comments and
                                ' any element without Type are skipped by the next line. An
                                ' element that has Type but no Count throws, and the method
                                ' returns 0.
                                For Each objNodeTempSub As XmlNode In objNodeSub
                                    If objNodeTempSub.SelectSingleNode("Type") Is Nothing Then Continue For

                                    typeCounter = New CTypeCounter
                                    typeCounter.CounterType = objNodeTempSub.SelectSingleNode("Type").InnerText
                                    typeCounter.Count = objNodeTempSub.SelectSingleNode("Count").InnerText
                                    .TotalCounterList.Add(typeCounter)
                                    j = j + 1
                                Next
                            End If

                            'CopyCounterList
                            objNode = objNodeTemp.SelectSingleNode("CopyCounterList")
                            ' Rebuilt under the same rule as TotalCounterList: only a list present
                            ' in this entry replaces the user's list.
                            If objNode IsNot Nothing Then
                                .CopyCounterList = Nothing
                                .CopyCounterList = New CTypeCounterCollection
                                objNodeSub = objNode
                                j = 0
                                For Each objNodeTempSub As XmlNode In objNodeSub
                                    If objNodeTempSub.SelectSingleNode("Type") Is Nothing Then Continue For

                                    typeCounter = New CTypeCounter
                                    typeCounter.CounterType = objNodeTempSub.SelectSingleNode("Type").InnerText
                                    typeCounter.Count = objNodeTempSub.SelectSingleNode("Count").InnerText
                                    .CopyCounterList.Add(typeCounter)
                                    j = j + 1
                                Next
                            End If

                            'PrintCounterList
                            objNode = objNodeTemp.SelectSingleNode("PrintCounterList")
                            If objNode IsNot Nothing Then
                                .PrintCounterList = Nothing
                                .PrintCounterList = New CTypeCounterCollection
                                objNodeSub = objNode
                                j = 0
                                For Each objNodeTempSub As XmlNode In objNodeSub
                                    If objNodeTempSub.SelectSingleNode("Type") Is Nothing Then Continue For

                                    typeCounter = New CTypeCounter
                                    typeCounter.CounterType = objNodeTempSub.SelectSingleNode("Type").InnerText
                                    typeCounter.Count = objNodeTempSub.SelectSingleNode("Count").InnerText
                                    .PrintCounterList.Add(typeCounter)
                                    j = j + 1
                                Next
                            End If

                            'ScanFaxCounterList
                            objNode = objNodeTemp.SelectSingleNode("ScanFaxCounterList")
                            If objNode IsNot Nothing Then
                                .ScanFaxCounterList = Nothing
                                .ScanFaxCounterList = New CTypeCounterCollection
                                objNodeSub = objNode
                                j = 0
                                For Each objNodeTempSub As XmlNode In objNodeSub
                                    If objNodeTempSub.SelectSingleNode("Type") Is Nothing Then Continue For

                                    typeCounter = New CTypeCounter
                                    typeCounter.CounterType = objNodeTempSub.SelectSingleNode("Type").InnerText
                                    typeCounter.Count = objNodeTempSub.SelectSingleNode("Count").InnerText
                                    .ScanFaxCounterList.Add(typeCounter)
                                    j = j + 1
                                Next
                            End If

                            'TotalCounterData
                            objNode = objNodeTemp.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                            ' The two rates are copied as text only when present, so a missing
                            ' rate keeps the user's earlier value instead of being cleared.
                            If objNode IsNot Nothing Then
                                .TotalCounterData.Nin1TotalRate = objNode.InnerText
                            End If

                            objNode = objNodeTemp.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                            If objNode IsNot Nothing Then
                                .TotalCounterData.DuplexTotalRate = objNode.InnerText
                            End If

                            'OtherCounterList
                            objNode = objNodeTemp.SelectSingleNode("OtherCounterList")
                            ' Read last for each entry. A throw here comes after this user's other
                            ' lists have already been rebuilt, and those changes remain.
                            If objNode IsNot Nothing Then
                                .OtherCounterList = Nothing
                                .OtherCounterList = New CTypeCounterCollection
                                objNodeSub = objNode
                                j = 0
                                For Each objNodeTempSub As XmlNode In objNodeSub
                                    If objNodeTempSub.SelectSingleNode("Type") Is Nothing Then Continue For

                                    typeCounter = New CTypeCounter
                                    typeCounter.CounterType = objNodeTempSub.SelectSingleNode("Type").InnerText
                                    typeCounter.Count = objNodeTempSub.SelectSingleNode("Count").InnerText
                                    .OtherCounterList.Add(typeCounter)
                                    j = j + 1
                                Next
                            End If

                        End With
                    End If
                Next

                Return objNodeList.Count()
            End If
        Catch ex As Exception
            objNode = Nothing
            Return 0
        End Try
    End Function

#End Region

End Class

End Namespace
