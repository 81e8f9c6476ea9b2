' Turns one section of a CDeviceNetworkSetting into the XML string placed in a message body, with
' one public function per section. Each function serializes its section through
' CSerialize.GetSerializedXml and returns Nothing if serializing or loading throws. The plain ones
' return that XML as produced. The others first clear selected fields on target.Copy, then insert
' an ArraySize element counting a repeated child, and return only the inner XML of the section's
' root element. That reshaping sits in an inner Try whose failure is ignored, so the XML as it
' stood is returned instead, still passed through any later Replace.
Option Explicit On
Option Strict On

Imports CSerialize = DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility
Imports DRADEVIO.bt.psa.v4.Utility.CTimeConvertUtility
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtilityCommon

Namespace Utility

    Partial Public Class CMessageUtility
        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Ldap( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            ' Serializes target.Ldap and adds an ArraySize before the Server elements. It then
            ' strips the Ldap wrapper and adds a fixed ArraySize of 1 to each
            ' AuthenticationUserList.
            Dim doc1 As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodelist As System.Xml.XmlNodeList
            Dim objxmlelement As System.Xml.XmlElement
            Dim objxmlnode As System.Xml.XmlNode
            Try
                ' A LoadXml failure on the serialized text falls to the outer Catch and gives
                ' Nothing rather than partial XML.
                Dim xmldata As String = CSerialize.GetSerializedXml(target.Ldap, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CLdap), MessageNamespace)
                doc1.LoadXml(xmldata)
                nsmgr = New System.Xml.XmlNamespaceManager(doc1.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'ServerをServerArraySizeで数える。
                Try
                    ' Counts every Server element in the document, but inserts the count only as
                    ' the first child of the first match's parent. With three Server siblings, the
                    ' parent gains <ArraySize>3</ArraySize> ahead of them. With no Server elements
                    ' nothing is added.
                    nodelist = doc1.SelectNodes("//Server")
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    ' InnerXml drops the Ldap element itself. If no Ldap element exists, the
                    ' resulting exception is swallowed and xmldata keeps the full serialized
                    ' document.
                    xmldata = doc1.SelectSingleNode("//Ldap").InnerXml
                Catch ex As Exception
                End Try

                'AuthenticationUserListは本来ArraySize=1が必要。
                xmldata = xmldata.Replace("<AuthenticationUserList>", "<AuthenticationUserList><ArraySize>1</ArraySize>")

                ' The text Replace before this matches only the exact opening tag, without
                ' attributes. It runs whether or not the reshape above succeeded.
                Return xmldata
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                objxmlnode = Nothing
                doc1 = Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Lpr( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            ' Same shape as the Ldap function: an ArraySize for Queue elements and the Lpr wrapper
            ' removed, with no extra text replacement.
            Dim doc1 As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodelist As System.Xml.XmlNodeList
            Dim objxmlelement As System.Xml.XmlElement
            Dim objxmlnode As System.Xml.XmlNode
            Try
                Dim xmldata As String = CSerialize.GetSerializedXml(target.Lpr, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CLpr), MessageNamespace)
                doc1.LoadXml(xmldata)
                nsmgr = New System.Xml.XmlNamespaceManager(doc1.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'QueueをArraySizeで数える。
                Try
                    ' Example: two Queue elements under one list element give that element a first
                    ' child <ArraySize>2</ArraySize>.
                    nodelist = doc1.SelectNodes("//Queue")
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    ' Without an Lpr element the full serialized XML is returned instead.
                    xmldata = doc1.SelectSingleNode("//Lpr").InnerXml
                Catch ex As Exception
                End Try

                Return xmldata
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                objxmlnode = Nothing
                doc1 = Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceive( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            Dim doc1 As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodelist As System.Xml.XmlNodeList
            Dim objxmlelement As System.Xml.XmlElement
            Dim objxmlnode As System.Xml.XmlNode

            Try
                '強制ボックスが無効の時は、強制ボックスID（ボックス指定No.）に空文字を設定する
                Dim tmpTargetCopy As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                ' The check and the change are made through tmpTargetCopy rather than target.
                If tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.IsEnable = False Then
                    tmpTargetCopy.MailReceive.MailReceivePrint.CompulsionBox.BoxDesignationNumber = Nothing
                End If

                ' Serializes the adjusted MailReceive section, so a disabled compulsion box
                ' reaches the serializer with no box designation number.
                Dim xmldata As String = CSerialize.GetSerializedXml(tmpTargetCopy.MailReceive, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CMailReceive), MessageNamespace)
                doc1.LoadXml(xmldata)
                nsmgr = New System.Xml.XmlNamespaceManager(doc1.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'PermissionAddressをArraySizeで数える。
                Try
                    ' PermissionAddress elements are counted across the whole document, and the
                    ' count goes ahead of the first one's siblings.
                    nodelist = doc1.SelectNodes("//PermissionAddress")
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    xmldata = doc1.SelectSingleNode("//MailReceive").InnerXml
                Catch ex As Exception
                End Try


                Return xmldata
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_MailReceiveSmtp( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            Dim doc1 As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodelist As System.Xml.XmlNodeList
            Dim objxmlelement As System.Xml.XmlElement
            Dim objxmlnode As System.Xml.XmlNode
            Try
                Dim xmldata As String = CSerialize.GetSerializedXml(target.MailReceiveSmtp, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CMailReceiveSmtp), MessageNamespace)
                doc1.LoadXml(xmldata)
                nsmgr = New System.Xml.XmlNamespaceManager(doc1.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                ' Three separate counts are inserted, one per list, reusing the same locals. A
                ' failure in any step skips the rest, including the wrapper removal.
                Try
                    'Checking for SmtpAuthSetting nodes.
                    nodelist = doc1.SelectNodes("//SmtpAuthSetting")
                    ' The SmtpAuthSetting count goes under the parent of the first
                    ' SmtpAuthSetting.
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    'Checking for AdmissionDomain nodes.
                    nodelist = doc1.SelectNodes("//AdmissionDomain/DomainInfo")
                    ' Counting DomainInfo under AdmissionDomain puts the ArraySize inside the
                    ' AdmissionDomain element. For example, four admitted domains give
                    ' <ArraySize>4</ArraySize> as its first child.
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    'Checking for RejectionDomain nodes.
                    nodelist = doc1.SelectNodes("//RejectionDomain/DomainInfo")
                    ' Rejection domains get their own count inside RejectionDomain, independent of
                    ' the admitted-domain count.
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If
                    ' The MailReceiveSmtp wrapper is dropped only after all three counts are in
                    ' place.
                    xmldata = doc1.SelectSingleNode("//MailReceiveSmtp").InnerXml
                Catch ex As Exception
                End Try
                Return xmldata
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                objxmlnode = Nothing
                doc1 = Nothing
            End Try
        End Function
        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_MailSend( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            Dim set1 As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting
            Dim xmldata As String

            ' The copy is taken outside the Try, so an exception from target.Copy reaches the
            ' caller instead of turning into Nothing.
            set1 = target.Copy

            ' DivisionSize is cleared only when binary division is disabled and the load-reduction
            ' mode is not "ServerSendAfterBinaryDivision". Under that mode the size is kept even
            ' if binary division is off.
            If Not set1.MailSend.SMTPServerLoadReductionSetting = "ServerSendAfterBinaryDivision" Then
                If Not set1.MailSend.BinaryDivision.IsEnable Then
                    set1.MailSend.BinaryDivision.DivisionSize = Nothing
                End If
            End If
            ' LimitSize is kept only while the server limit is enabled.
            If Not set1.MailSend.ServerLimit.IsEnable Then
                set1.MailSend.ServerLimit.LimitSize = Nothing
            End If

            'メールＭＤＮ設定と他のグレースケールのバージョンが違うため送信時は削除する
            set1.MailSend.Mdn = Nothing

            Try
                ' The returned string is whatever GetSerializedXml produced, without the ArraySize
                ' or InnerXml steps that the list-bearing sections use.
                xmldata = CSerialize.GetSerializedXml(set1.MailSend, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CMailSend), MessageNamespace)
                Return xmldata
            Catch ex As Exception
                Return Nothing
            Finally
                set1 = Nothing
            End Try

        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_NetworkFax( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            ' Plain serialization of target.NetworkFax, with no field clearing or ArraySize
            ' insertion; any exception gives Nothing.
            Try
                Dim xmldata As String = CSerialize.GetSerializedXml(target.NetworkFax, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CNetworkFax), MessageNamespace)

                Return xmldata
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Ntp( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            ' Same plain pattern for the Ntp section.
            Try
                Dim xmldata As String = CSerialize.GetSerializedXml(target.Ntp, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CNtp), MessageNamespace)

                Return xmldata
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_OpenApi( _
                        ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                        ByVal MessageNamespace As String _
                    ) As String
            ' Same plain pattern, serializing OpenApiSetting as COpenAPISetting.
            Try
                Dim xmldata As String = CSerialize.GetSerializedXml(target.OpenApiSetting, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.COpenAPISetting), MessageNamespace)

                Return xmldata
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_RawPort( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            Dim doc1 As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodelist As System.Xml.XmlNodeList
            Dim objxmlelement As System.Xml.XmlElement
            Dim objxmlnode As System.Xml.XmlNode
            Dim set1 As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting
            ' As in MailSend, the copy is made before the Try, so a failure in target.Copy
            ' propagates to the caller.
            set1 = target.Copy

            Try
                Dim i As Integer
                ' Every port's PrintSetting is set to Nothing on the copy before serializing. An
                ' empty PortSettingList skips the loop.
                For i = 0 To set1.RawPort.PortSettingList.Count - 1
                    set1.RawPort.PortSettingList(i).PrintSetting = Nothing
                Next

                Dim xmldata As String = CSerialize.GetSerializedXml(set1.RawPort, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CRawPort), MessageNamespace)
                doc1.LoadXml(xmldata)
                nsmgr = New System.Xml.XmlNamespaceManager(doc1.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                'PortInfoListをPortInfoArraySizeで数える。
                Try
                    ' The count is of PortInfoList elements, which the Replace below renames. For
                    ' example, two ports give <ArraySize>2</ArraySize> ahead of the first
                    ' PortInfoList.
                    nodelist = doc1.SelectNodes("//PortInfoList")
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    xmldata = doc1.SelectSingleNode("//RawPort").InnerXml
                Catch ex As Exception
                End Try
                ' This text replacement renames both the opening and closing PortInfoList tags to
                ' PortInfo. It also changes that substring anywhere else in the XML, including
                ' inside longer names or values, and it runs even when the reshape failed.
                xmldata = xmldata.Replace("PortInfoList", "PortInfo")

                Return xmldata
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                objxmlnode = Nothing
                doc1 = Nothing
                set1 = Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Slp( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String _
                ) As String
            ' Same plain pattern for the Slp section.
            Try
                Dim xmldata As String = CSerialize.GetSerializedXml(target.Slp, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSlp), MessageNamespace)

                Return xmldata
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Smime( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String, _
                    ByVal IsPkiMode As Boolean _
                ) As String
            Try
                ' VerificationStrength.CN is always cleared on the copy before serializing.
                Dim tmpTargetCopy As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting = target.Copy
                tmpTargetCopy.Smime.VerificationStrength.CN = Nothing
                Dim xmldata As String = CSerialize.GetSerializedXml(tmpTargetCopy.Smime, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSmimeSetting), MessageNamespace)

                Return xmldata
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' メッセージのBodyに設定する文字列を取得する
        ''' </summary>
        ''' <param name="target">Bodyの元となるCDeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>目的の文字列 / (Bodyのタグ)の中身が知り機であるべき。</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function GetDeviceNetworkSetting_Snmp( _
                    ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting, _
                    ByVal MessageNamespace As String, _
                    ByVal IsSecurityHigh As Boolean _
                ) As String
            Dim doc1 As New System.Xml.XmlDocument
            Dim nsmgr As System.Xml.XmlNamespaceManager
            Dim nodelist As System.Xml.XmlNodeList
            Dim objxmlelement As System.Xml.XmlElement
            Dim objxmlnode As System.Xml.XmlNode
            Dim set1 As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting

            ' As in RawPort, the copy is made outside the Try.
            set1 = target.Copy

            Try
                Dim i As Integer
                ' When IsSecurityHigh is True, the SNMP v1/v2 enable flag is cleared on the copy;
                ' otherwise it is serialized as stored.
                If (IsSecurityHigh) Then
                    set1.Snmp.EnableSnmpV1V2 = Nothing
                End If

                ' For each user, a password whose enable flag is False is cleared, so only enabled
                ' auth and privacy passwords reach the serializer. An empty UserList skips the
                ' loop.
                For i = 0 To set1.Snmp.UserList.Count - 1
                    With set1.Snmp.UserList(i)
                        If (.IsEnableAuthPassword = False) Then
                            .AuthPassword = Nothing
                        End If
                        If (.IsEnablePrivacyPassword = False) Then
                            .PrivacyPassword = Nothing
                        End If
                    End With
                Next

                Dim xmldata As String = CSerialize.GetSerializedXml(set1.Snmp, GetType(DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CSnmp), MessageNamespace)
                doc1.LoadXml(xmldata)
                nsmgr = New System.Xml.XmlNamespaceManager(doc1.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    'Communityをarraysizeで数える。
                    nodelist = doc1.SelectNodes("//Community")
                    ' Community elements are counted across the whole document, and the count is
                    ' placed under the first one's parent.
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If
                    'Userをarraysizeで数える。
                    nodelist = doc1.SelectNodes("//User")
                    ' //User matches any element named User at any depth, so all of them count.
                    ' For example, two users give <ArraySize>2</ArraySize> before the first User.
                    If nodelist.Count > 0 Then
                        objxmlnode = nodelist(0).ParentNode
                        objxmlelement = doc1.CreateElement("ArraySize")
                        objxmlelement.InnerText = CStr(nodelist.Count)
                        objxmlnode.InsertBefore(objxmlelement, objxmlnode.FirstChild)
                    End If

                    ' Returns the Snmp children only. Without an Snmp element the full serialized
                    ' XML is returned.
                    xmldata = doc1.SelectSingleNode("//Snmp").InnerXml
                Catch ex As Exception
                End Try

                Return xmldata
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                objxmlnode = Nothing
                doc1 = Nothing
            End Try
        End Function

    End Class
End Namespace
