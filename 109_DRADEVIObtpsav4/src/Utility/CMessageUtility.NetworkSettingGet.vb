' Converts individual sections of a V54 CDeviceNetworkSetting object into XML strings, with one
' public shared function per section. Each function serializes its section through
' CXmlSerializeUtility.GetSerializedXml, passing the section's concrete type and the caller's
' message namespace. Sections that hold repeated elements are then loaded into an XmlDocument.
' There an ArraySize element holding the match count is put at the front of each list's parent,
' and only the inner XML of the section's wrapper element is returned. Several functions first
' blank out fields on the object returned by Copy, based on enable or check flags, and every
' public function returns Nothing when an exception reaches its outer Try.
Imports System.Xml
Imports System.Runtime.Serialization.Formatters.Binary
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting

Namespace Utility
    Partial Public Class CMessageUtility

#Region "Private Field"
#End Region

#Region "Private Method"

        ''' <summary>
        ''' xml??????????
        ''' </summary>
        ''' <param name="xmlString">??????</param>
        ''' <param name="deleteTag">??</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            ' Removes one element from an XML string by plain text search, not by parsing: it
            ' finds the first opening tag and the first matching closing tag, then cuts from the
            ' start of the first to the end of the second. Example: xmlString
            ' "<a><Mdn>x</Mdn></a>" with deleteTag "Mdn" finds the opening tag at 3 and the
            ' closing tag at 9 with length 6. That makes endingPosition 15, and Remove(3, 12)
            ' leaves "<a></a>".
            Dim startingPosition As Integer = 0
            Dim endingPosition As Integer = 0
            Dim srchTag As String = ""

            ' A bare name is wrapped into "<name>". A value already starting with "<" is used as
            ' given, so it must be the full opening tag with no attributes for the closing-tag
            ' search to line up. An empty deleteTag makes Substring throw.
            If (deleteTag.Substring(0, 1) <> "<") Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startingPosition = xmlString.IndexOf(deleteTag)

            srchTag = deleteTag
            ' Inserting "/" after the first character turns "<Mdn>" into "</Mdn>", and the end
            ' position is set just past that closing tag.
            srchTag = srchTag.Insert(1, "/")
            endingPosition = xmlString.IndexOf(srchTag) + srchTag.Length

            ' With no opening tag present, the element may exist in self-closing form. So " /" is
            ' inserted before the final ">" ("<Mdn>" becomes "<Mdn />") and every such occurrence
            ' is removed by Replace. If neither form is found, the string comes back unchanged.
            If (startingPosition = -1) Then
                Dim shortTag As String = deleteTag
                shortTag = shortTag.Insert(shortTag.Length - 1, " /")
                If xmlString.IndexOf(shortTag) >= 0 Then
                    xmlString = xmlString.Replace(shortTag, "")
                End If
                Return xmlString
            End If

            ' Only the first matching element is cut; later elements with the same tag stay in the
            ' string.
            xmlString = xmlString.Remove(startingPosition, (endingPosition - startingPosition))

            Return xmlString
        End Function

        ''' <summary>
        ''' xml??????????
        ''' </summary>
        ''' <param name="xmlString">??????</param>
        ''' <param name="deleteTag">??</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            ' Uses the same text search as delTag, but the cut element is replaced by repString at
            ' the position where it started. Example: "<a><B>1</B></a>" with deleteTag "B" and
            ' repString "<B>2</B>" gives "<a><B>2</B></a>". Unlike delTag, no self-closing form is
            ' looked for, so a string without the opening tag is returned untouched.
            Dim startingPosition As Integer = 0
            Dim endingPosition As Integer = 0
            Dim srchTag As String = ""

            If (deleteTag.Substring(0, 1) <> "<") Then
                deleteTag = "<" & deleteTag & ">"
            End If

            startingPosition = xmlString.IndexOf(deleteTag)

            srchTag = deleteTag
            srchTag = srchTag.Insert(1, "/")
            endingPosition = xmlString.IndexOf(srchTag) + srchTag.Length

            If (startingPosition = -1) Then
                Return xmlString
            End If

            xmlString = xmlString.Remove(startingPosition, (endingPosition - startingPosition))
            ' repString goes in verbatim with no escaping, so it must already be well-formed XML
            ' text for the result to remain parseable.
            xmlString = xmlString.Insert(startingPosition, repString)

            Return xmlString
        End Function

#End Region

#Region "Public Method"

        ''' <summary>
        ''' ??????AppleTalk?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????AppleTalk???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Serializes only the AppleTalk section with its concrete type. A Nothing target makes
            ' the property access throw inside the Try, so the caller gets Nothing rather than an
            ' exception, just as for a serializer failure.
            Try
                Dim deviceNetworkSettingXmlAppleTalk As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.AppleTalk, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CAppleTalk), MessageNamespace)

                Return deviceNetworkSettingXmlAppleTalk
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Bonjour?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Bonjour???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Same plain pattern as the AppleTalk function, applied to the Bonjour section, with
            ' no XmlDocument post-processing; the serializer output is returned whole.
            Try
                Dim deviceNetworkSettingXmlBonjour As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Bonjour, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CBonjour), MessageNamespace)

                Return deviceNetworkSettingXmlBonjour
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????IPFiltering?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????IPFiltering???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' The serialized IPFiltering section is reparsed so that each address-range list can
            ' be prefixed with its count. Only the content inside the Filtering element is handed
            ' back.
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                'IPFiltering?XML???????
                Dim deviceNetworkSettingXmlIPFiltering As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.IPFiltering, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CIPFiltering), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlIPFiltering)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' Example: two AddressRange elements under Admission/AddressRangeList give
                    ' that list a first child <ArraySize>2</ArraySize>. With no matches nothing is
                    ' inserted, so an empty list carries no ArraySize at all. The // axis counts
                    ' matches anywhere in the document, and the element goes only under the parent
                    ' of the first match.
                    xmlNodes = doc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        ' Inserting before the parent's current first child makes ArraySize lead
                        ' the list, ahead of all existing entries.
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    ' The inserted element is named ArraySize, so it never matches a later query.
                    ' The Rejection count is therefore independent of the Admission insert, and
                    ' each list gets its own ArraySize.
                    xmlNodes = doc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    ' The result is the content inside Filtering, without the Filtering tags. If
                    ' no Filtering element exists, SelectSingleNode gives Nothing and the InnerXml
                    ' access throws. The empty Catch then leaves the variable holding the original
                    ' serialized text, which has no ArraySize elements.
                    deviceNetworkSettingXmlIPFiltering = doc.SelectSingleNode("//Filtering").InnerXml
                Catch ex As Exception

                End Try

                Return deviceNetworkSettingXmlIPFiltering
            Catch ex As Exception
                Return Nothing
            Finally
                ' Clearing these locals in Finally does not touch the string already chosen for
                ' return.
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>
        ''' ??????FtpClient?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????FtpClient???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Plain serialization of the FtpClient section; any exception, including a Nothing
            ' target, yields Nothing.
            Try
                Dim deviceNetworkSettingXmlFtpClient As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.FtpClient, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CFtpClient), MessageNamespace)

                Return deviceNetworkSettingXmlFtpClient
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Ftpd?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Ftpd???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Plain serialization of the Ftpd section with no post-processing and the same
            ' Nothing-on-failure rule.
            Try
                Dim deviceNetworkSettingXmlFtpd As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Ftpd, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CFtpd), MessageNamespace)

                Return deviceNetworkSettingXmlFtpd
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Ipp?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Ipp???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Follows the Filtering pattern. PrinterUri entries and Operation entries each get an
            ' ArraySize in their own list, and then the inner XML of Ipp is returned.
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                'IPFiltering?XML???????
                Dim deviceNetworkSettingXmlIpp As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Ipp, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CIpp), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlIpp)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' Example: three PrinterUri elements under PrinterUriList give that list
                    ' <ArraySize>3</ArraySize> as its first child. A list with no entries gets
                    ' nothing.
                    xmlNodes = doc.SelectNodes("//PrinterUriList/PrinterUri")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    xmlNodes = doc.SelectNodes("//OperationList/Operation")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    ' As with Filtering, a missing Ipp element leaves the unmodified serialized
                    ' text, without ArraySize elements, as the result.
                    deviceNetworkSettingXmlIpp = doc.SelectSingleNode("//Ipp").InnerXml
                Catch ex As Exception

                End Try

                Return deviceNetworkSettingXmlIpp
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Http?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Http???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            ' Copy is called outside the Try, so a Nothing target or a failing Copy raises to the
            ' caller instead of returning Nothing. All password adjustments below are made on the
            ' object Copy returns, and that object is what gets serialized.
            Dim cloneTarget As CDeviceNetworkSetting = target.Copy()

            Try
                'sub?????????

                '??????chk
                If cloneTarget.Http.WebDavServerSetting.IsCounterPasswordWrite = False Then
                    cloneTarget.Http.WebDavServerSetting.CounterPassword = Nothing
                    cloneTarget.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If

                '????????????chk
                If (cloneTarget.Http.WebDavServerSetting.IsInitialPasswordCheck = True) Then
                    cloneTarget.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If

                ' InitialPasswordCheck is cleared only after IsInitialPasswordCheck has been read,
                ' so the decision above is already made when it is set to Nothing.
                cloneTarget.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

                'IPFiltering?XML???????
                Dim deviceNetworkSettingXmlHttp As String = Utility.CXmlSerializeUtility.GetSerializedXml(cloneTarget.Http, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CHttp), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlHttp)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' Every Port element in the section is counted, and ArraySize goes under the
                    ' parent of the first one.
                    xmlNodes = doc.SelectNodes("//Port")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    ' The inner XML of Http is returned without its wrapper. If that element is
                    ' missing, the empty Catch keeps the raw serialized text.
                    deviceNetworkSettingXmlHttp = doc.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception

                End Try

                'value????????????????
                deviceNetworkSettingXmlHttp = deviceNetworkSettingXmlHttp.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' This line and the CounterPassword line above rewrite the self-closing form of an
                ' empty element into an explicit start and end tag pair, so empty password values
                ' reach the output as "<CounterPassword></CounterPassword>". The match is exact
                ' text, so other spacing or an attribute would not be rewritten. Both replacements
                ' also run when the XmlDocument step failed.
                deviceNetworkSettingXmlHttp = deviceNetworkSettingXmlHttp.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")


                Return deviceNetworkSettingXmlHttp
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Ldap?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Ldap???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Counts Server elements into an ArraySize, unwraps the Ldap element, and then patches
            ' the authentication user list by plain text.
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                'Ldap?XML???????
                Dim deviceNetworkSettingXmlLdap As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Ldap, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CLdap), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlLdap)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)


                Try
                    ' The // axis gathers Server elements at any depth, and the count is placed
                    ' under the parent of the first one found.
                    xmlNodes = doc.SelectNodes("//Server")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    Dim ldapUserCount As Integer = 0


                    'Canon????????????
                    'MFP??POST??????1????????????????????

                    deviceNetworkSettingXmlLdap = doc.SelectSingleNode("//Ldap").InnerXml

                Catch ex As Exception

                End Try

                '???????ArraySize???????
                deviceNetworkSettingXmlLdap = deviceNetworkSettingXmlLdap.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                ' The replace just above appends <ArraySize>1</ArraySize> after every exact
                ' "<AuthenticationUserList>" opening tag. The value is a fixed 1, whatever number
                ' of users the list holds. A self-closing or attributed tag is not matched, and
                ' the replace runs whether or not the XmlDocument step succeeded.
                Return deviceNetworkSettingXmlLdap
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Lpr?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Lpr???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Same count-and-unwrap pattern with Queue as the only repeated element; the inner XML
            ' of Lpr is returned.
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                'Lpr?XML???????
                Dim deviceNetworkSettingXmlLpr As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Lpr, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CLpr), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlLpr)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' Example: Queue elements under one parent, say two of them, give that parent
                    ' <ArraySize>2</ArraySize>. Queue elements under a second parent would be
                    ' added to that same total.
                    xmlNodes = doc.SelectNodes("//Queue")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    deviceNetworkSettingXmlLpr = doc.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception

                End Try

                Return deviceNetworkSettingXmlLpr
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????MailReceive?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????MailReceive???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                ' A copy is serialized so that BoxDesignationNumber can be set to Nothing while
                ' the compulsion box is disabled. An enabled box keeps its number. Here Copy sits
                ' inside the Try, so a Nothing target yields Nothing.
                Dim tmpTargetCopy As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                If Not tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable Then
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If
                'Msg???????
                Dim deviceNetworkSettingXmlMailReceive As String = Utility.CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CMailReceive), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlMailReceive)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' PermissionAddress entries are counted across the whole section, and the
                    ' count is inserted into the parent of the first entry.
                    xmlNodes = doc.SelectNodes("//PermissionAddress")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    ' Returns the content inside MailReceive. If the element is not found, the
                    ' full serialized text is kept unchanged.
                    deviceNetworkSettingXmlMailReceive = doc.SelectSingleNode("//MailReceive").InnerXml

                Catch ex As Exception

                End Try

                Return deviceNetworkSettingXmlMailReceive
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????MailReceiveSmtp?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????MailReceiveSmtp???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Three lists are counted: SmtpAuthSetting entries, DomainInfo entries under
            ' AdmissionDomain, and DomainInfo entries under RejectionDomain. The two domain lists
            ' are queried through their parents, so each gets its own count.
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                'MailReceiveSmtp?XML???????
                Dim deviceNetworkSettingXmlMailReceiveSmtp As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.MailReceiveSmtp, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlMailReceiveSmtp)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' The query matches SmtpAuthSetting itself, so its ArraySize goes into
                    ' whichever element contains the first SmtpAuthSetting.
                    xmlNodes = doc.SelectNodes("//SmtpAuthSetting")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    xmlNodes = doc.SelectNodes("//AdmissionDomain/DomainInfo")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    xmlNodes = doc.SelectNodes("//RejectionDomain/DomainInfo")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If

                    ' The inner XML of MailReceiveSmtp is the result; the three ArraySize elements
                    ' appear only if this line succeeds.
                    deviceNetworkSettingXmlMailReceiveSmtp = doc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception

                End Try

                Return deviceNetworkSettingXmlMailReceiveSmtp
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????MailSend?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????MailSend???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Copy and the field clearing run before the Try, so failures there reach the caller;
            ' only the serialization is guarded.
            Dim cloneTarget As CDeviceNetworkSetting = target.Copy()

            ' Sizes are dropped when their feature is off. A disabled BinaryDivision sets
            ' DivisionSize to Nothing, and a disabled ServerLimit sets LimitSize to Nothing;
            ' enabled features keep their values.
            If Not cloneTarget.MailSend.BinaryDivision.IsEnable Then
                cloneTarget.MailSend.BinaryDivision.DivisionSize = Nothing
            End If
            If Not cloneTarget.MailSend.ServerLimit.IsEnable Then
                cloneTarget.MailSend.ServerLimit.LimitSize = Nothing
            End If

            ' Mdn is set to Nothing unconditionally, so it is serialized as empty no matter what
            ' the target holds.
            cloneTarget.MailSend.Mdn = Nothing

            ' There is no XmlDocument step here: the serializer output is returned as a whole,
            ' wrapper element included.
            Try
                'MailSend?XML???????
                Dim deviceNetworkSettingXmlMailSend As String = Utility.CXmlSerializeUtility.GetSerializedXml(cloneTarget.MailSend, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CMailSend), MessageNamespace)

                Return deviceNetworkSettingXmlMailSend
            Catch ex As Exception
                Return Nothing
            Finally
                cloneTarget = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????NetWare?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????NetWare???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' PServer, Queue and NPrinter each get an ArraySize. Each // query covers every
            ' element of that name in the section, and the count goes under the parent of the
            ' first match.
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            Try

                'NetWare?XML???????
                Dim deviceNetworkSettingXmlNetWare As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.NetWare, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CNetWare), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlNetWare)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    xmlNodes = doc.SelectNodes("//PServer")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    xmlNodes = doc.SelectNodes("//Queue")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    xmlNodes = doc.SelectNodes("//NPrinter")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    ' The inner XML of NetWare is returned. A missing element leaves the raw
                    ' serialized text, with no counts inserted.
                    deviceNetworkSettingXmlNetWare = doc.SelectSingleNode("//NetWare").InnerXml

                Catch ex As Exception

                End Try

                Return deviceNetworkSettingXmlNetWare
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????NetworkFax?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????NetworkFax???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' Plain serialization of the NetworkFax section, with Nothing returned on any
            ' exception.
            Try

                'NetworkFax?XML???????
                Dim deviceNetworkSettingXmlNetworkFax As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.NetworkFax, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)

                Return deviceNetworkSettingXmlNetworkFax
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Ntp?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Ntp???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Plain serialization of the Ntp section with no post-processing.
            Try
                Dim deviceNetworkSettingXmlNtp As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Ntp, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CNtp), MessageNamespace)

                Return deviceNetworkSettingXmlNtp
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????OpenApiSetting?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????OpenApiSetting???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' The OpenApiSetting property is serialized with the COpenAPISetting type; the output
            ' is returned as is, or Nothing on failure.
            Try
                Dim deviceNetworkSettingXmlOpenApiSetting As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.OpenApiSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)

                Return deviceNetworkSettingXmlOpenApiSetting
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????RawPort?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????RawPort???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Dim xmlNodes As XmlNodeList = Nothing
            Dim xmlElement As XmlElement = Nothing
            Dim parentNode As XmlNode = Nothing

            Dim doc As XmlDocument = New XmlDocument

            ' Copy is taken outside the Try, so a Nothing target raises to the caller.
            Dim cloneTarget As CDeviceNetworkSetting = target.Copy()

            Try
                ' PrintSetting is cleared on each port entry of the copy before serializing. An
                ' empty PortSettingList skips the loop, and a Nothing list throws inside the Try,
                ' which returns Nothing.
                For count As Integer = 0 To cloneTarget.RawPort.PortSettingList.Count - 1 Step 1
                    cloneTarget.RawPort.PortSettingList(count).PrintSetting = Nothing
                Next

                'RawPort?XML???????
                Dim deviceNetworkSettingXmlRawPort As String = Utility.CXmlSerializeUtility.GetSerializedXml(cloneTarget.RawPort, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CRawPort), MessageNamespace)

                'XmlDocument?????XML??????
                doc.LoadXml(deviceNetworkSettingXmlRawPort)

                'XmlNamespaceManager???????
                Dim xnm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                xnm.AddNamespace("m", MessageNamespace)

                Try
                    ' The counted element here is PortInfoList itself. ArraySize therefore holds
                    ' the number of PortInfoList elements and sits in the parent of the first one,
                    ' inserted before the rename below.
                    xmlNodes = doc.SelectNodes("//PortInfoList")
                    If (xmlNodes.Count > 0) Then
                        parentNode = xmlNodes.Item(0).ParentNode
                        xmlElement = doc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlNodes.Count.ToString()
                        parentNode.InsertBefore(xmlElement, parentNode.FirstChild)
                    End If


                    deviceNetworkSettingXmlRawPort = doc.SelectSingleNode("//RawPort").InnerXml

                Catch ex As Exception

                End Try

                ' A plain text replace renames every occurrence of the substring PortInfoList, in
                ' opening and closing tags and in any text, to PortInfo. Example:
                ' "<PortInfoList>x</PortInfoList>" becomes "<PortInfo>x</PortInfo>". The ArraySize
                ' element is unaffected, and the replace runs even when the XmlDocument step
                ' failed.
                deviceNetworkSettingXmlRawPort = deviceNetworkSettingXmlRawPort.Replace("PortInfoList", "PortInfo")

                Return deviceNetworkSettingXmlRawPort
            Catch ex As Exception
                Return Nothing
            Finally
                xmlNodes = Nothing
                parentNode = Nothing
                doc = Nothing
                cloneTarget = Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Slp?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Slp???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Plain serialization of the Slp section, returning Nothing on any exception.
            Try
                Dim deviceNetworkSettingXmlSlp As String = Utility.CXmlSerializeUtility.GetSerializedXml(target.Slp, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CSlp), MessageNamespace)

                Return deviceNetworkSettingXmlSlp
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' ??????Smime?????????????????????XML????
        ''' </summary>
        ''' <param name="target">??????Smime???????</param>
        ''' <param name="MessageNamespace">??????????</param>
        ''' <returns>XML?????????????Nothing</returns>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String
            ' The copy has VerificationStrength.CN set to Nothing before serializing. Unlike the
            ' Http, MailSend and RawPort functions, the copy is taken inside the Try, so any
            ' failure, including a Nothing target, returns Nothing.
            Try
                Dim tmpTargetCopy As DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                Dim deviceNetworkSettingXmlSmim As String = Utility.CXmlSerializeUtility.GetSerializedXml(tmpTargetCopy.Smime, GetType(DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)

                Return deviceNetworkSettingXmlSmim
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

#End Region
    End Class
End Namespace
