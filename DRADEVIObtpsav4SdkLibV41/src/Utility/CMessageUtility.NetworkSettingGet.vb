Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Security.Extension
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Extension
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Common.Extension
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.System.Extension
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Function
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Restriction
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AddressBook.DeviceAddress
Imports DRADEVIO.bt.psa.v4.Utility.Header
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace Utility

    Partial Public Class CMessageUtility

#Region " Const Variables "

        ''' <summary>
        ''' This value is written as CurrentCounterPassword in the Http message when
        ''' IsInitialPasswordCheck is set.
        ''' </summary>
        Private Const INITIAL_COUNTER_PASSWORD As String = "sysadm"

#End Region

#Region " DeviceNetworkSetting "

#Region " DeviceNetworkSetting Filtering "
        ''' <summary>
        ''' Serializes IPFiltering, adds ArraySize to the admission and rejection address lists and
        ''' returns the inner XML of Filtering. It returns Nothing when serialization or loading
        ''' fails, including for a Nothing target.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim DataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement

            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(Network.CIPFiltering), MessageNamespace)
                DataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(DataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' ArraySize goes in as the first child of the list parent and holds the number
                    ' of matching entries. A list with no entries gets no ArraySize at all. For
                    ' example, two AddressRange entries under Admission give
                    ' <ArraySize>2</ArraySize> ahead of them.
                    nodes = DataDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode         'get the parent node

                        element = DataDoc.CreateElement("ArraySize")    'create new element
                        element.InnerText = nodes.Count.ToString        'set inner text with the count of ip addresses.
                        node.InsertBefore(element, node.FirstChild)     'add the new element as the first child.
                    End If

                    ' Rejection is counted separately from Admission, so each list carries its own
                    ' size even when the other is empty.
                    nodes = DataDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode         'get the parent node

                        element = DataDoc.CreateElement("ArraySize")    'create new element
                        element.InnerText = nodes.Count.ToString        'set inner text with the count of ip addresses.
                        node.InsertBefore(element, node.FirstChild)     'add the new element as the first child.
                    End If

                    ' InnerXml drops the Filtering wrapper and returns only its children. If any
                    ' step in this block throws, retXML keeps the serializer output as loaded
                    ' above, with the wrapper included and no ArraySize added.
                    retXML = DataDoc.SelectSingleNode("//Filtering").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                DataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting FtpClient "
        ''' <summary>
        ''' The serializer output is returned as is, not reduced to inner XML. Any failure,
        ''' including a Nothing target, returns Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(Network.CFtpClient), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting Ftpd "
        ''' <summary>
        ''' The serializer output is returned as is, not reduced to inner XML. Any failure,
        ''' including a Nothing target, returns Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(Network.CFtpd), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting Ipp "
        ''' <summary>
        ''' Serializes Ipp and adds ArraySize to the printer URI list and the operation list. It
        ''' returns the inner XML of Ipp, or Nothing when serialization or loading fails.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement

            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(Network.CIpp), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' PrinterUriList and OperationList are sized independently, and an empty list
                    ' gets no ArraySize.
                    nodes = dataDoc.SelectNodes("//PrinterUriList/PrinterUri")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    nodes = dataDoc.SelectNodes("//OperationList/Operation")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    retXML = dataDoc.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                ' This is returned even when the ArraySize block failed, in which case retXML is
                ' the serializer output with the Ipp wrapper still in place.
                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting Http "
        ''' <summary>
        ''' Serializes Http from a copy after clearing or substituting the WebDAV counter passwords,
        ''' adds ArraySize for Port and forces empty password tags into open/close form.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement
            Dim tmpTarget As Device.AdminSetting.CDeviceNetworkSetting

            ' All clearing below is done on tmpTarget, not on target. The copy is made outside the
            ' Try, so a Nothing target throws to the caller instead of returning Nothing.
            tmpTarget = target.Copy

            Try
                If Not tmpTarget.Http.WebDavServerSetting.IsCounterPasswordWrite Then
                    tmpTarget.Http.WebDavServerSetting.CounterPassword = Nothing
                End If

                retXML = CXmlSerializeUtility.GetSerializedXml(tmpTarget.Http, GetType(Network.CHttp), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' '//Port' matches Port elements at any depth. The total of all matches is
                    ' written only under the parent of the first one.
                    nodes = dataDoc.SelectNodes("//Port")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    retXML = dataDoc.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                'If serializing with null, it was winding null. Because even with null, a empty node must be placed.
                retXML = retXML.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' The leading '<' in each pattern keeps the CounterPassword replace from touching
                ' CurrentCounterPassword. Both replaces run on retXML whether or not the ArraySize
                ' block succeeded. They match only the self-closing form with one space and no
                ' attributes.
                retXML = retXML.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")

                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting Ldap "
        ''' <summary>
        ''' Serializes Ldap, adds ArraySize for Server and a fixed ArraySize of 1 inside every
        ''' AuthenticationUserList.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement
            Dim cnt As Integer

            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(Network.CLdap), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' '//Server' counts every Server element in the document, and the total goes
                    ' under the first match's parent only.
                    nodes = dataDoc.SelectNodes("//Server")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    cnt = 0

                    retXML = dataDoc.SelectSingleNode("//Ldap").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                'Waranteeing only one is sent.
                retXML = retXML.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                ' The AuthenticationUserList replace above runs even when the ArraySize block
                ' failed. It writes a fixed count of 1 after every exact opening tag, whatever the
                ' number of users in the list. An opening tag written with attributes would not
                ' match it.
                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting Lpr "
        ''' <summary>
        ''' Serializes Lpr and adds ArraySize for Queue. It returns the inner XML of Lpr, or Nothing
        ''' on a serialization or loading failure.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement

            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(Network.CLpr), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' '//Queue' counts every Queue element in the document, and the total goes
                    ' under the first match's parent only.
                    nodes = dataDoc.SelectNodes("//Queue")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    retXML = dataDoc.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting MailReceive "
        ''' <summary>
        ''' The serializer output is returned as is, with no ArraySize added. Any failure returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(target.MailReceive, GetType(Network.CMailReceive), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting MailRecieveSmtp "
        ''' <summary>
        ''' Serializes MailReceiveSmtp and sizes the authentication list and the admission and
        ''' rejection domain lists. It returns the inner XML of MailReceiveSmtp, or Nothing on
        ''' failure.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement

            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(Network.CMailReceiveSmtp), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' The three lists are counted independently. An ArraySize added by an earlier
                    ' step is not matched by the later paths.
                    nodes = dataDoc.SelectNodes("//SmtpAuthSetting")      'AUTHENTICATION USER LIST
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    nodes = dataDoc.SelectNodes("//AdmissionDomain/DomainInfo")       'Admisson domain
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    nodes = dataDoc.SelectNodes("//RejectionDomain/DomainInfo")         'Rejection domasin
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If


                    retXML = dataDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting MailSend "
        ''' <summary>
        ''' Serializes MailSend from a copy with disabled sizes and Mdn cleared. The serializer
        ''' output is returned as is, not reduced to inner XML.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            ' The copy is made outside the Try, so a Nothing target throws to the caller, while a
            ' serialization failure returns Nothing.
            Dim tmpTarget As Device.AdminSetting.CDeviceNetworkSetting = target.Copy

            ' Each size is cleared on the copy when its feature is off. Mdn is cleared every time,
            ' whatever the flags.
            If Not tmpTarget.MailSend.BinaryDivision.IsEnable Then
                tmpTarget.MailSend.BinaryDivision.DivisionSize = Nothing
            End If

            If Not tmpTarget.MailSend.ServerLimit.IsEnable Then
                tmpTarget.MailSend.ServerLimit.LimitSize = Nothing
            End If

            tmpTarget.MailSend.Mdn = Nothing
            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(tmpTarget.MailSend, GetType(Network.CMailSend), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            Finally
                tmpTarget = Nothing

            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting NetWare "
        ''' <summary>
        ''' Serializes NetWare and sizes the PServer, Queue and NPrinter lists. It returns the inner
        ''' XML of NetWare, or Nothing on failure.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement

            Try
                retXML = CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(Network.CNetWare), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' Each of the three lists gets its own ArraySize. If a list name appeared
                    ' under more than one parent, only the first parent would receive the total.
                    nodes = dataDoc.SelectNodes("//PServer")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node
                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    nodes = dataDoc.SelectNodes("//Queue")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node
                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    nodes = dataDoc.SelectNodes("//NPrinter")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node
                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    retXML = dataDoc.SelectSingleNode("//NetWare").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try
                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting NetworkFax "
        ''' <summary>
        ''' The serializer output is returned as is, with no ArraySize added. Any failure returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(Network.CNetworkFax), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting Ntp "
        ''' <summary>
        ''' The serializer output is returned as is, with no ArraySize added. Any failure returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(Network.CNtp), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting OpenApi "
        ''' <summary>
        ''' The serializer output is returned as is, with no ArraySize added. Any failure returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(Network.COpenAPISetting), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting RawPort "
        ''' <summary>
        ''' Serializes RawPort from a copy with every PrintSetting cleared, sizes PortInfoList and
        ''' renames it to PortInfo in the returned text.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement
            Dim tmpTarget As Device.AdminSetting.CDeviceNetworkSetting
            Dim i As Integer

            ' The copy is made outside the Try, so a Nothing target throws to the caller. Failures
            ' after this point return Nothing.
            tmpTarget = target.Copy

            Try

                ' PrintSetting is cleared on every port of the copy before serialization. An empty
                ' list makes the loop run zero times.
                For i = 0 To tmpTarget.RawPort.PortSettingList.Count - 1
                    tmpTarget.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                retXML = CXmlSerializeUtility.GetSerializedXml(tmpTarget.RawPort, GetType(Network.CRawPort), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' The count is taken under the name PortInfoList. The text replace after this
                    ' block then renames that name to PortInfo in every opening and closing tag,
                    ' so the count must be taken before that rename. For example, three
                    ' PortInfoList entries give ArraySize 3 and are then sent as three PortInfo
                    ' elements.
                    nodes = dataDoc.SelectNodes("//PortInfoList")
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    retXML = dataDoc.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                'remove RawportInfoList
                retXML = retXML.Replace("PortInfoList", "PortInfo")

                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
                tmpTarget = Nothing
            End Try
        End Function
#End Region

#Region " DeviceNetworkSetting Slp "
        ''' <summary>
        ''' The serializer output is returned as is, with no ArraySize added. Any failure returns
        ''' Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim retXML As String = _
                        CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(Network.CSlp), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting Smime "
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String) As String

            Try
                Dim tmpTargetCopy As Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                Dim retXML As String = CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(Network.CSmimeSetting), MessageNamespace)
                Return retXML

            Catch ex As Exception
                Return Nothing

            End Try

        End Function
#End Region

#Region " DeviceNetworkSetting Snmp "
        ''' <summary>
        ''' Serializes Snmp from a copy. IsSecurityHigh clears EnableSnmpV1V2, and per-user flags
        ''' clear the unused passwords. Community and User lists get ArraySize.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Snmp(ByVal target As Device.AdminSetting.CDeviceNetworkSetting _
                                                        , ByVal MessageNamespace As String _
                                                        , ByVal IsSecurityHigh As Boolean) As String

            Dim retXML As String
            Dim dataDoc As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodes As System.Xml.XmlNodeList
            Dim node As System.Xml.XmlNode
            Dim element As System.Xml.XmlElement
            Dim tmpTarget As Device.AdminSetting.CDeviceNetworkSetting
            Dim i As Integer

            ' The copy is made outside the Try, so a Nothing target throws to the caller. Failures
            ' after this point return Nothing.
            tmpTarget = target.Copy

            Try
                ' With high security, EnableSnmpV1V2 is cleared on the copy before serialization.
                ' Otherwise it goes through with the caller's value.
                If IsSecurityHigh Then
                    tmpTarget.Snmp.EnableSnmpV1V2 = Nothing
                End If

                'Clear Password when Is checked False.
                For i = 0 To tmpTarget.Snmp.UserList.Count - 1
                    ' Each user is handled on its own, and the auth and privacy passwords are
                    ' cleared independently by their own flags. For example, auth on and privacy
                    ' off keeps AuthPassword and clears PrivacyPassword.
                    With tmpTarget.Snmp.UserList(i)
                        If Not .IsEnableAuthPassword Then
                            .AuthPassword = Nothing
                        End If
                        If Not .IsEnablePrivacyPassword Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next

                retXML = CXmlSerializeUtility.GetSerializedXml(tmpTarget.Snmp, GetType(Network.CSnmp), MessageNamespace)
                dataDoc.LoadXml(retXML)
                nsmgr = New System.Xml.XmlNamespaceManager(dataDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'Add array size
                'This is necessary because the API says there is only 1 community, but PSA has 3.
                'If only 1 is sent serialized xml dosen't pass against DTD.
                'Therefore in all the serialized xml array size need to be added. Otherwise when sending
                'command through mml, XmlException is thrown.

                'During adding array information on the xml node, it will give exception when the node is not an existing structure at PSA, but is an extendable structure for other enatries..
                Try
                    ' '//Community' counts every Community element in the document. For example,
                    ' three communities give <ArraySize>3</ArraySize> as the first child of their
                    ' parent.
                    nodes = dataDoc.SelectNodes("//Community")      'Community
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    ' '//User' counts every User element in the document, and the total goes under
                    ' the first match's parent only.
                    nodes = dataDoc.SelectNodes("//User")                           'User
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode                                              'get the parent node

                        element = dataDoc.CreateElement("ArraySize")                            'create new element
                        element.InnerText = nodes.Count.ToString                                'set inner text with the count of operation list items.
                        node.InsertBefore(element, node.FirstChild)                             'add the new element as the first child.
                    End If

                    retXML = dataDoc.SelectSingleNode("//Snmp").InnerXml
                Catch ex As Exception
                    'do not add the array size for the not existing structure.
                End Try

                ' This is returned even when the ArraySize block failed, in which case retXML is
                ' the serializer output with the Snmp wrapper still in place.
                Return retXML
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                dataDoc = Nothing
            End Try
        End Function
#End Region


#End Region

    End Class
End Namespace
