' Turns individual sections of a device network setting object into XML text fragments, each
' through GetSerializedXml under the namespace the caller supplies. Plain sections return that
' serialized string as it is. Sections that hold repeated items are loaded into an XmlDocument,
' where an ArraySize element holding the item count is inserted as the first child of the items'
' parent, and only the inner XML of the section root is returned. Several methods first clear or
' replace fields on the object returned by target.Copy, so that target itself is not edited.
' Failures inside a method's outer Try return Nothing. The two private helpers edit tags by plain
' text search and keep no state.
#Region " Imports "
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Maintenance
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Credential
Imports DRADEVIO.bt.psa.v4.DataObjectV53.User
Imports DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility
Imports System.Xml

#End Region

Namespace Utility
	Partial Public Class CMessageUtility
#Region " Constracter "
#End Region

        ''' <summary>
        ''' Delete tag from StringXML base on tag name
        ''' <param name="xmlString">Xml String</param>
        ''' <param name="deleteTag">tag name</param>
        ''' <returns>xmlString</returns>
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
            Dim startPos As Integer = 0
            Dim endPos As Integer = 0
            Dim endTag As String

            startPos = 0
            endPos = 0
            endTag = ""

            ' A bare name is wrapped into an opening tag, so "Port" becomes "<Port>". deleteTag
            ' must not be empty, because Substring(0, 1) throws on an empty string. Only exact
            ' text is matched, so a tag that carries attributes is not found.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" + deleteTag + ">"
            End If

            ' Both searches return the first occurrence in the whole string, so only the first
            ' start/end pair is handled, even when the tag appears several times.
            startPos = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            ' Inserting "/" at index 1 builds the closing tag, for example "<Port>" becomes
            ' "</Port>"; endPos is then moved past that closing tag.
            endTag = endTag.Insert(1, "/")
            endPos = xmlString.IndexOf(endTag)
            endPos += endTag.Length

            ' When the opening tag is absent, the text returns unchanged unless the self-closing
            ' form is present. If the opening tag is found but the closing tag is not, endPos
            ' becomes endTag.Length - 1, and Remove throws when that value lies before startPos.
            If startPos = -1 Then
                ' ノーマルパターンでマッチしない場合は、ノードエレメントの場合も考慮
                Dim newDeleteTag As String
                newDeleteTag = deleteTag
                ' Inserting " /" before the final ">" gives the self-closing form, for example
                ' "<Port>" becomes "<Port />". Replace then removes every occurrence of it, not
                ' just the first.
                newDeleteTag = newDeleteTag.Insert(newDeleteTag.Length - 1, " /")
                If xmlString.IndexOf(newDeleteTag) >= 0 Then
                    xmlString = xmlString.Replace(newDeleteTag, "")
                End If
                Return xmlString
            End If
            ' Removes everything from the opening tag through the end of the closing tag. Example:
            ' "<a><Port>1</Port></a>" has startPos 3 and endPos 10 + 7 = 17, so 14 characters go
            ' and "<a></a>" remains.
            xmlString = xmlString.Remove(startPos, endPos - startPos)
            Return xmlString
        End Function

        ''' <summary>
        ''' Replace tag from StringXML base on tag name
        ''' <param name="xmlString">Xml String</param>
        ''' <param name="deleteTag">tag name</param>
        ''' <param name="repString">New String</param>
        ''' <returns>xmlString</returns>
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Function replaceTag(ByVal xmlString As String, ByVal deleteTag As String, ByVal repString As String) As String
            Dim startPos As Integer = 0
            Dim endPos As Integer = 0
            Dim endTag As String

            startPos = 0
            endPos = 0
            endTag = ""

            ' Same tag normalisation and first-match search as delTag, but a missing opening tag
            ' simply returns the input; there is no self-closing fallback here.
            If deleteTag.Substring(0, 1) <> "<" Then
                deleteTag = "<" + deleteTag + ">"
            End If

            startPos = xmlString.IndexOf(deleteTag)
            endTag = deleteTag
            endTag = endTag.Insert(1, "/")
            endPos = xmlString.IndexOf(endTag)
            endPos += endTag.Length

            ' The same end-tag rule applies as in delTag: if the opening tag is present but the
            ' closing tag is missing, the computed length can be negative and Remove throws.
            If startPos = -1 Then
                Return xmlString
            End If
            ' The whole element, tags included, is cut out and repString is inserted at the same
            ' offset. Example: "<a><Port>1</Port></a>" with repString "<X/>" gives "<a><X/></a>".
            xmlString = xmlString.Remove(startPos, endPos - startPos)
            xmlString = xmlString.Insert(startPos, repString)
            Return xmlString
        End Function
#Region "DeviceNetworkSetting"
        ''' <summary>
        ''' The plain pattern: serialize one sub-object of target with its declared type and return
        ''' the resulting string, which keeps its root element. Any exception, including a Nothing
        ''' target, yields Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Appletalk(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.AppleTalk, GetType(CAppleTalk), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Public Shared Function GetDeviceNetworkSetting_Bonjour(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.Bonjour, GetType(CBonjour), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes the IP filtering section, then adds an ArraySize count ahead of the admission
        ''' and rejection address ranges before the root tag is stripped.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Filtering(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList

            Try
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                ' If serialization yields Nothing or text that is not XML, LoadXml throws and the
                ' outer Catch returns Nothing.
                xmlString = GetSerializedXml(target.IPFiltering, GetType(CIPFiltering), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' The count covers every AddressRange matched anywhere under
                    ' Admission/AddressRangeList, and the element goes into the parent of the
                    ' first match. Example: three ranges give
                    ' <AddressRangeList><ArraySize>3</ArraySize><AddressRange>…. When there are no
                    ' matches, no ArraySize is added at all.
                    xmlList = tmpDoc.SelectNodes("//Admission/AddressRangeList/AddressRange")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlList = tmpDoc.SelectNodes("//Rejection/AddressRangeList/AddressRange")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If
                    ' Only this line changes xmlString to the inner XML. If anything in this inner
                    ' Try fails, including a missing Filtering node making SelectSingleNode return
                    ' Nothing, the empty Catch leaves xmlString as the full serialized text with
                    ' no ArraySize.
                    xmlString = tmpDoc.SelectSingleNode("//Filtering").InnerXml

                Catch ex As Exception

                End Try

                ' The result is either the root-less inner XML or, after an inner failure, the
                ' original serialized string. Callers get these two shapes depending on which path
                ' ran.
                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        Public Shared Function GetDeviceNetworkSetting_FtpClient(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.FtpClient, GetType(CFtpClient), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        Public Shared Function GetDeviceNetworkSetting_Ftpd(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.Ftpd, GetType(CFtpd), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes the IPP section and counts printer URIs and operations separately, each into
        ''' its own list parent, before returning the inner XML of Ipp.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ipp(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList

            Try
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                xmlString = GetSerializedXml(target.Ipp, GetType(CIpp), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' The PrinterUri count is inserted before the Operation count. Each insert
                    ' only changes its own parent, so the second query is not affected by the
                    ' first.
                    xmlList = tmpDoc.SelectNodes("//PrinterUriList/PrinterUri")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlList = tmpDoc.SelectNodes("//OperationList/Operation")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If
                    ' As in the other list-bearing sections, a failure before this line leaves the
                    ' full serialized text to be returned.
                    xmlString = tmpDoc.SelectSingleNode("//Ipp").InnerXml

                Catch ex As Exception

                End Try

                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Prepares the WebDAV counter password fields on a copy, serializes the HTTP section, adds
        ''' a Port count, and then rewrites empty password elements into open/close pairs.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Http(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()

            ' The copy is taken before the Try, so a Nothing target throws to the caller instead
            ' of returning Nothing. The same applies to the Http and WebDavServerSetting reads
            ' when they are Nothing, since those also run on the copy.
            Dim tmpDeviceNetworkSetting As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList
            Try
                '' Replace CounterPassword and CurrentCounterPassword
                ' if The IsCounterPasswordWrite is false, Delete CounterPassword and CurrentCounterPassword
                Dim isCounterPasswordWrite As Boolean = tmpDeviceNetworkSetting.Http.WebDavServerSetting.IsCounterPasswordWrite
                ' Both passwords are cleared only when writing is off. The initial-password check
                ' below runs afterwards, so with writing off and the check on,
                ' CurrentCounterPassword ends up as INITIAL_COUNTER_PASSWORD while CounterPassword
                ' stays Nothing.
                If isCounterPasswordWrite = False Then
                    ' Set Null
                    tmpDeviceNetworkSetting.Http.WebDavServerSetting.CounterPassword = Nothing
                    tmpDeviceNetworkSetting.Http.WebDavServerSetting.CurrentCounterPassword = Nothing
                End If

                ' if The IsInitialPasswordCheck is true, Create CurrentCounterPassword by initialPasswordCheck
                Dim isInitialPasswordCheck As Boolean = tmpDeviceNetworkSetting.Http.WebDavServerSetting.IsInitialPasswordCheck
                If isInitialPasswordCheck = True Then
                    ' Create NewCurrentCounterPassword
                    tmpDeviceNetworkSetting.Http.WebDavServerSetting.CurrentCounterPassword = INITIAL_COUNTER_PASSWORD
                End If

                ' Delete initialPasswordCheck
                tmpDeviceNetworkSetting.Http.WebDavServerSetting.InitialPasswordCheck = Nothing

                '' Get XML string from XMLSerialise
                Dim xmlString As String

                ' Serialization uses the adjusted copy, so the cleared or replaced password values
                ' are what appear in the XML.
                xmlString = GetSerializedXml(tmpDeviceNetworkSetting.Http, GetType(CHttp), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' "//Port" matches Port elements at any depth, and all of them are counted
                    ' into the parent of the first match.
                    xmlList = tmpDoc.SelectNodes("//Port")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlString = tmpDoc.SelectSingleNode("//Http").InnerXml
                Catch ex As Exception

                End Try
                ' Replace CounterPassword and CurrentCounterPassword
                xmlString = xmlString.Replace("<CounterPassword />", "<CounterPassword></CounterPassword>")
                ' XmlDocument writes empty elements as "<Name />", and these replacements turn
                ' them into explicit start/end pairs. They also run on the unstripped fallback
                ' string when the inner Try failed.
                xmlString = xmlString.Replace("<CurrentCounterPassword />", "<CurrentCounterPassword></CurrentCounterPassword>")
                ' Unlike the other list sections, this return goes through the string
                ' replacements, so an empty xmlString here would throw into the outer Catch and
                ' give Nothing.
                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes the LDAP section, counts Server elements, and adds a fixed ArraySize to the
        ''' authentication user list.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ldap(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList

            Try
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                xmlString = GetSerializedXml(target.Ldap, GetType(CLdap), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' Every Server element in the document is counted, and the count goes into the
                    ' parent of the first one only.
                    xmlList = tmpDoc.SelectNodes("//Server")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    Dim index As Integer
                    index = 0

                    xmlString = tmpDoc.SelectSingleNode("//Ldap").InnerXml
                Catch ex As Exception

                End Try
                ' This text replacement always writes 1, whatever the real number of users. It
                ' only touches opening tags written exactly as "<AuthenticationUserList>", so a
                ' self-closing or attributed list is left unchanged.
                xmlString = xmlString.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")
                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes the LPR section and prefixes the Queue elements' parent with their count.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Lpr(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList

            Try
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                xmlString = GetSerializedXml(target.Lpr, GetType(CLpr), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' With no Queue elements, no ArraySize is inserted, and the inner XML of Lpr
                    ' is still returned.
                    xmlList = tmpDoc.SelectNodes("//Queue")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlString = tmpDoc.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception

                End Try

                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Clears the compulsion box designation number on a copy when the box is disabled,
        ''' serializes MailReceive, and counts the permission addresses.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceive(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()

            Try
                ' if The IsEnable is false, Delete BoxDesignationNumber
                Dim isEnable As Boolean = target.MailReceive.MailReceivePrint.CompulsionBox.IsEnable
                ' Because it is inside the Try, a Nothing anywhere along this chain gives Nothing.
                Dim tmpTargetCopy As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                If isEnable = False Then
                    ' Set Null
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                ' The enabled flag is read from target but the clearing is done on the copy, so
                ' the serialized data comes from the copy.
                xmlString = GetSerializedXml(tmpTargetCopy.MailReceive, GetType(CMailReceive), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    Dim xmlParentNode As XmlNode
                    Dim xmlElement As XmlElement
                    Dim xmlList As XmlNodeList

                    ' PermissionAddress elements are counted across the whole document, and the
                    ' count goes into the parent of the first one.
                    xmlList = tmpDoc.SelectNodes("//PermissionAddress")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlString = tmpDoc.SelectSingleNode("//MailReceive").InnerXml
                Catch ex As Exception

                End Try

                ' Unlike its neighbours, this method has no Finally, and its XML locals are scoped
                ' inside the inner Try; the return shapes are the same.
                Return xmlString

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Serializes the SMTP mail receive section and adds three independent counts:
        ''' authentication settings, admitted domains and rejected domains.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList

            Try
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                xmlString = GetSerializedXml(target.MailReceiveSmtp, GetType(CMailReceiveSmtp), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' SmtpAuthSetting elements are counted at any depth, into the parent of the
                    ' first one.
                    xmlList = tmpDoc.SelectNodes("//SmtpAuthSetting")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    ' The admission and rejection queries are distinguished by their parent
                    ' element names, so each DomainInfo count lands only in its own domain list.
                    xmlList = tmpDoc.SelectNodes("//AdmissionDomain/DomainInfo")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlList = tmpDoc.SelectNodes("//RejectionDomain/DomainInfo")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If
                    xmlString = tmpDoc.SelectSingleNode("//MailReceiveSmtp").InnerXml

                Catch ex As Exception

                End Try

                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Clears size limits that are switched off and removes Mdn on a copy, then returns the
        ''' serialized MailSend section without any DOM rework or ArraySize.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_MailSend(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The copy and all of the flag checks run before the Try, so a Nothing target or a
            ' Nothing MailSend, BinaryDivision or ServerLimit throws to the caller instead of
            ' returning Nothing.
            Dim tmpDeviceNetworkSetting As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting = target.Copy

            ' if The IsEnable is false, Delete DivisionSize
            Dim isEnable_Division As Boolean = tmpDeviceNetworkSetting.MailSend.BinaryDivision.IsEnable
            If isEnable_Division = False Then
                ' Set Null
                tmpDeviceNetworkSetting.MailSend.BinaryDivision.DivisionSize = Nothing
            End If

            ' if The IsEnable is false, Delete LimitSize
            Dim isEnable_Serever As Boolean = tmpDeviceNetworkSetting.MailSend.ServerLimit.IsEnable
            If isEnable_Serever = False Then
                ' Set Null
                tmpDeviceNetworkSetting.MailSend.ServerLimit.LimitSize = Nothing
            End If

            ' Delete mdn
            tmpDeviceNetworkSetting.MailSend.Mdn = Nothing

            Dim xmlString As String
            Try
                ' Only serialization is guarded; its failure returns Nothing, and the returned
                ' string keeps its MailSend root element.
                xmlString = GetSerializedXml(tmpDeviceNetworkSetting.MailSend, GetType(CMailSend), MessageNamespace)
                Return xmlString


            Catch ex As Exception

                Return Nothing
            Finally

                ' release object
                tmpDeviceNetworkSetting = Nothing

            End Try

        End Function
        ''' <summary>
        ''' Serializes the NetWare section and adds separate counts for print servers, queues and
        ''' printers.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetWare(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList

            Try
                '' Get XML string from XMLSerialise
                Dim xmlString As String
                xmlString = GetSerializedXml(target.NetWare, GetType(CNetWare), MessageNamespace)

                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' Each query counts matches at any depth but inserts into one parent only. For
                    ' example, Queue elements split across two parents are counted together, and
                    ' the total goes into the first parent.
                    xmlList = tmpDoc.SelectNodes("//PServer")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlList = tmpDoc.SelectNodes("//Queue")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlList = tmpDoc.SelectNodes("//NPrinter")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If
                    xmlString = tmpDoc.SelectSingleNode("//NetWare").InnerXml

                Catch ex As Exception

                End Try

                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Plain serialization of the network fax section; failures give Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.NetworkFax, GetType(CNetworkFax), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Plain serialization of the NTP section, with the root element kept.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Ntp(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.Ntp, GetType(CNtp), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Plain serialization of the OpenAPI setting under the COpenAPISetting type.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_OpenApi(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.OpenApiSetting, GetType(COpenAPISetting), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Drops print settings from every raw port entry on a copy, serializes RawPort, counts the
        ''' PortInfoList elements, and renames them in the text.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_RawPort(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            '' Create Document object
            Dim tmpDoc As XmlDocument = New XmlDocument()

            ' The copy and the loop below use PortSettingList directly, so a Nothing list or
            ' RawPort throws; the copy itself is outside the Try and throws straight to the
            ' caller.
            Dim tmpDeviceNetworkSetting As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
            Dim xmlParentNode As XmlNode
            Dim xmlElement As XmlElement
            Dim xmlList As XmlNodeList
            Try
                ' Set PrintSetting null
                For index As Integer = 0 To tmpDeviceNetworkSetting.RawPort.PortSettingList.Count - 1
                    ' Each entry is changed on the copy, so the print settings stay on target
                    ' while they are left out of this message.
                    tmpDeviceNetworkSetting.RawPort.PortSettingList(index).PrintSetting = Nothing
                Next

                '' Get XML string from XMLSerialise
                Dim xmlString As String
                xmlString = GetSerializedXml(tmpDeviceNetworkSetting.RawPort, GetType(CRawPort), MessageNamespace)
                '' Set namespace 
                tmpDoc.LoadXml(xmlString)
                Dim xmlNSM As XmlNamespaceManager = New XmlNamespaceManager(tmpDoc.NameTable)
                xmlNSM.AddNamespace("m", MessageNamespace)

                '' Find Nnode have child node is <ArraySize>
                Try
                    ' Here the repeated element is PortInfoList itself, so the count goes into the
                    ' element that contains those entries, for example
                    ' <X><ArraySize>2</ArraySize><PortInfoList>…</X>.
                    xmlList = tmpDoc.SelectNodes("//PortInfoList")
                    If xmlList.Count > 0 Then
                        xmlParentNode = xmlList(0).ParentNode
                        xmlElement = tmpDoc.CreateElement("ArraySize")
                        xmlElement.InnerText = xmlList.Count.ToString
                        xmlParentNode.InsertBefore(xmlElement, xmlParentNode.FirstChild)
                    End If

                    xmlString = tmpDoc.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception

                End Try
                ' Plain text replacement renames every occurrence of "PortInfoList", including
                ' start tags, end tags and any matching text content, so
                ' <PortInfoList>…</PortInfoList> becomes <PortInfo>…</PortInfo>.
                xmlString = xmlString.Replace("PortInfoList", "PortInfo")
                Return xmlString

            Catch ex As Exception
                Return Nothing

                ' release object
            Finally
                xmlList = Nothing
                xmlParentNode = Nothing
                tmpDoc = Nothing
                tmpDeviceNetworkSetting = Nothing
            End Try
        End Function
        ''' <summary>
        ''' Plain serialization of the SLP section; exceptions give Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Slp(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim result As String

                result = GetSerializedXml(target.Slp, GetType(CSlp), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Clears the CN verification strength on a copy and serializes the S/MIME section under
        ''' the CSmimeSetting type. IsPkiMode does not change this path.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_Smime(ByVal target As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPkiMode As Boolean) As String
            Try

                ' defines CSmime.VerificationStrength.CN
                ' send Nothing -> delete node
                Dim tmpTargetCopy As DataObjectV53.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing

                Dim result As String

                ' The serialized text keeps its root element and has no ArraySize added, like the
                ' other plain sections.
                result = GetSerializedXml(tmpTargetCopy.Smime, GetType(CSmimeSetting), MessageNamespace)
                Return result

            Catch ex As Exception
                Return Nothing
            End Try
        End Function
#End Region

    End Class
End Namespace
