' Parses SOAP reply strings into XmlDocument objects and pulls single values, fault details and
' settings objects out of them. Each shared function loads its own copy of the message, so no
' state is kept between calls and they can be called in any order. Simple lookups return an empty
' string when an element is missing. The Set functions fill a ByRef object or collection and
' report success as a Boolean, or as a count for user counters. Larger sections go to
' XmlSerializer as an element's OuterXml through a StringReader, and smaller ones are read field
' by field with XPath. Malformed XML from LoadXml reaches the caller in every function except
' GetFault, which returns Nothing instead.
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility

    Partial Public Class CMessageUtility

        ' SOAP namespace
        ' Use for MFPMgmtV42
        Private Const NM_SOAP_ENV As String = "http://schemas.xmlsoap.org/soap/envelope/"

        ' initial systemAdmin password

        Public Shared Function ExtractAuthKey( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String _
            ) As String

            Dim xmldoc As New System.Xml.XmlDocument
            ' With no resolver, LoadXml does not fetch external DTDs or entities named in the
            ' message. LoadXml sits outside the Try, so malformed XML throws to the caller instead
            ' of producing an empty string.
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode = Nothing
            Try
                ' The path has no prefix, so it matches only AuthKey elements in no namespace, at
                ' any depth. The first match in document order wins. An AuthKey that is empty or
                ' holds only child elements has no text node and gives an empty string.
                node = xmldoc.SelectSingleNode("//AuthKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            ' The empty string is also what a caller sees when the XPath call throws, so it cannot
            ' tell "absent" from "failed".
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        Public Shared Function ExtractLockKey( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String _
            ) As String

            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode = Nothing
            Try
                ' Works like ExtractAuthKey: the first unqualified LockKey at any depth gives its
                ' text, and anything else gives an empty string.
                node = xmldoc.SelectSingleNode("//LockKey/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        Public Shared Function IsAck( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String _
            ) As Boolean

            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            ' Only the env prefix is registered here. The second lookup below covers a Fault
            ' element written without a namespace.
            nsMgr.AddNamespace("env", NM_SOAP_ENV)

            Dim node As System.Xml.XmlNode = Nothing
            Try
                ' True only when no Fault element, SOAP 1.1 or unqualified, exists in the reply. An
                ' exception inside the Try falls through to End Function and yields False.
                node = xmldoc.SelectSingleNode("//env:Fault", nsMgr)
                If node Is Nothing Then
                    node = xmldoc.SelectSingleNode("//Fault")
                End If
                If node Is Nothing Then
                    Return True
                Else
                    Return False
                End If

            Catch ex As Exception
                node = Nothing
            End Try

        End Function

        Public Shared Function GetAuthNo( _
            ByVal xmlMessage As String, _
             ByVal MessageNamespace As String _
            ) As String

            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode = Nothing
            Try
                ' The first unqualified AuthNo text anywhere in the reply, or an empty string.
                ' SetUserCounter reads AuthNo per AuthCounter instead of document-wide.
                node = xmldoc.SelectSingleNode("//AuthNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        Public Shared Function GetAbbrNo( _
            ByVal xmlMessage As String, _
             ByVal MessageNamespace As String _
            ) As String

            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode = Nothing
            Try
                ' Same pattern for AbbrNo: the first unqualified AbbrNo text at any depth, or an
                ' empty string when it is absent.
                node = xmldoc.SelectSingleNode("//AbbrNo/text()")
            Catch ex As Exception
                node = Nothing
            End Try
            If node Is Nothing Then
                Return ""
            Else
                Return node.Value
            End If
        End Function

        Public Shared Function GetFault( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String _
            ) As Data.CFault

            Dim _fault As New Data.CFault

            Dim xmldoc As New System.Xml.XmlDocument
            Dim node As System.Xml.XmlNode

            ' LoadXml is inside this Try, so unlike the other functions, malformed XML yields
            ' Nothing rather than an exception.
            Try
                xmldoc.XmlResolver = Nothing
                xmldoc.LoadXml(xmlMessage)


                Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
                nsMgr.AddNamespace("env", NM_SOAP_ENV)
                nsMgr.AddNamespace("m", MessageNamespace)

                ' The SOAP 1.1 qualified Fault is tried first, then an unqualified one. If both
                ' exist, the qualified one is used.
                node = xmldoc.SelectSingleNode("//env:Fault", nsMgr)
                If node Is Nothing Then
                    node = xmldoc.SelectSingleNode("//Fault")
                End If


                ' No Fault in the reply means the call succeeded, and the caller gets Nothing
                ' rather than an empty CFault.
                If node Is Nothing Then
                    Return Nothing
                End If

                ' faultcode is required: if it is missing, .Value on Nothing throws, the Catch
                ' returns Nothing, and the whole fault is lost. faultstring and ErrorDescription
                ' are optional and stay at whatever CFault holds by default.
                _fault.faultcode = node.SelectSingleNode("faultcode/text()", nsMgr).Value

                If node.SelectSingleNode("faultstring/text()", nsMgr) IsNot Nothing Then
                    _fault.faultstring = node.SelectSingleNode("faultstring/text()", nsMgr).Value
                End If

                ' Result must be in the message namespace (prefix m) while its children are
                ' unqualified. ResultInfo, FaultRequest and ErrorDetails are required in the same
                ' way faultcode is, so any of them missing makes the function return Nothing.
                _fault.detail.Result.ResultInfo = node.SelectSingleNode("detail/m:Result/ResultInfo/text()", nsMgr).Value

                _fault.detail.Result.FaultRequest = node.SelectSingleNode("detail/m:Result/FaultRequest/text()", nsMgr).Value

                _fault.detail.Result.ErrorDetails = node.SelectSingleNode("detail/m:Result/ErrorDetails/text()", nsMgr).Value

                If node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsMgr) IsNot Nothing Then
                    _fault.detail.Result.ErrorDescription = node.SelectSingleNode("detail/m:Result/ErrorDescription/text()", nsMgr).Value
                End If

                Return _fault


            Catch ex As Exception
                node = Nothing
                ' Any exception while reading the fault gives Nothing, the same result as a reply
                ' with no fault at all.
                Return Nothing

            End Try
        End Function


        Public Shared Function SetSupportFunction( _
            ByVal xmlMessage As String, _
             ByVal MessageNamespace As String, _
            ByRef supportFunction As DataObjectV422.Device.AdminSetting.DetailInfo.CSupportFunction _
            ) As Boolean


            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode = Nothing
            Try
                ' The function returns False when the reply has no SupportFunction element. All
                ' paths below start from the document root, so with several SupportFunction
                ' elements each value comes from the first element that has that child.
                node = xmldoc.SelectSingleNode("//SupportFunction")
                If node Is Nothing Then
                    Return False
                End If
                ' Copy, Print, Scan, Fax and Fax2 are required. If any is missing, the exception
                ' is caught and the function falls through to End Function, returning False.
                ' Fields assigned before the failure keep their new values.
                supportFunction.CopyInfo = xmldoc.SelectSingleNode("//SupportFunction/Copy/text()").Value
                supportFunction.Print = xmldoc.SelectSingleNode("//SupportFunction/Print/text()").Value
                supportFunction.Scan = xmldoc.SelectSingleNode("//SupportFunction/Scan/text()").Value
                supportFunction.Fax = xmldoc.SelectSingleNode("//SupportFunction/Fax/text()").Value
                supportFunction.Fax2 = xmldoc.SelectSingleNode("//SupportFunction/Fax2/text()").Value

                ' SipAdapter, Ifax and IpAddressFax become the string "False" when absent, so an
                ' older reply clears these flags instead of leaving earlier values.
                node = xmldoc.SelectSingleNode("//SupportFunction/SipAdapter/text()")
                If node Is Nothing Then
                    supportFunction.SipAdapter = Boolean.FalseString
                Else
                    supportFunction.SipAdapter = node.Value
                End If
                node = xmldoc.SelectSingleNode("//SupportFunction/Ifax/text()")
                If node Is Nothing Then
                    supportFunction.Ifax = Boolean.FalseString
                Else
                    supportFunction.Ifax = node.Value
                End If
                node = xmldoc.SelectSingleNode("//SupportFunction/IpAddressFax/text()")
                If node Is Nothing Then
                    supportFunction.IpAddressFax = Boolean.FalseString
                Else
                    supportFunction.IpAddressFax = node.Value
                End If
                ' UsbHostBoard, Dsc, Bluetooth and Dsc2 are assigned only when present. When
                ' absent, the object keeps whatever value it had before the call.
                node = xmldoc.SelectSingleNode("//SupportFunction/UsbHostBoard/text()")
                If node IsNot Nothing Then
                    supportFunction.UsbHostBoard = node.Value
                End If

                ' Support DSC ( 2009/02/03 )
                node = xmldoc.SelectSingleNode("//SupportFunction/Dsc/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc = node.Value
                End If

                ' Support Bluetooth ( 2009/07/16 )
                node = xmldoc.SelectSingleNode("//SupportFunction/Bluetooth/text()")
                If node IsNot Nothing Then
                    supportFunction.Bluetooth = node.Value
                End If

                ' Support DSC2 ( 2009/12/02 )
                node = xmldoc.SelectSingleNode("//SupportFunction/Dsc2/text()")
                If node IsNot Nothing Then
                    supportFunction.Dsc2 = node.Value
                End If

                ' Reached only when all five required flags were found. An exception leads past
                ' the Catch to End Function, where the Boolean default gives False.
                Return True
            Catch ex As Exception
                node = Nothing
            End Try
        End Function

        Public Shared Function SetExtensionFunction( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef extensionFunction As DataObjectV422.Device.AdminSetting.DetailInfo.CExtensionFunction _
            ) As Boolean

            Dim obj As Object
            Dim serializer As XmlSerializer
            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            ' This lookup and LoadXml are outside the Try, so only deserialization failures are
            ' turned into False. A missing ExtensionFunction skips the If and also returns False
            ' through End Function.
            Dim node As System.Xml.XmlNode = xmldoc.SelectSingleNode("//ExtensionFunction")
            Try
                If node IsNot Nothing Then
                    serializer = _
                        New XmlSerializer( _
                            GetType(DataObjectV422.Device.AdminSetting.DetailInfo.CExtensionFunction))
                    ' OuterXml hands the serializer the whole element, including its own tag. That
                    ' tag must match the root the serializer expects for CExtensionFunction, or
                    ' Deserialize throws and the Catch leads to False.
                    obj = _
                        serializer.Deserialize(New StringReader(node.OuterXml))

                    If obj IsNot Nothing Then
                        ' On success the caller's reference is replaced by a new object, so no
                        ' field of the old instance carries over.
                        extensionFunction = CType(obj, DataObjectV422.Device.AdminSetting.DetailInfo.CExtensionFunction)
                        Return True
                    Else
                        Return False
                    End If
                End If
            Catch ex As Exception
                ' These assignments only drop local references. The caller's extensionFunction is
                ' untouched, and the result is False.
                obj = Nothing
                serializer = Nothing
                node = Nothing
                xmldoc = Nothing
            End Try

        End Function


        ''
        'SetDefaultSendJobSendConfiguration:: Set default value function for SendJobInf
        ''
        Public Shared Function SetDefaultSendJobSendConfiguration( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef SendJobInf As v4.DataObjectV422.Device.Address.Parameter.CSendJobInf _
            ) As Boolean
            ' There is no Try in this function, so any parse, lookup or deserialization exception
            ' propagates to the caller. Each section is optional: a missing one leaves that part
            ' of SendJobInf unchanged.
            Dim serializer As XmlSerializer
            Dim obj As Object
            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            ' The first JobCommonConfiguration at any depth is used.
            ' SendJobInf.JobCommonConfiguration must not be Nothing when the section is present,
            ' because SetDefault is called on it first.
            Dim node As System.Xml.XmlNode = xmldoc.SelectSingleNode("//JobCommonConfiguration")
            If node IsNot Nothing Then
                SendJobInf.JobCommonConfiguration.SetDefault()
                serializer = _
                    New XmlSerializer( _
                        GetType(v4.DataObjectV422.Device.Address.Parameter.CJobCommonConfiguration))
                obj = _
                    serializer.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.JobCommonConfiguration = CType(obj, v4.DataObjectV422.Device.Address.Parameter.CJobCommonConfiguration)
                Else
                    ' Returning False here stops processing, so later sections are not read, while
                    ' sections replaced earlier stay replaced.
                    Return False
                End If
            End If

            'Extract FaxConfiguration
            node = xmldoc.SelectSingleNode("//FaxConfiguration")
            ' Same pattern for fax settings. SetDefault runs on the existing object before it is
            ' replaced by the deserialized one.
            If node IsNot Nothing Then
                SendJobInf.FaxConfiguration.SetDefault()
                serializer = _
                    New XmlSerializer( _
                        GetType(v4.DataObjectV422.Device.Address.Parameter.CFaxConfiguration))
                obj = _
                    serializer.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.FaxConfiguration = CType(obj, v4.DataObjectV422.Device.Address.Parameter.CFaxConfiguration)
                Else
                    Return False
                End If
            End If

            'Extract PrintConfiguration
            node = xmldoc.SelectSingleNode("//PrintConfiguration")
            ' PrintConfiguration is replaced directly, with no SetDefault call on the old object.
            If node IsNot Nothing Then
                serializer = _
                    New XmlSerializer( _
                        GetType(v4.DataObjectV422.Device.Address.Parameter.CPrintConfiguration))
                obj = _
                    serializer.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.PrintConfiguration = CType(obj, v4.DataObjectV422.Device.Address.Parameter.CPrintConfiguration)
                Else
                    Return False
                End If
            End If

            'Extract ScanConfiguration
            node = xmldoc.SelectSingleNode("//ScanConfiguration")
            If node IsNot Nothing Then
                SendJobInf.ScanConfiguration.SetDefault()
                serializer = _
                    New XmlSerializer( _
                        GetType(v4.DataObjectV422.Device.Address.Parameter.CScanConfiguration))
                obj = _
                    serializer.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    SendJobInf.ScanConfiguration = CType(obj, v4.DataObjectV422.Device.Address.Parameter.CScanConfiguration)
                    ' These three scan flags are forced to False whatever the reply says, so a
                    ' value of True in the XML never survives.
                    SendJobInf.ScanConfiguration.IsThick = False
                    SendJobInf.ScanConfiguration.IsNegPosReverse = False
                    SendJobInf.ScanConfiguration.IsNoImageAreaErase = False
                Else
                    Return False
                End If
            End If

            'Extract SendConfiguration
            node = xmldoc.SelectSingleNode("//SendConfiguration")
            If node IsNot Nothing Then
                serializer = _
                    New XmlSerializer( _
                        GetType(v4.DataObjectV422.Device.Address.Parameter.CSendConfiguration))
                obj = _
                    serializer.Deserialize(New StringReader(node.OuterXml))
                If obj IsNot Nothing Then
                    ' When SendConfiguration is present, the function ends here with True after
                    ' all five sections have been handled in order.
                    SendJobInf.SendConfiguration = CType(obj, v4.DataObjectV422.Device.Address.Parameter.CSendConfiguration)
                    Return True
                Else
                    Return False
                End If
            End If
            ' Also reached when none of the five sections exist, so True does not mean anything
            ' was read.
            Return True
        End Function


        Public Shared Function SetOption( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef LoadingOption As DataObjectV422.Device.AdminSetting.DetailInfo.CLoadingOption _
            ) As Boolean

            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim node As System.Xml.XmlNode = Nothing

            Try
                ' The first Option element at any depth is deserialized as CLoadingOption. If none
                ' exists, the function returns False and LoadingOption is untouched.
                node = xmldoc.SelectSingleNode("//Option")
                If node Is Nothing Then
                    Return False
                End If
                Dim serializer As XmlSerializer = _
                    New XmlSerializer( _
                        GetType(DataObjectV422.Device.AdminSetting.DetailInfo.CLoadingOption))
                Dim obj As Object = _
                    serializer.Deserialize(New StringReader(node.OuterXml))

                ' When Deserialize yields Nothing, LoadingOption keeps its old value, yet the
                ' function still returns True below.
                If obj IsNot Nothing Then
                    LoadingOption = CType(obj, DataObjectV422.Device.AdminSetting.DetailInfo.CLoadingOption)
                End If
                Return True
            Catch ex As Exception
                ' A deserialization failure ends up here and the function returns False through
                ' End Function.
                node = Nothing
            End Try
        End Function


        Public Shared Function SetSupportMessage( _
           ByVal xmlMessage As String, _
           ByVal MessageNamespace As String, _
           ByRef messageList As System.Collections.Specialized.StringCollection _
           ) As Boolean

            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim nodeLst As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode = Nothing

            Try
                ' False means there is no ApiList at all. An ApiList with no Api children still
                ' returns True and adds nothing.
                node = xmldoc.SelectSingleNode("//ApiList")
                If node Is Nothing Then
                    Return False
                End If

                ' Api children of every ApiList in the document are collected, in document order,
                ' not only those of the first one.
                nodeLst = xmldoc.SelectNodes("//ApiList/Api")

                For Each n As System.Xml.XmlNode In nodeLst
                    ' Items are appended to whatever messageList already holds, and nothing is
                    ' cleared or deduplicated. InnerXml keeps markup escaped, so a name containing
                    ' & is added as "&amp;".
                    messageList.Add(n.InnerXml)
                Next

                Return True
            Catch ex As Exception
                ' An exception, for example when messageList is Nothing, leads to False. Items
                ' added before the failure stay in the list.
                node = Nothing
            End Try
        End Function

        Public Shared Function SetUserCounter( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef userLst As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
            ByVal htuserList As Hashtable _
            ) As Integer


            ' htuserList maps AuthNo strings to indexes into userLst. Only users whose AuthNo
            ' matches a key exactly get their counters replaced.
            Dim xmldoc As New System.Xml.XmlDocument
            xmldoc.XmlResolver = Nothing
            xmldoc.LoadXml(xmlMessage)

            Dim nsMgr As New System.Xml.XmlNamespaceManager(xmldoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Dim Position As Integer
            Dim hitFlag As Boolean
            Dim node As System.Xml.XmlNode = Nothing
            Dim xmlNodes As Xml.XmlNodeList
            Try
                ' Returns 0 when there is no AuthCounterList. The caller cannot tell this apart
                ' from an exception or from an empty list.
                node = xmldoc.SelectSingleNode("//AuthCounterList")
                If node Is Nothing Then
                    Return 0
                End If

                ' Position is the zero-based index of the current AuthCounter among all
                ' AuthCounter elements. It is used to pick that counter's lists from document-wide
                ' node lists.
                Position = 0

                xmlNodes = xmldoc.SelectNodes("//AuthCounterList/AuthCounter")

                For Each xNode As Xml.XmlNode In xmlNodes

                    ' The AuthNo is read from this AuthCounter itself. An AuthCounter without an AuthNo
                    ' element throws here and the method returns 0.
                    Dim Key As String = xNode.SelectSingleNode("AuthNo", nsMgr).InnerText


                    hitFlag = False
                    hitFlag = htuserList.Contains(Key)
                    If hitFlag = True Then
                        ' The hashtable value must convert to an Integer that is a valid index in
                        ' userLst, or the exception makes the whole call return 0.
                        Dim currentIndex As Integer = CInt(htuserList(Key))
                        Dim AuthCounter As DataObjectV422.Device.UserAuth.Parameter.CAuthCounter = userLst(currentIndex).AuthCounter
                        ' This existence test is document-wide. If any AuthCounter has a
                        ' TotalCounterList, the matched user's list is cleared and rebuilt even
                        ' when their own AuthCounter has none.
                        node = xmldoc.SelectSingleNode("//AuthCounterList/AuthCounter/TotalCounterList")
                        If node IsNot Nothing Then
                            AuthCounter.TotalCounterList = Nothing
                            AuthCounter.TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                            Dim xmlAuthNodes As Xml.XmlNodeList = xmldoc.SelectNodes("//AuthCounterList/AuthCounter/TotalCounterList")
                            ' Lists are paired with AuthCounter elements by position. For example,
                            ' with three AuthCounter elements each holding one TotalCounterList,
                            ' the second one (Position 1) reads Item(1). This holds only when
                            ' every AuthCounter carries exactly one such list. Past the end, Item
                            ' returns Nothing, the loop throws and the method returns 0.
                            Dim xmlAuthNode As Xml.XmlNode = xmlAuthNodes.Item(Position)
                            Dim Index As Integer = 0
                            For Each xAuthNode As Xml.XmlNode In xmlAuthNode
                                ' Child nodes without a Type element, such as comments or
                                ' unrelated elements, are skipped and add nothing to the list.
                                If xAuthNode.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                Dim counter As New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
                                counter.CounterType = xAuthNode.SelectSingleNode("Type").InnerText
                                ' Count is required whenever Type is present. A missing Count
                                ' throws and makes the whole call return 0, though earlier users
                                ' keep their updated counters.
                                counter.Count = xAuthNode.SelectSingleNode("Count").InnerText
                                AuthCounter.TotalCounterList.Add(counter)

                                Index += 1
                            Next
                        End If
                        ' Copy counters follow the same rules as total counters: a document-wide
                        ' existence test, then the list at the same Position.
                        node = xmldoc.SelectSingleNode("//AuthCounterList/AuthCounter/CopyCounterList")
                        If node IsNot Nothing Then
                            AuthCounter.CopyCounterList = Nothing
                            AuthCounter.CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                            Dim xmlAuthNodes As Xml.XmlNodeList = xmldoc.SelectNodes("//AuthCounterList/AuthCounter/CopyCounterList")
                            Dim xmlAuthNode As Xml.XmlNode = xmlAuthNodes.Item(Position)
                            Dim Index As Integer = 0
                            For Each xAuthNode As Xml.XmlNode In xmlAuthNode
                                If xAuthNode.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                Dim counter As New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
                                counter.CounterType = xAuthNode.SelectSingleNode("Type").InnerText
                                counter.Count = xAuthNode.SelectSingleNode("Count").InnerText
                                AuthCounter.CopyCounterList.Add(counter)

                                Index += 1
                            Next
                        End If


                        ' Print counters use the same position-based pairing as the other counter
                        ' lists.
                        node = xmldoc.SelectSingleNode("//AuthCounterList/AuthCounter/PrintCounterList")
                        If node IsNot Nothing Then
                            AuthCounter.PrintCounterList = Nothing
                            AuthCounter.PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                            Dim xmlAuthNodes As Xml.XmlNodeList = xmldoc.SelectNodes("//AuthCounterList/AuthCounter/PrintCounterList")
                            Dim xmlAuthNode As Xml.XmlNode = xmlAuthNodes.Item(Position)
                            Dim Index As Integer = 0
                            For Each xAuthNode As Xml.XmlNode In xmlAuthNode
                                If xAuthNode.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                Dim counter As New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
                                counter.CounterType = xAuthNode.SelectSingleNode("Type").InnerText
                                counter.Count = xAuthNode.SelectSingleNode("Count").InnerText
                                AuthCounter.PrintCounterList.Add(counter)

                                Index += 1
                            Next
                        End If

                        ' Scan and fax counters: the last of the four lists, handled exactly like
                        ' the others.
                        node = xmldoc.SelectSingleNode("//AuthCounterList/AuthCounter/ScanFaxCounterList")
                        If node IsNot Nothing Then
                            AuthCounter.ScanFaxCounterList = Nothing
                            AuthCounter.ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                            Dim xmlAuthNodes As Xml.XmlNodeList = xmldoc.SelectNodes("//AuthCounterList/AuthCounter/ScanFaxCounterList")
                            Dim xmlAuthNode As Xml.XmlNode = xmlAuthNodes.Item(Position)
                            Dim Index As Integer = 0
                            For Each xAuthNode As Xml.XmlNode In xmlAuthNode
                                If xAuthNode.SelectSingleNode("Type") Is Nothing Then
                                    Continue For
                                End If

                                Dim counter As New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
                                counter.CounterType = xAuthNode.SelectSingleNode("Type").InnerText
                                counter.Count = xAuthNode.SelectSingleNode("Count").InnerText
                                AuthCounter.ScanFaxCounterList.Add(counter)

                                Index += 1
                            Next
                        End If

                    End If

                    ' Position advances for every AuthCounter, matched or not, so it stays in step
                    ' with the document-wide lists.
                    Position = Position + 1
                Next
                ' The result counts every AuthCounter element, not the users updated. Three
                ' AuthCounter elements with one matching AuthNo still return 3.
                Dim intCount As Integer = xmlNodes.Count
                Return intCount
            Catch ex As Exception
                node = Nothing
                ' Updates applied to userLst before the exception are not rolled back, even though
                ' the result is 0.
                Return 0
            End Try

        End Function

    End Class


End Namespace
