' Shared helpers that read a SOAP response given as a string. Each call parses the message into
' its own XmlDocument, so calls share no state except the SOAP 1.1 envelope namespace constant.
' Some methods return one value: an element's text, whether a Fault is present, or a CFault. The
' Set methods copy or deserialize parts of the message into objects the caller passes ByRef.
' Element paths have no prefix and start with //, so they match the first element of that name in
' no namespace anywhere in the message; only the Fault lookup and the fault detail's Result use a
' namespace. Every method except GetFault lets invalid XML throw from LoadXml, and
' SetDefaultSendJobSendConfiguration catches nothing at all.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.Data

Namespace Utility
Partial Public Class CMessageUtility

#Region "Definition"

        ' namespaces, tags and aliases
    Private Const NM_SOAP_ENV = "http://schemas.xmlsoap.org/soap/envelope/" 'SOAP

#End Region

#Region "Constant"

#End Region

#Region "Public Properties"

#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Returns the text of the first AuthKey element in document order, at any depth, or an empty
    ''' string when there is none. The path has no prefix, so an AuthKey in a namespace is not
    ''' found, and an empty &lt;AuthKey/&gt; has no text node; both cases give "". LoadXml sits
    ''' outside the Try, so malformed XML throws to the caller instead of giving "".
    ''' </summary>
    Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument()
        ' With no resolver, loading does not fetch an external DTD or any entities the message
        ' refers to; every method here loads the message the same way.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Try
            ' Only the first text child is taken, so a value split by a comment, such as
            ' "ab<!--x-->cd", yields just "ab".
            node = xmlDoc.SelectSingleNode("//AuthKey/text()")
        Catch ex As Exception
            node = Nothing
        End Try
        If node Is Nothing Then
            Return ""
        End If
        Return node.Value
    End Function
    ''' <summary>
    ''' Same lookup as ExtractAuthKey, for the first LockKey text in no namespace: "" when the
    ''' element is absent or empty, and an exception from LoadXml when the XML is malformed.
    ''' </summary>
    Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//LockKey/text()")
        Catch ex As Exception
            node = Nothing
        End Try
        If node Is Nothing Then
            Return ""
        End If
        Return node.Value
    End Function
    ''' <summary>
    ''' Treats a message as an acknowledgement when it has no Fault element. It looks first for a
    ''' Fault in the SOAP 1.1 envelope namespace, then for one in no namespace, each at any depth.
    ''' For example, a body holding &lt;env:Fault&gt; or a bare &lt;Fault&gt; returns False, and a
    ''' body with neither returns True. A Fault in any other namespace is not seen, so that message
    ''' also counts as an acknowledgement.
    ''' </summary>
    Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("env", NM_SOAP_ENV)
        Dim node As XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//env:Fault", xmlNsmgr)
            If node Is Nothing Then
                node = xmlDoc.SelectSingleNode("//Fault")
            End If
            If node Is Nothing Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' If a search throws, control leaves the Try without reaching a Return, so the method
            ' yields False, the Boolean default.
            node = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns the text of the first AuthNo element in no namespace, anywhere in the message. It
    ''' gives "" when AuthNo is missing or empty, and, as in ExtractAuthKey, malformed XML throws
    ''' from LoadXml.
    ''' </summary>
    Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//AuthNo/text()")
        Catch ex As Exception
            node = Nothing
        End Try
        If node Is Nothing Then
            Return ""
        End If
        Return node.Value
    End Function
    ''' <summary>
    ''' Same pattern for the first AbbrNo element: its first text node, or "" when it is missing or
    ''' empty.
    ''' </summary>
    Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//AbbrNo/text()")
        Catch ex As Exception
            node = Nothing
        End Try
        If node Is Nothing Then
            Return ""
        End If
        Return node.Value
    End Function
    ''' <summary>
    ''' Builds a CFault from the message's Fault element, using the same envelope-then-unqualified
    ''' search as IsAck, and returns Nothing when there is no Fault. Loading sits inside the Try, so
    ''' malformed XML also gives Nothing instead of throwing, and so does any missing required part
    ''' noted below.
    ''' </summary>
    Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault
        Dim fault As New CFault()
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        Dim xmlNsmgr As XmlNamespaceManager
        Dim faultnode As XmlNode
        Try
            xmlDoc.LoadXml(xmlMessage)
            xmlNsmgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsmgr.AddNamespace("env", NM_SOAP_ENV)
            xmlNsmgr.AddNamespace("m", MessageNamespace)
            faultnode = xmlDoc.SelectSingleNode("//env:Fault", xmlNsmgr)
            If faultnode Is Nothing Then
                ' A Fault found only in no namespace passes this check. The fields below are read
                ' from the Fault found.
                faultnode = xmlDoc.SelectSingleNode("//Fault")
            End If
            If faultnode Is Nothing Then
                Return Nothing
            End If
            ' faultcode is required and must be a direct child of the Fault in no namespace. If it
            ' or its text is missing, reading Value on Nothing throws and the catch returns
            ' Nothing; an empty <faultcode/> fails the same way.
            fault.faultcode = faultnode.SelectSingleNode("faultcode/text()", xmlNsmgr).Value
            ' faultstring is optional. When it is absent, the field keeps whatever value the new
            ' CFault started with.
            If faultnode.SelectSingleNode("faultstring/text()", xmlNsmgr) IsNot Nothing Then
                fault.faultstring = faultnode.SelectSingleNode("faultstring/text()", xmlNsmgr).Value
            End If
            ' The detail path needs Result in the caller's MessageNamespace, bound to prefix m,
            ' while detail and Result's children stay in no namespace. For example,
            ' <detail><m:Result><ResultInfo>x</ResultInfo>…</m:Result></detail> matches, but a
            ' Result in no namespace does not, and the whole call then returns Nothing.
            ' ResultInfo, FaultRequest and ErrorDetails are required in this way.
            fault.detail.Result.ResultInfo = faultnode.SelectSingleNode("detail/m:Result/ResultInfo/text()", xmlNsmgr).Value
            fault.detail.Result.FaultRequest = faultnode.SelectSingleNode("detail/m:Result/FaultRequest/text()", xmlNsmgr).Value
            fault.detail.Result.ErrorDetails = faultnode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", xmlNsmgr).Value
            ' ErrorDescription is the only optional field under Result; if it is absent, its value
            ' is left as the new CFault had it.
            If faultnode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", xmlNsmgr) IsNot Nothing Then
                fault.detail.Result.ErrorDescription = faultnode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", xmlNsmgr).Value
            End If
            Return fault
        Catch ex As Exception
            faultnode = Nothing
            ' Any failure after the Fault is found, such as a missing ErrorDetails, discards the
            ' partly filled CFault and returns Nothing, so a caller gets either a complete read or
            ' Nothing.
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Copies the SupportFunction flags from the message into the caller's existing object,
    ''' property by property, and returns True. It returns False when no SupportFunction element
    ''' exists. The object is written in place rather than replaced, so fields the message leaves
    ''' out keep their earlier values. Each path starts with //SupportFunction, so the first
    ''' matching child under any SupportFunction element in the document is used.
    ''' </summary>
    Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As DataObjectV65.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Try
            node = xmlDoc.SelectSingleNode("//SupportFunction")
            If node Is Nothing Then
                Return False
            Else
                ' Copy through MfpEquipModel are required. If any is missing or empty, reading
                ' Value on Nothing throws, the method ends with the Boolean default False, and
                ' fields assigned before it stay changed. For example, a message without Fax3
                ' updates CopyInfo, Print, Scan, Fax and Fax2, then returns False.
                supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value
                supportFunction.Fax3 = xmlDoc.SelectSingleNode("//SupportFunction/Fax3/text()").Value
                supportFunction.Fax4 = xmlDoc.SelectSingleNode("//SupportFunction/Fax4/text()").Value
                supportFunction.MfpEquipModel = xmlDoc.SelectSingleNode("//SupportFunction/MfpEquipModel/text()").Value
                ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString ("False")
                ' when absent or empty, so an earlier value is always overwritten; for example,
                ' <Ifax/> sets Ifax to "False".
                node = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If node Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If
                ' From here on each element is optional, and when it is absent or empty the
                ' property is left untouched rather than reset.
                node = xmlDoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If node IsNot Nothing Then
                    supportFunction.UsbHostBoard = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If node IsNot Nothing Then
                    supportFunction.Bluetooth = node.Value
                End If
                ' These values sit one level deeper, under SupportFunction/AppOption, and are
                ' written into the nested AppOption object.
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/BizhubRA/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.BizhubRA = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/SearchLdap/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.SearchLdap = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousClient/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UbiquitousClient = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/UbiquitousStorage/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UbiquitousStorage = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/FileTypeNoLicence/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.FileTypeNoLicence = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/AppOption/UserControlCnt/text()")
                If node IsNot Nothing Then
                    supportFunction.AppOption.UserControlCnt = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc2 = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/FtpPrinterFunc/text()")
                If node IsNot Nothing Then
                    supportFunction.FtpPrinterFunc = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/CustomDocumentMode/text()")
                If node IsNot Nothing Then
                    supportFunction.CustomDocumentMode = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/DsBoard/text()")
                If node IsNot Nothing Then
                    supportFunction.DsBoard = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/AllowIPFilterSetting/text()")
                If node IsNot Nothing Then
                    supportFunction.AllowIPFilterSetting = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/PowerSaveTimeUpperLimitChange/text()")
                If node IsNot Nothing Then
                    supportFunction.PowerSaveTimeUpperLimitChange = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/TxReportImageAttach/text()")
                If node IsNot Nothing Then
                    supportFunction.TxReportImageAttach = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/SlidePanel/text()")
                If node IsNot Nothing Then
                    supportFunction.SlidePanel = node.Value
                End If
                node = xmlDoc.SelectSingleNode("//SupportFunction/TouchPanel/text()")
                If node IsNot Nothing Then
                    supportFunction.TouchPanel = node.Value
                End If
                'Local Interface Kit
                node = xmlDoc.SelectSingleNode("//SupportFunction/LocalInterfaceKit/text()")
                If node IsNot Nothing Then
                    supportFunction.LocalInterfaceKit = node.Value
                End If
                Return True
            End If
        Catch ex As Exception
            node = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deserializes the first ExtensionFunction element, found at any depth, with an XmlSerializer
    ''' for CExtensionFunction. The new object goes back through the ByRef argument, replacing the
    ''' caller's reference rather than updating the object it held. Only the element's OuterXml is
    ''' given to the serializer, so its root name and namespace must match what the serializer
    ''' expects for that type; otherwise Deserialize throws, and the method ends with the Boolean
    ''' default False and leaves the caller's reference as it was.
    ''' </summary>
    Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As DataObjectV65.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean
        Dim obj As Object
        Dim serializer As Xml.Serialization.XmlSerializer
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = xmlDoc.SelectSingleNode("//ExtensionFunction")

        Try
            ' With no ExtensionFunction element, the If is skipped and the method falls through to
            ' return False without touching the argument.
            If Not node Is Nothing Then
                serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.DetailInfo.CExtensionFunction))
                obj = serializer.Deserialize(New IO.StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    extensionFunction = CType(obj, DataObjectV65.Device.AdminSetting.DetailInfo.CExtensionFunction)
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
            ' These assignments only clear locals; the caller still gets False and keeps its
            ' original object.
            obj = Nothing
            serializer = Nothing
            node = Nothing
            xmlDoc = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Replaces each configuration section of the caller's SendJobInf that the message contains, in
    ''' a fixed order: JobCommon, Fax, Print, Scan, then Send. Sections the message lacks are left
    ''' as they were, so a message with only FaxConfiguration changes only that property and returns
    ''' True. Nothing is caught, so malformed XML or a Deserialize error throws to the caller. A
    ''' failure part-way leaves the earlier sections already replaced.
    ''' </summary>
    Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As DataObjectV65.Device.Address.Parameter.CSendJobInf) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim obj As Object
        Dim xmlNode As XmlNode
        Dim serializer As Xml.Serialization.XmlSerializer

        'JobCommonConfiguration
        xmlNode = xmlDoc.SelectSingleNode("//JobCommonConfiguration")
        If xmlNode IsNot Nothing Then
            ' SetDefault runs on the instance the property currently holds, and the deserialized
            ' object then replaces that instance in the property. The Print and Send sections are
            ' replaced without this call.
            SendJobInf.JobCommonConfiguration.SetDefault()

            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.Address.Parameter.CJobCommonConfiguration))
            obj = serializer.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            ' If Deserialize returns Nothing, processing stops with False and the sections after
            ' this one are not read.
            If obj IsNot Nothing Then
                SendJobInf.JobCommonConfiguration = CType(obj, DataObjectV65.Device.Address.Parameter.CJobCommonConfiguration)
            Else
                Return False
            End If
        End If

        'FaxConfiguration
        xmlNode = xmlDoc.SelectSingleNode("//FaxConfiguration")
        If xmlNode IsNot Nothing Then
            SendJobInf.FaxConfiguration.SetDefault()

            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.Address.Parameter.CFaxConfiguration))
            obj = serializer.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If obj IsNot Nothing Then
                SendJobInf.FaxConfiguration = CType(obj, DataObjectV65.Device.Address.Parameter.CFaxConfiguration)
            Else
                Return False
            End If
        End If

        'PrintConfiguration
        xmlNode = xmlDoc.SelectSingleNode("//PrintConfiguration")
        If xmlNode IsNot Nothing Then
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.Address.Parameter.CPrintConfiguration))
            obj = serializer.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If obj IsNot Nothing Then
                SendJobInf.PrintConfiguration = CType(obj, DataObjectV65.Device.Address.Parameter.CPrintConfiguration)
            Else
                Return False
            End If
        End If

        'ScanConfiguration
        xmlNode = xmlDoc.SelectSingleNode("//ScanConfiguration")
        If xmlNode IsNot Nothing Then
            SendJobInf.ScanConfiguration.SetDefault()

            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.Address.Parameter.CScanConfiguration))
            obj = serializer.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If obj IsNot Nothing Then
                SendJobInf.ScanConfiguration = CType(obj, DataObjectV65.Device.Address.Parameter.CScanConfiguration)
                ' These three scan flags are forced to False whatever the message holds, so a true
                ' value in ScanConfiguration never reaches the caller.
                SendJobInf.ScanConfiguration.IsThick = False
                SendJobInf.ScanConfiguration.IsNegPosReverse = False
                SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
            Else
                Return False
            End If
        End If

        'SendConfiguration
        xmlNode = xmlDoc.SelectSingleNode("//SendConfiguration")
        If xmlNode IsNot Nothing Then
            serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.Address.Parameter.CSendConfiguration))
            obj = serializer.Deserialize(New IO.StringReader(xmlNode.OuterXml))
            If obj IsNot Nothing Then
                SendJobInf.SendConfiguration = CType(obj, DataObjectV65.Device.Address.Parameter.CSendConfiguration)
                ' SendConfiguration is the last section, so returning here gives the same result
                ' as the final Return True.
                Return True
            Else
                Return False
            End If
        End If
        ' Reached when SendConfiguration is absent, including for a message with none of the five
        ' sections.
        Return True
    End Function
    ''' <summary>
    ''' Deserializes the first Option element, at any depth, into a new CLoadingOption and replaces
    ''' the caller's reference with it. It returns False when there is no Option element and True
    ''' once one is found, even if Deserialize returns Nothing and the reference stays unchanged. A
    ''' Deserialize exception, such as a root-name mismatch, is caught and ends the method with the
    ''' Boolean default False.
    ''' </summary>
    Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As DataObjectV65.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Dim serializer As Xml.Serialization.XmlSerializer
        Try
            node = xmlDoc.SelectSingleNode("//Option")
            If node Is Nothing Then
                Return False
            Else
                serializer = New Xml.Serialization.XmlSerializer(GetType(DataObjectV65.Device.AdminSetting.DetailInfo.CLoadingOption))
                Dim obj As Object = serializer.Deserialize(New IO.StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    LoadingOption = CType(obj, DataObjectV65.Device.AdminSetting.DetailInfo.CLoadingOption)
                End If
                Return True
            End If
        Catch ex As Exception
            node = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Appends the inner markup of every Api child of any ApiList element to the caller's
    ''' collection. It returns True, or False when no ApiList exists. Items are added after whatever
    ''' the collection already holds, with no clearing or duplicate check, so calling it twice on
    ''' one message lists each Api twice. An ApiList with no Api children still returns True and
    ''' adds nothing.
    ''' </summary>
    Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As Specialized.StringCollection) As Boolean
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Dim nodes As XmlNodeList
        Try
            node = xmlDoc.SelectSingleNode("//ApiList")
            If node Is Nothing Then
                Return False
            Else
                ' The node-set spans all ApiList elements in document order, not only the first
                ' one found above. For example, two ApiList elements with 2 and 3 Api children add
                ' 5 strings.
                nodes = xmlDoc.SelectNodes("//ApiList/Api")
                For Each n As XmlNode In nodes
                    ' InnerXml keeps any child markup as literal text, and XML escapes stay
                    ' escaped (for example, "&amp;").
                    messageList.Add(n.InnerXml)
                Next
                Return True
            End If
        Catch ex As Exception
            ' A failure here, such as a Nothing collection, ends the method with the Boolean
            ' default False, and strings added before the failure remain.
            node = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Updates per-user counters in userLst from each AuthCounter entry of the message. htuserList
    ''' maps an AuthNo string to that user's position in userLst. The result is the number of
    ''' AuthCounter entries in the message, skipped ones included, and 0 when there is no
    ''' AuthCounterList or when any step throws. For example, with keys "5" and "7" and entries for
    ''' AuthNo 5, 9 and 7, the two mapped users are updated, 9 is skipped, and 3 is returned.
    ''' </summary>
    Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As DataObjectV65.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
        Dim xmlDoc As New XmlDocument()
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(xmlMessage)
        Dim xmlNsmgr As New XmlNamespaceManager(xmlDoc.NameTable)
        xmlNsmgr.AddNamespace("m", MessageNamespace)
        Dim nodes As XmlNodeList
        Dim node, nodeList As XmlNode
        Dim nIndex As Integer
        Dim bIsContains As Boolean
        Dim TypeCounter As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter

        Dim TotalCounterList, CopyCounterList, PrintCounterList, ScanFaxCounterList, OtherCounterList As XmlNode
        Dim TotalCounterCount, CopyCounter, PrintCounter, ScanFaxCouter, OtherCounter As Integer

        Dim CurrentUserInfo As DataObjectV65.Device.UserAuth.CUserInfo
        Dim CurrentUserAuthAtr As DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
        Dim list_AuthNo As String

        Try
            node = xmlDoc.SelectSingleNode("//AuthCounterList")
            If node Is Nothing Then
                ' Return Nothing in an Integer function yields 0, the same value the catch path
                ' gives.
                Return Nothing
            Else
                ' The AuthNo is read from this AuthCounter itself.
                nodes = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter")
                ' Each entry must have an AuthNo child in no namespace. If one lacks it, reading
                ' InnerText on Nothing throws and the call returns 0, while users changed by
                ' earlier entries keep their changes.
                For Each nodeList In nodes
                    ' get number user 
                    list_AuthNo = nodeList.SelectSingleNode("AuthNo", xmlNsmgr).InnerText
                    bIsContains = False
                    ' InnerText is used untrimmed as the key, so " 5 " with spaces does not find a
                    ' key stored as "5".
                    bIsContains = htuserList.Contains(list_AuthNo)
                    ' AuthNo values not in htuserList are skipped.
                    If bIsContains = True Then
                        ' Takes this entry's counter list as a presence check. If it has none, this user's
                        ' list is left as it was.
                        nIndex = htuserList.Item(list_AuthNo)
                        ' The value stored under the key is the position passed to userLst.Item,
                        ' so htuserList must be built from this same userLst, in the same order.
                        CurrentUserInfo = userLst.Item(nIndex)
                        CurrentUserAuthAtr = CurrentUserInfo.AuthCounter
                        node = nodeList.SelectSingleNode("TotalCounterList")
                        If node Is Nothing Then
                        Else
                            ' The old list is dropped, not merged: afterwards the user has exactly
                            ' the counters in this entry's TotalCounterList, possibly none.
                            CurrentUserAuthAtr.TotalCounterList = Nothing
                            CurrentUserAuthAtr.TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                            ' The list is this AuthCounter's own. The same applies to the Copy, Print, ScanFax
                            ' and Other lists below.
                            TotalCounterList = node
                            TotalCounterCount = 0
                            ' Iterating an XmlNode walks its child nodes. Any child element with a
                            ' Type child becomes one entry, whatever its own name, and text,
                            ' whitespace or comment children have no Type and are skipped. For
                            ' example, two children with Type A, Count 10 and Type B, Count 4 give
                            ' a two-entry list. A child with Type but no Count throws, and the
                            ' call returns 0.
                            For Each TotalChild As XmlNode In TotalCounterList
                                If TotalChild.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    TypeCounter = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
                                    TypeCounter.CounterType = TotalChild.SelectSingleNode("Type").InnerText
                                    TypeCounter.Count = TotalChild.SelectSingleNode("Count").InnerText
                                    CurrentUserAuthAtr.TotalCounterList.Add(TypeCounter)
                                    TotalCounterCount = TotalCounterCount + 1
                                End If
                            Next
                        End If

                        ' Copy, Print, ScanFax and Other counters follow the same rules as the
                        ' total list: the list is replaced only when its element is present, and
                        ' children without Type are skipped.
                        node = nodeList.SelectSingleNode("CopyCounterList")
                        If node Is Nothing Then
                        Else
                            CurrentUserAuthAtr.CopyCounterList = Nothing
                            CurrentUserAuthAtr.CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                            CopyCounterList = node
                            CopyCounter = 0
                            For Each CopyChild As XmlNode In CopyCounterList
                                If CopyChild.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    TypeCounter = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
                                    TypeCounter.CounterType = CopyChild.SelectSingleNode("Type").InnerText
                                    TypeCounter.Count = CopyChild.SelectSingleNode("Count").InnerText
                                    CurrentUserAuthAtr.CopyCounterList.Add(TypeCounter)
                                    CopyCounter = CopyCounter + 1
                                End If
                            Next
                        End If

                        node = nodeList.SelectSingleNode("PrintCounterList")
                        If node Is Nothing Then
                        Else
                            CurrentUserAuthAtr.PrintCounterList = Nothing
                            CurrentUserAuthAtr.PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                            PrintCounterList = node
                            PrintCounter = 0
                            For Each PrintChild As XmlNode In PrintCounterList
                                If PrintChild.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    TypeCounter = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
                                    TypeCounter.CounterType = PrintChild.SelectSingleNode("Type").InnerText
                                    TypeCounter.Count = PrintChild.SelectSingleNode("Count").InnerText
                                    CurrentUserAuthAtr.PrintCounterList.Add(TypeCounter)
                                    PrintCounter = PrintCounter + 1
                                End If
                            Next
                        End If

                        node = nodeList.SelectSingleNode("ScanFaxCounterList")
                        If node Is Nothing Then
                        Else
                            CurrentUserAuthAtr.ScanFaxCounterList = Nothing
                            CurrentUserAuthAtr.ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                            ScanFaxCounterList = node
                            ScanFaxCouter = 0
                            For Each ScanFaxChild As XmlNode In ScanFaxCounterList
                                If ScanFaxChild.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    TypeCounter = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
                                    TypeCounter.CounterType = ScanFaxChild.SelectSingleNode("Type").InnerText
                                    TypeCounter.Count = ScanFaxChild.SelectSingleNode("Count").InnerText
                                    CurrentUserAuthAtr.ScanFaxCounterList.Add(TypeCounter)
                                    ScanFaxCouter = ScanFaxCouter + 1
                                End If
                            Next
                        End If

                        ' The rates are read from this AuthCounter's TotalCounterData.
                        node = nodeList.SelectSingleNode("TotalCounterData/Nin1TotalRate")
                        If node Is Nothing Then
                        Else
                            ' Each rate is set only when present, so a missing one keeps the
                            ' user's previous value; the rates have no reset step like the lists.
                            CurrentUserAuthAtr.TotalCounterData.Nin1TotalRate = node.InnerText
                        End If

                        node = nodeList.SelectSingleNode("TotalCounterData/DuplexTotalRate")
                        If node Is Nothing Then
                        Else
                            CurrentUserAuthAtr.TotalCounterData.DuplexTotalRate = node.InnerText
                        End If

                        node = nodeList.SelectSingleNode("OtherCounterList")
                        If node Is Nothing Then
                        Else
                            CurrentUserAuthAtr.OtherCounterList = Nothing
                            CurrentUserAuthAtr.OtherCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection
                            OtherCounterList = node
                            OtherCounter = 0
                            For Each OtherChild As XmlNode In OtherCounterList
                                If OtherChild.SelectSingleNode("Type") Is Nothing Then
                                Else
                                    TypeCounter = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
                                    TypeCounter.CounterType = OtherChild.SelectSingleNode("Type").InnerText
                                    TypeCounter.Count = OtherChild.SelectSingleNode("Count").InnerText
                                    CurrentUserAuthAtr.OtherCounterList.Add(TypeCounter)
                                    OtherCounter = OtherCounter + 1
                                End If
                            Next
                        End If
                        CurrentUserAuthAtr = Nothing
                    End If
                Next
                ' This counts every AuthCounter entry, including those whose AuthNo was not in
                ' htuserList, so it is not the number of users updated.
                Return nodes.Count
            End If
        Catch ex As Exception
            ' Falling out of the catch gives the Integer default 0, the same as a message without
            ' AuthCounterList, so the return value does not tell a failure apart from an empty
            ' message.
            node = Nothing
        End Try
    End Function
    

#End Region

End Class
End Namespace
