' Parses SOAP reply strings from a device into plain values and data objects. Each method loads
' the reply into its own XmlDocument with the resolver turned off. It then finds elements with
' XPath that mostly uses unqualified names matched anywhere in the document. Some methods return a
' scalar: a key, a number, an acknowledgement flag or a CFault. The Set methods fill an object the
' caller passes ByRef and report parse success. The methods share no state apart from the envelope
' namespace constant, so they need no call order, and malformed XML from LoadXml reaches the
' caller from every method except GetFault.
Option Explicit On
Option Strict On
Imports System.Xml
Imports System.IO
Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.XSD
Imports DRADEVIO.bt.psa.v4.Managers


Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Envelope namespace used to find a namespace-qualified Fault; IsAck and GetFault bind it
        ''' to the prefix env and then also try a Fault element that has no namespace.
        ''' </summary>
        Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

        ''' <summary>
        ''' Returns the text of the first AuthKey element in document order, matched only when that
        ''' element has no namespace, or an empty string when none is found. For example,
        ''' &lt;AuthKey&gt;abc&lt;/AuthKey&gt; gives "abc", while an empty &lt;AuthKey/&gt; has no
        ''' text node and also gives "", so a blank key and a missing key look the same to the
        ''' caller.
        ''' </summary>
        Public Shared Function ExtractAuthKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim AuthKey As String
            Dim authKeyNode As XmlNode
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            ' Turning the resolver off keeps LoadXml from fetching external DTDs or entities named
            ' in the reply; LoadXml sits outside the Try, so malformed XML throws to the caller.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                ' text() selects only the first text node, so content broken up by a child element
                ' or a comment yields just its leading part.
                authKeyNode = xmlDoc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                authKeyNode = Nothing
            End Try

            If (authKeyNode Is Nothing) Then
                Return ""
            Else
                AuthKey = authKeyNode.Value
                Return AuthKey
            End If

        End Function

        ''' <summary>
        ''' Same lookup as ExtractAuthKey, applied to the first unqualified LockKey element: its
        ''' first text node, or an empty string when the element is absent or empty.
        ''' </summary>
        Public Shared Function ExtractLockKey(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim LockKey As String
            Dim lockKeyNode As XmlNode
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                lockKeyNode = xmlDoc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                lockKeyNode = Nothing
            End Try

            If (lockKeyNode Is Nothing) Then
                Return ""
            Else
                LockKey = lockKeyNode.Value
                Return LockKey
            End If

        End Function

        ''' <summary>
        ''' True means the reply has no Fault in the SOAP 1.1 envelope namespace and no unqualified
        ''' Fault. Any other well-formed reply counts as an acknowledgement. Malformed XML throws
        ''' from LoadXml.
        ''' </summary>
        Public Shared Function IsAck(ByVal xmlMessage As String, ByVal MessageNamespace As String) As Boolean
            Dim ackNode As XmlNode
            Dim xmlDoc As New XmlDocument

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            Dim nsmanager As New XmlNamespaceManager(xmlDoc.NameTable)
            ' Only env is registered; the fallback query needs no manager because an XPath name
            ' without a prefix matches elements in no namespace.
            nsmanager.AddNamespace("env", NM_SOAP_ENV)

            Try
                ackNode = xmlDoc.SelectSingleNode("//env:Fault", nsmanager)
                If ackNode Is Nothing Then
                    ackNode = xmlDoc.SelectSingleNode("//Fault")
                End If
                If ackNode Is Nothing Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' If a selection throws, control leaves the Catch and reaches End Function, so the
                ' Boolean default False is returned.
                ackNode = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Returns the first unqualified AuthNo element's text, or an empty string when it is
        ''' absent or empty, in the same way as ExtractAuthKey.
        ''' </summary>
        Public Shared Function GetAuthNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String
            Dim AuthNo As String
            Dim authNoNode As XmlNode
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                authNoNode = xmlDoc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                authNoNode = Nothing
            End Try

            If (authNoNode Is Nothing) Then
                Return ""
            Else
                AuthNo = authNoNode.Value
                Return AuthNo
            End If

        End Function

        ''' <summary>
        ''' Reads the first unqualified AbbrNo element's text the same way, returning an empty
        ''' string when no text node is found.
        ''' </summary>
        Public Shared Function GetAbbrNo(ByVal xmlMessage As String, ByVal MessageNamespace As String) As String

            Dim AbbrNo As String
            Dim authNoNode As XmlNode
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)


            Try
                authNoNode = xmlDoc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                authNoNode = Nothing
            End Try

            If (authNoNode Is Nothing) Then
                Return ""
            Else
                AbbrNo = authNoNode.Value
                Return AbbrNo
            End If

        End Function

        ''' <summary>
        ''' Builds a CFault from the first Fault element, trying the envelope-qualified name before
        ''' the unqualified one, and returns Nothing when the reply has no Fault. LoadXml is inside
        ''' the Try here, so malformed XML also yields Nothing instead of an exception. The caller
        ''' therefore gets Nothing both for a success reply and for an unreadable one.
        ''' </summary>
        Public Shared Function GetFault(ByVal xmlMessage As String, ByVal MessageNamespace As String) As CFault

            Dim fault As New CFault
            Dim faultNode As XmlNode
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            Try
                xmlDoc.XmlResolver = Nothing
                xmlDoc.LoadXml(xmlMessage)
                nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmanager.AddNamespace("env", NM_SOAP_ENV)
                ' Result is looked up under prefix m, so it must carry MessageNamespace.
                ' faultcode, faultstring and the children of Result are matched only when they are
                ' unqualified.
                nsmanager.AddNamespace("m", MessageNamespace)

                faultNode = xmlDoc.SelectSingleNode("//env:Fault", nsmanager)
                If faultNode Is Nothing Then
                    faultNode = xmlDoc.SelectSingleNode("//Fault")
                End If
                If faultNode Is Nothing Then
                    Return Nothing
                Else
                    ' faultcode is required: a missing text node makes .Value throw, the Catch
                    ' returns Nothing, and no partly filled CFault is returned. faultstring, just
                    ' below, is optional and left unset when absent.
                    fault.faultcode = faultNode.SelectSingleNode("faultcode/text()", nsmanager).Value
                    If faultNode.SelectSingleNode("faultstring/text()", nsmanager) IsNot Nothing Then
                        fault.faultstring = faultNode.SelectSingleNode("faultstring/text()", nsmanager).Value
                    End If
                    ' ResultInfo, FaultRequest and ErrorDetails are likewise required; if any of
                    ' them is missing or empty, the whole call returns Nothing even though a Fault
                    ' was found. ErrorDescription is the only optional detail field.
                    fault.detail.Result.ResultInfo = faultNode.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsmanager).Value
                    fault.detail.Result.FaultRequest = faultNode.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsmanager).Value
                    fault.detail.Result.ErrorDetails = faultNode.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsmanager).Value
                    If faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmanager) IsNot Nothing Then
                        fault.detail.Result.ErrorDescription = faultNode.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsmanager).Value
                    End If

                    Return fault
                End If
            Catch ex As Exception
                faultNode = Nothing
                Return Nothing
            End Try

        End Function

        '''<summary>
        ''' Call from get support function success Event
        '''</summary>
        '''<param name="xmlMessage">The Soap message.</param>
        '''<param name="MessageNamespace">Device Function name space</param>
        '''<param name="supportFunction">The support function after parse.</param>
        '''<returns>
        ''' Return the result of Parse Xml Message to Support Function Object.
        ''' True: Parse success.
        ''' Flase: Parese fail
        '''</returns>
        Public Shared Function SetSupportFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef supportFunction As DataObjectV41.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean

            'return false if the call is failed
            Dim XmlFunctionNode As XmlNode
            ' *** Parse from XML to Class object
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            ' LoadXml is outside the Try, so malformed XML throws to the caller instead of
            ' returning False. A Nothing supportFunction fails inside the Try once a
            ' SupportFunction element exists, and gives False.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                ' The presence of any SupportFunction element decides between False and the field
                ' reads. The reads below search the whole document again, so with several
                ' SupportFunction elements each field comes from the first one that has it.
                XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction")
                If XmlFunctionNode Is Nothing Then
                    Return False
                Else
                    ' Copy, Print, Scan, Fax and Fax2 are required: if any is missing or empty,
                    ' .Value throws and the Catch returns False, while the fields already assigned
                    ' keep their new values. Example: a reply lacking Fax2 sets CopyInfo, Print,
                    ' Scan and Fax, then returns False.
                    supportFunction.CopyInfo = xmlDoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                    supportFunction.Print = xmlDoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                    supportFunction.Scan = xmlDoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                    supportFunction.Fax = xmlDoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                    supportFunction.Fax2 = xmlDoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value

                    ' SipAdapter, Ifax and IpAddressFax fall back to Boolean.FalseString, the text
                    ' "False", when absent, so these three are written on every successful parse.
                    XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                    If XmlFunctionNode Is Nothing Then
                        supportFunction.SipAdapter = Boolean.FalseString
                    Else
                        supportFunction.SipAdapter = XmlFunctionNode.Value
                    End If

                    XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                    If XmlFunctionNode Is Nothing Then
                        supportFunction.Ifax = Boolean.FalseString
                    Else
                        supportFunction.Ifax = XmlFunctionNode.Value
                    End If

                    XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                    If XmlFunctionNode Is Nothing Then
                        supportFunction.IpAddressFax = Boolean.FalseString
                    Else
                        supportFunction.IpAddressFax = XmlFunctionNode.Value
                    End If

                    ' UsbHostBoard, Dsc and Bluetooth are written only when present; otherwise the
                    ' passed object keeps whatever value it already held for them.
                    XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                    If XmlFunctionNode IsNot Nothing Then
                        supportFunction.UsbHostBoard = XmlFunctionNode.Value
                    End If

                    XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction/Dsc/text()")
                    If XmlFunctionNode IsNot Nothing Then
                        supportFunction.Dsc = XmlFunctionNode.Value
                    End If

                    XmlFunctionNode = xmlDoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                    If XmlFunctionNode IsNot Nothing Then
                        supportFunction.Bluetooth = XmlFunctionNode.Value
                    End If
                    Return True
                End If

            Catch ex As Exception
                XmlFunctionNode = Nothing
                Return False
            End Try
        End Function

        '''<summary>
        ''' Call from get extension function success Event
        '''</summary>
        '''<param name="xmlMessage">The Soap message.</param>
        '''<param name="MessageNamespace">Device Function name space</param>
        '''<param name="extensionFunction">Extension Function after parse.</param>
        '''<returns>
        ''' Return the result of Parse Xml Message to ExtensionFunction Object.
        ''' True:  Parse success
        ''' False: Parse Fail
        '''</returns>
        Public Shared Function SetExtensionFunction(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef extensionFunction As DataObjectV41.Device.AdminSetting.DetailInfo.CExtensionFunction) As Boolean

            Dim extensionObject As Object
            Dim ExtensionFunctionNode As XmlNode
            Dim Xs As XmlSerializer
            ' *** Parse from XML to Class object

            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            ' The lookup runs before the Try. The serializer receives only the first unqualified
            ' ExtensionFunction element's own markup, so it reads that element as the document
            ' root, and the root must be one XmlSerializer accepts for CExtensionFunction.
            ExtensionFunctionNode = xmlDoc.SelectSingleNode("//ExtensionFunction")

            Try
                If ExtensionFunctionNode IsNot Nothing Then
                    Xs = New XmlSerializer(GetType(DataObjectV41.Device.AdminSetting.DetailInfo.CExtensionFunction))
                    extensionObject = Xs.Deserialize(New StringReader(ExtensionFunctionNode.OuterXml))
                    If extensionObject IsNot Nothing Then
                        ' The ByRef argument is replaced with the new object here, so the caller's
                        ' previous instance is discarded rather than merged.
                        extensionFunction = CType(extensionObject, DataObjectV41.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                ' With no ExtensionFunction node, or when deserialization throws, no Return runs
                ' and the function ends with the Boolean default False, leaving extensionFunction
                ' as it was passed.
                extensionObject = Nothing
                Xs = Nothing
                ExtensionFunctionNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        '''<summary>
        ''' Call from get Seting success Event
        '''</summary>
        '''<param name="xmlMessage">The Soap message.</param>
        '''<param name="MessageNamespace">Device Function name space.</param>
        '''<param name="SendJobInf">Send job information, the information is put into this object to be set to device.</param>
        '''<returns>
        ''' Return the result of Parse Xml Message to Support Function Object.
        ''' True: Parse success.
        ''' Flase: Parese fail
        '''</returns>
        Public Shared Function SetDefaultSendJobSendConfiguration(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef SendJobInf As DataObjectV41.Device.Address.Parameter.CSendJobInf) As Boolean

            'return false if the call is failed
            Dim XmlSettingNode As XmlNode
            Dim Xs As XmlSerializer
            Dim Setting As Object
            ' *** Parse from XML to Class object
            Dim xmlDoc As New XmlDocument()
            Dim nsmanager As XmlNamespaceManager

            ' There is no Try in this method, so a malformed reply, a deserialization error or a
            ' Nothing SendJobInf with a section present reaches the caller as an exception rather
            ' than as False.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            ' Each of the five sections is optional and handled on its own: an absent element
            ' leaves that part of SendJobInf untouched, and a present one replaces the whole part
            ' with the deserialized object. A reply holding only ScanConfiguration, for example,
            ' changes ScanConfiguration and leaves the other four as they were.
            XmlSettingNode = xmlDoc.SelectSingleNode("//JobCommonConfiguration")
            If XmlSettingNode IsNot Nothing Then
                ' SetDefault runs on the current JobCommonConfiguration before the reference is
                ' replaced by the deserialized instance. Fax and Scan follow the same steps, while
                ' Print and Send do not call SetDefault.
                SendJobInf.JobCommonConfiguration.SetDefault()

                Xs = New XmlSerializer(GetType(DataObjectV41.Device.Address.Parameter.CJobCommonConfiguration))
                Setting = Xs.Deserialize(New StringReader(XmlSettingNode.OuterXml))
                If Setting IsNot Nothing Then
                    SendJobInf.JobCommonConfiguration = CType(Setting, DataObjectV41.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    ' Returning False stops the later sections, but sections already assigned stay
                    ' changed, so SendJobInf can be left partly updated.
                    Return False
                End If
            End If

            XmlSettingNode = xmlDoc.SelectSingleNode("//FaxConfiguration")
            If XmlSettingNode IsNot Nothing Then
                SendJobInf.FaxConfiguration.SetDefault()

                Xs = New XmlSerializer(GetType(DataObjectV41.Device.Address.Parameter.CFaxConfiguration))
                Setting = Xs.Deserialize(New StringReader(XmlSettingNode.OuterXml))
                If Setting IsNot Nothing Then
                    SendJobInf.FaxConfiguration = CType(Setting, DataObjectV41.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            End If

            XmlSettingNode = xmlDoc.SelectSingleNode("//PrintConfiguration")
            If XmlSettingNode IsNot Nothing Then
                Xs = New XmlSerializer(GetType(DataObjectV41.Device.Address.Parameter.CPrintConfiguration))
                Setting = Xs.Deserialize(New StringReader(XmlSettingNode.OuterXml))
                If Setting IsNot Nothing Then
                    SendJobInf.PrintConfiguration = CType(Setting, DataObjectV41.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            End If

            XmlSettingNode = xmlDoc.SelectSingleNode("//ScanConfiguration")
            If XmlSettingNode IsNot Nothing Then
                SendJobInf.ScanConfiguration.SetDefault()

                Xs = New XmlSerializer(GetType(DataObjectV41.Device.Address.Parameter.CScanConfiguration))
                Setting = Xs.Deserialize(New StringReader(XmlSettingNode.OuterXml))
                If Setting IsNot Nothing Then
                    ' After this assignment, the three flags below are set to False whatever the
                    ' reply carried for them.
                    SendJobInf.ScanConfiguration = CType(Setting, DataObjectV41.Device.Address.Parameter.CScanConfiguration)
                    'Task #27641 Acc.1 Code 21 Workflow - Scan - Set Defalt for Thick, NegPosReverce, NoImageAreaErase
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                    'End Task #27641
                Else
                    Return False
                End If
            End If

            ' SendConfiguration is handled last, so its Return True and the final Return True give
            ' the same result. False arises only when a deserializer returns Nothing.
            XmlSettingNode = xmlDoc.SelectSingleNode("//SendConfiguration")
            If XmlSettingNode IsNot Nothing Then
                Xs = New XmlSerializer(GetType(DataObjectV41.Device.Address.Parameter.CSendConfiguration))
                Setting = Xs.Deserialize(New StringReader(XmlSettingNode.OuterXml))
                If Setting IsNot Nothing Then
                    SendJobInf.SendConfiguration = CType(Setting, DataObjectV41.Device.Address.Parameter.CSendConfiguration)
                    Return True
                Else
                    Return False
                End If
            End If

            Return True
        End Function

        '''<summary>
        ''' Call from get option success Event
        '''</summary>
        '''<param name="xmlMessage">The Soap message.</param>
        '''<param name="MessageNamespace"> Device Function name space.</param>
        '''<param name="LoadingOption">Loading option</param>
        '''<returns>
        ''' Return the result of Parse Xml Message to Loading Option Object.
        ''' True: Parse success.
        ''' Flase: Parese fail
        '''</returns>
        Public Shared Function SetOption(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef LoadingOption As DataObjectV41.Device.AdminSetting.DetailInfo.CLoadingOption) As Boolean

            'return false if the call is failed
            Dim XmlOptionNode As XmlNode
            Dim Xs As XmlSerializer
            Dim Option_Renamed As Object
            ' *** Parse from XML to Class object
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                ' The first unqualified Option element is deserialized whole into a new
                ' CLoadingOption. A missing Option gives False, while a deserializer result of
                ' Nothing still gives True and leaves LoadingOption as it was passed.
                XmlOptionNode = xmlDoc.SelectSingleNode("//Option")
                If XmlOptionNode Is Nothing Then
                    Return False
                Else
                    Xs = New XmlSerializer(GetType(DataObjectV41.Device.AdminSetting.DetailInfo.CLoadingOption))
                    Option_Renamed = Xs.Deserialize(New StringReader(XmlOptionNode.OuterXml))
                    If Option_Renamed IsNot Nothing Then
                        LoadingOption = CType(Option_Renamed, DataObjectV41.Device.AdminSetting.DetailInfo.CLoadingOption)
                    End If
                    Return True
                End If

            Catch ex As Exception
                ' Deserialization errors, such as a root element the serializer does not accept,
                ' are reported here as False. LoadXml errors are not caught, since LoadXml runs
                ' before the Try.
                XmlOptionNode = Nothing
                Return False
            End Try
        End Function

        '''<summary>
        ''' Call from get support message success Event
        '''</summary>
        '''<param name="xmlMessage">The Soap message.</param>
        '''<param name="MessageNamespace"> Device Function name space.</param>
        '''<param name="messageList">A message name list supported.</param>
        '''<returns>
        ''' Return the result of Parse Xml Message to Support Message Object.
        ''' True: Parse success.
        ''' Flase: Parese fail
        '''</returns>
        Public Shared Function SetSupportMessage(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef messageList As StringCollection) As Boolean

            'return false if the call is failed
            Dim XmlApiNode As XmlNode
            Dim XmlApiNodeList As XmlNodeList
            ' *** Parse from XML to Class object
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                ' ApiList only has to exist for True: an empty <ApiList/> returns True and adds
                ' nothing.
                XmlApiNode = xmlDoc.SelectSingleNode("//ApiList")
                If XmlApiNode Is Nothing Then
                    Return False
                Else
                    ' Api children are collected from every ApiList in the document, in document
                    ' order, and appended to messageList without clearing it first or removing
                    ' duplicates. Calling twice with the same reply lists each name twice.
                    XmlApiNodeList = xmlDoc.SelectNodes("//ApiList/Api")
                    ' Add the Api name message from XmlApiNodeList to messagelist
                    For Each XmlApiNode In XmlApiNodeList
                        ' InnerXml keeps markup escaped, so an entity in a name stays in its
                        ' escaped form, e.g. "&amp;".
                        messageList.Add(XmlApiNode.InnerXml)
                    Next

                    Return True
                End If

            Catch ex As Exception
                ' A Nothing messageList fails at its first Add and is reported here as False.
                XmlApiNode = Nothing
                Return False
            End Try
        End Function

        '''<summary>
        ''' Call from get user counter success Event
        '''</summary>
        '''<param name="xmlMessage">The Soap message.</param>
        '''<param name="MessageNamespace"> Device Function name space.</param>
        '''<param name="userLst">User authentication collection</param>
        '''<param name="htuserList">User authentication list</param>
        '''<returns>
        ''' Return the number of user counters in the Xml Message.
        ''' 0: Parse fail
        '''</returns>
        Public Shared Function SetUserCounter(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef userLst As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal htuserList As Hashtable) As Integer
            Dim XmlUsersNode As XmlNode
            Dim xmlUserNodeList As XmlNodeList
            Dim newDefaultProfile As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            Dim nodeCountOfCollection As Integer
            Dim index As Integer
            Dim flag As Boolean
            Dim str_index As String

            ' *** Parse from XML to Class object
            Dim xmlDoc As New XmlDocument
            Dim nsmanager As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            nsmanager = New XmlNamespaceManager(xmlDoc.NameTable)
            nsmanager.AddNamespace("m", MessageNamespace)

            Try
                ' Returns the number of AuthCounter elements, not the number of users updated.
                ' With three AuthCounter entries of which only two have AuthNo keys in htuserList,
                ' the two users are updated and the result is 3. A reply without AuthCounterList
                ' returns 0.
                XmlUsersNode = xmlDoc.SelectSingleNode("//AuthCounterList")
                If XmlUsersNode Is Nothing Then
                    Return 0
                Else

                    'use index to search data.
                    index = 0
                    Dim xmlUserNode As XmlNode
                    Dim topic_nodelist As XmlNodeList
                    'get the number of node of topics(users) if devinf is grasped from MFP. 
                    topic_nodelist = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter")
                    ' index counts every AuthCounter, matched or not, so it stays equal to the
                    ' position of topicNode among all AuthCounter elements. The counter-list
                    ' lookups below depend on that position.
                    For Each topicNode As XmlNode In topic_nodelist
                        ' The AuthNo is read from this AuthCounter itself.
                        str_index = _
                         topicNode.SelectSingleNode("AuthNo", nsmanager).InnerText

                        ' htuserList is keyed by the AuthNo string as read from the reply, and its
                        ' value is cast to Integer to pick the user from userLst. An AuthNo
                        ' missing from the table is skipped but still counted in the result.
                        flag = False
                        flag = htuserList.Contains(str_index)
                        If flag Then
                            Dim usfIndex As Integer
                            usfIndex = CType(htuserList(str_index), Integer)
                            Dim tempauth As DataObjectV41.Device.UserAuth.Parameter.CAuthCounter

                            ' tempauth is the AuthCounter of the user at usfIndex; the four
                            ' counter collections below are assigned on it.
                            tempauth = userLst.Item(usfIndex).AuthCounter
                            ' The presence test looks at the first TotalCounterList anywhere in
                            ' the reply, not only under topicNode. When one exists, the user's
                            ' list is swapped for a new empty collection. That collection is then
                            ' filled from the TotalCounterList at position index among all such
                            ' elements in the document, which is the one under topicNode when
                            ' every AuthCounter carries a TotalCounterList.
                            XmlUsersNode = xmlDoc.SelectSingleNode("//AuthCounterList/AuthCounter/TotalCounterList")
                            If XmlUsersNode IsNot Nothing Then
                                tempauth.TotalCounterList = Nothing
                                tempauth.TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                                xmlUserNodeList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter/TotalCounterList")
                                nodeCountOfCollection = 0
                                ' Children without a Type element are skipped. For the rest, the
                                ' Type and Count texts are copied as strings into a new
                                ' CTypeCounter, so a child holding <Type>X</Type><Count>5</Count>
                                ' adds CounterType "X" and Count "5".
                                For Each xmlUserNode In xmlUserNodeList.Item(index)
                                    If xmlUserNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    newDefaultProfile = New Device.UserAuth.Parameter.CTypeCounter

                                    newDefaultProfile.CounterType = xmlUserNode.SelectSingleNode("Type").InnerText
                                    newDefaultProfile.Count = xmlUserNode.SelectSingleNode("Count").InnerText

                                    tempauth.TotalCounterList.Add(newDefaultProfile)
                                    nodeCountOfCollection = nodeCountOfCollection + 1
                                Next
                            End If

                            ' CopyCounterList, PrintCounterList and ScanFaxCounterList repeat the
                            ' same replace-and-fill steps, each with its own list at position
                            ' index. A kind of list absent from the whole reply leaves the user's
                            ' existing collection in place.
                            XmlUsersNode = xmlDoc.SelectSingleNode("//AuthCounterList/AuthCounter/CopyCounterList")
                            If XmlUsersNode IsNot Nothing Then
                                tempauth.CopyCounterList = Nothing
                                tempauth.CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                                xmlUserNodeList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter/CopyCounterList")
                                nodeCountOfCollection = 0
                                For Each xmlUserNode In xmlUserNodeList.Item(index)
                                    If xmlUserNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    newDefaultProfile = New Device.UserAuth.Parameter.CTypeCounter

                                    newDefaultProfile.CounterType = xmlUserNode.SelectSingleNode("Type").InnerText
                                    newDefaultProfile.Count = xmlUserNode.SelectSingleNode("Count").InnerText

                                    tempauth.CopyCounterList.Add(newDefaultProfile)
                                    nodeCountOfCollection = nodeCountOfCollection + 1
                                Next
                            End If

                            XmlUsersNode = xmlDoc.SelectSingleNode("//AuthCounterList/AuthCounter/PrintCounterList")
                            If XmlUsersNode IsNot Nothing Then
                                tempauth.PrintCounterList = Nothing
                                tempauth.PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                                xmlUserNodeList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter/PrintCounterList")
                                nodeCountOfCollection = 0
                                For Each xmlUserNode In xmlUserNodeList.Item(index)
                                    If xmlUserNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    newDefaultProfile = New Device.UserAuth.Parameter.CTypeCounter

                                    newDefaultProfile.CounterType = xmlUserNode.SelectSingleNode("Type").InnerText
                                    newDefaultProfile.Count = xmlUserNode.SelectSingleNode("Count").InnerText

                                    tempauth.PrintCounterList.Add(newDefaultProfile)
                                    nodeCountOfCollection = nodeCountOfCollection + 1
                                Next
                            End If

                            XmlUsersNode = xmlDoc.SelectSingleNode("//AuthCounterList/AuthCounter/ScanFaxCounterList")
                            If XmlUsersNode IsNot Nothing Then
                                tempauth.ScanFaxCounterList = Nothing
                                tempauth.ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                                xmlUserNodeList = xmlDoc.SelectNodes("//AuthCounterList/AuthCounter/ScanFaxCounterList")
                                nodeCountOfCollection = 0
                                For Each xmlUserNode In xmlUserNodeList.Item(index)
                                    If xmlUserNode.SelectSingleNode("Type") Is Nothing Then
                                        Continue For
                                    End If
                                    newDefaultProfile = New Device.UserAuth.Parameter.CTypeCounter

                                    newDefaultProfile.CounterType = xmlUserNode.SelectSingleNode("Type").InnerText
                                    newDefaultProfile.Count = xmlUserNode.SelectSingleNode("Count").InnerText

                                    tempauth.ScanFaxCounterList.Add(newDefaultProfile)
                                    nodeCountOfCollection = nodeCountOfCollection + 1
                                Next
                            End If

                            tempauth = Nothing
                        End If

                        index += 1
                    Next
                    Return topic_nodelist.Count
                End If
            Catch ex As Exception
                ' Any exception returns 0, for example when an AuthCounter has no AuthNo or a Type
                ' has no Count. Users updated before the failure keep their new counters.
                XmlUsersNode = Nothing
                Return 0
            End Try
        End Function

    End Class
End Namespace
