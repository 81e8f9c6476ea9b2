' Turns device setting objects into XML message text. GetAuthSettingMessage edits a copy of an
' authentication setting: it sets members to Nothing according to the auth type and flags, maps
' function-limit values, and rebuilds the server list with normalizeEmptyAuthServer. It then
' serializes the copy with GetSerializedXml and rewrites the resulting text, removing empty tags,
' renaming elements and inserting ArraySize counts through appendArraySizeTag. The other public
' functions build their XML by hand with StringBuilder and String.Format, passing free-text values
' through ToSafeHtml. GetAuthSettingMessage and GetReferLicenceSettingMessage return an empty
' string on any exception, while the device-info and scan builders let exceptions reach the
' caller.
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports DRADEVIO.bt.psa.v4.Utility.CXmlSerializeUtility
Imports System.IO

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Produces the auth-setting message, or "" if any step throws. Every pruning step works on
        ''' the object returned by AuthSetting.Copy(), never on AuthSetting itself. Setting a member
        ''' to Nothing is how a value is kept out of the message, and the string rewrites after
        ''' serialization depend on that.
        ''' </summary>
        Public Shared Function GetAuthSettingMessage( _
                ByVal AuthSetting As DataObjectV54.Device.UserAuth.CAuthSetting, _
                ByVal MessageNamespace As String, _
                ByVal CanNoAuthPrintFilter As Boolean) As String


            Dim WriteString As New StringWriter

            ' All later assignments go to this object, so the caller's AuthSetting keeps its
            ' values even though many members here are set to Nothing.
            Dim WriteAuthSetting As DataObjectV54.Device.UserAuth.CAuthSetting = AuthSetting.Copy()

            Try

                ' An empty LogOutSetting is treated like an absent one.
                If String.Empty.Equals(WriteAuthSetting.CommonMode.LogOutSetting) Then WriteAuthSetting.CommonMode.LogOutSetting = Nothing


                ' The IP range block survives only when CanNoAuthPrintFilter is True and no-auth
                ' print is on. If IP filter allow is off, only the range list is dropped and the
                ' surrounding settings object is kept. If IPAddressRangeSettings is Nothing at
                ' that point, the member access throws and the function returns "".
                If Not CanNoAuthPrintFilter Then
                    WriteAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
                Else

                    If Not WriteAuthSetting.CommonMode.IsNoAuthPrintOn Then
                        WriteAuthSetting.CommonMode.IPAddressRangeSettings = Nothing
                    Else
                        If Not WriteAuthSetting.CommonMode.IPAddressRangeSettings.IsIPFilterAllow Then
                            WriteAuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                        End If

                    End If
                End If


                ' The "=" comparison treats a Nothing AuthType like "" rather than throwing. An
                ' AuthType of "None" with a missing or empty assigned user gets "0", so that
                ' element always has a value.
                If WriteAuthSetting.AuthMode.AuthType = "None" Then
                    If WriteAuthSetting.AuthMode.AssignedAuthUser Is Nothing OrElse WriteAuthSetting.AuthMode.AssignedAuthUser.Length = 0 Then
                        WriteAuthSetting.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                ' This must run before serialization. It clears EnableCopy, EnableScan and the
                ' other plain members and maps "All"/"Off" in the matching "2" members to
                ' "true"/"false". Those "2" tags are renamed later in the text. An exception
                ' rethrown there reaches the Catch below and makes this function return "".
                GetConvertToServerFunctionSetting(WriteAuthSetting.AuthMode.ServerSetting)

                Dim wkServerSetting As DataObjectV54.Device.UserAuth.Parameter.CServerSetting = WriteAuthSetting.AuthMode.ServerSetting
                Dim InstanceMode As Integer = 0

                ' A reusable ticket time is kept only if it parses as an integer from 1 to 600.
                ' For example, "30" keeps the ticket, while "", "0", "601" or "abc" drop the whole
                ' ActiveDirectoryTicket.
                With wkServerSetting
                    If .ActiveDirectoryTicket.ReusableTime = "" Then
                        .ActiveDirectoryTicket = Nothing
                    ElseIf Integer.TryParse(.ActiveDirectoryTicket.ReusableTime, InstanceMode) Then
                        If InstanceMode < 1 OrElse 600 < InstanceMode Then
                            .ActiveDirectoryTicket = Nothing
                        End If
                    Else
                        .ActiveDirectoryTicket = Nothing
                    End If
                    ' These five server-level members are cleared for every auth type, so they
                    ' never appear in the message.
                    .ActiveDirectoryDomain = Nothing
                    .NtlmDomain = Nothing
                    .NdsTree = Nothing
                    .NdsContext = Nothing
                    .ServerType = Nothing
                End With


                ' An empty EnableHomeAddress or SendAddressLimit is dropped in the same way as a
                ' missing one.
                If WriteAuthSetting.AuthMode.EnableHomeAddress Is Nothing OrElse WriteAuthSetting.AuthMode.EnableHomeAddress = "" Then WriteAuthSetting.AuthMode.EnableHomeAddress = Nothing
                If WriteAuthSetting.AuthMode.SendAddressLimit Is Nothing OrElse WriteAuthSetting.AuthMode.SendAddressLimit = "" Then WriteAuthSetting.AuthMode.SendAddressLimit = Nothing

                ' Reconnect settings are sent only while authentication caching is on.
                ' IntervalTime is meaningful only in "Interval" mode, so any other reconnect mode
                ' drops it.
                If Not WriteAuthSetting.AuthMode.IsAuthenticationCash Then
                    WriteAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                Else
                    If WriteAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval" Then
                        WriteAuthSetting.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                    End If
                End If


                ' Print easy authentication and auth data search are only kept for the
                ' "DeviceAndServer" and "Server" auth types. For every other type, the Else branch
                ' removes their server settings.
                If WriteAuthSetting.AuthMode.AuthType = "DeviceAndServer" OrElse _
                WriteAuthSetting.AuthMode.AuthType = "Server" Then
                    With WriteAuthSetting.PrintEasyAuthentication

                        ' When the feature is disabled, its whole server block is dropped.
                        ' Otherwise only empty fields inside it are cleared.
                        If Not .IsEnable Then
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then .ServerAddress = Nothing
                                If String.IsNullOrEmpty(.SearchAttribute) Then .SearchAttribute = Nothing

                                If .LdapUser IsNot Nothing Then
                                    If String.IsNullOrEmpty(.LdapUser.Password) Then .LdapUser.Password = Nothing
                                    If String.IsNullOrEmpty(.LdapUser.DomainName) Then .LdapUser.DomainName = Nothing
                                End If
                                ' The SSL port is only sent while SSL is on.
                                If Not .IsSslOn Then .SslPortNo = Nothing

                            End With
                        End If


                    End With

                    With WriteAuthSetting.AuthDataSearch

                        If Not .IsEnable Then
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then .ServerAddress = Nothing
                                ' UserNameAttribute is only sent when GetUserName is exactly
                                ' "UserName". The comparison is case-sensitive, and a Nothing
                                ' GetUserName also drops it.
                                If Not "UserName".Equals(.GetUserName) Then
                                    .UserNameAttribute = Nothing
                                End If
                                If String.IsNullOrEmpty(.SearchAttribute) Then .SearchAttribute = Nothing

                                If .LdapUser IsNot Nothing Then
                                    If String.IsNullOrEmpty(.LdapUser.Password) Then .LdapUser.Password = Nothing
                                    If String.IsNullOrEmpty(.LdapUser.DomainName) Then .LdapUser.DomainName = Nothing
                                End If
                                If Not .IsSslOn Then .SslPortNo = Nothing
                            End With
                        End If

                    End With
                Else
                    ' Here PrintEasyAuthentication itself stays and only its ServerSetting goes,
                    ' whereas AuthDataSearch is removed entirely.
                    WriteAuthSetting.PrintEasyAuthentication.ServerSetting = Nothing
                    WriteAuthSetting.AuthDataSearch = Nothing
                End If


                If WriteAuthSetting.AuthMode.AuthType = "MiddleServer" Then WriteAuthSetting.AuthMode.DefaultAuthType = Nothing

                ' For every auth type, these three members are dropped and OverWriteUserInfo is
                ' forced to "On". Because it then has content, the later removal of an empty
                ' OverWriteUserInfo tag leaves it in place.
                With WriteAuthSetting.AuthMode
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    .OverWriteUserInfo = "On"
                End With


                ' After this step, DefaultAuthType survives only for "DeviceAndServer" and
                ' "DeviceAndExtServer". A Nothing AuthType would throw on Equals here and yield
                ' "".
                If WriteAuthSetting.AuthMode.AuthType.Equals("DeviceAndServer") = False AndAlso _
                WriteAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    WriteAuthSetting.AuthMode.DefaultAuthType = Nothing
                End If

                ' ExtServerAllocation belongs only to "DeviceAndExtServer".
                If WriteAuthSetting.AuthMode.AuthType.Equals("DeviceAndExtServer") = False Then
                    WriteAuthSetting.AuthMode.ExtServerAllocation = Nothing
                End If

                ' This runs after the ServerType clearing above and before serialization. It
                ' rebuilds the authentication server list so that each entry keeps only the info
                ' block of its own server type.
                normalizeEmptyAuthServer(WriteAuthSetting.AuthMode.ServerSetting)

                Dim xml As String = GetSerializedXml(WriteAuthSetting, GetType(DataObjectV54.Device.UserAuth.CAuthSetting), MessageNamespace)

                ' Count elements are inserted into the serialized text before the empty-tag
                ' removals. An AuthenticationServerInfoList with no AuthenticationServerInfo
                ' children gets no ArraySize, and the next lines can then remove it as an empty
                ' tag. Each call reloads the text into an XmlDocument, so malformed XML throws and
                ' the function returns "".
                xml = appendArraySizeTag(xml, "ActiveDirectoryDomainInfo")
                xml = appendArraySizeTag(xml, "AuthenticationServerInfo")

                xml = delTag(xml, "PublicUserSetting")
                ' These Replace calls match exact literal text, so they only remove an element
                ' written as an empty self-closing tag with no attributes.
                xml = xml.Replace("<AuthenticationServerInfoList />", "")

                xml = xml.Replace("<ActiveDirectoryDomain />", "")
                xml = xml.Replace("<AuthenticationWithPassword />", "")

                ' The empty plain tags are removed first, then the "2" tags are renamed to the
                ' names the message uses. For example, "<EnableCopy2>true</EnableCopy2>" becomes
                ' "<Copy>true</Copy>". Replace works on raw text, so any tag name or value
                ' containing one of these substrings changes as well. Longer names such as
                ' "EnablePrintSend2" do not contain "EnablePrint2", so those pairs do not
                ' interfere.
                xml = xml.Replace("<EnablePrint />", "")
                xml = xml.Replace("EnablePrint2", "Print")
                xml = xml.Replace("<EnableScan />", "")
                xml = xml.Replace("EnableScan2", "Scan")
                xml = xml.Replace("<EnablePrintSend />", "")
                xml = xml.Replace("EnablePrintSend2", "PrintSend")
                xml = xml.Replace("<EnableCopy />", "")
                xml = xml.Replace("EnableCopy2", "Copy")
                xml = xml.Replace("<EnableFaxSend />", "")
                xml = xml.Replace("EnableFaxSend2", "Fax")
                ' This substring rename also changes any longer name that starts with "EnableBox".
                xml = xml.Replace("EnableBox", "Box")

                xml = xml.Replace("EnableScanToUsb", "ScanToUsb")
                xml = xml.Replace("EnableAddressManualInput", "AddressManualInput")
                xml = xml.Replace("EnableWebBrowser", "WebBrowser")
                xml = xml.Replace("EnableMobilePrint", "MobilePrint")
                xml = xml.Replace("EnableUsbRead", "UsbRead")

                xml = xml.Replace("<LdapUser />", "")
                xml = xml.Replace("<ExtServerAllocation />", "")
                xml = xml.Replace("<AuthCasheFunction />", "")
                xml = xml.Replace("<CounterManagement />", "")
                xml = xml.Replace("<CounterLimit />", "")
                xml = xml.Replace("<OverWriteUserInfo />", "")

                ' Only the exact opening-tag forms shown lose the namespace declaration. Their
                ' closing tags already carry no namespace, so they need no change.
                xml = xml.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                xml = xml.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                xml = xml.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")

                ' This runs after the namespace removal above. XPath names without a prefix match
                ' only elements that are in no namespace.
                xml = appendArraySizeTag(xml, "AddressRange")

                Return xml

            Catch ex As Exception
                ' Any exception in the steps above turns into an empty message instead of reaching
                ' the caller.
                Return ""
            Finally
                If WriteString IsNot Nothing Then
                    WriteString.Close()
                End If
            End Try

        End Function


        ''' <summary>
        ''' SetConvertFunctionSetting
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>

        Private Shared Sub GetConvertToServerFunctionSetting( _
                    ByVal serverSetting As DataObjectV54.Device.UserAuth.Parameter.CServerSetting)
            ' Returns without changes when there is no server setting or no function limit, so the
            ' caller needs no null checks.
            If serverSetting Is Nothing Then Return
            If serverSetting.FunctionLimit Is Nothing Then Return

            Try
                With serverSetting.FunctionLimit
                    ' The plain member is cleared so that only the "2" member carries the value
                    ' into the XML.
                    .EnableCopy = Nothing
                    ' Values other than "All" or "Off" are left unchanged. A Nothing value throws
                    ' here, and the Catch passes it on to the caller.
                    If .EnableCopy2.Equals("All") Then
                        .EnableCopy2 = "true"
                    ElseIf .EnableCopy2.Equals("Off") Then
                        .EnableCopy2 = "false"
                    End If

                    .EnableScan = Nothing
                    If .EnableScan2.Equals("All") Then
                        .EnableScan2 = "true"
                    ElseIf .EnableScan2.Equals("Off") Then
                        .EnableScan2 = "false"
                    End If

                    .EnablePrintSend = Nothing
                    If .EnablePrintSend2.Equals("All") Then
                        .EnablePrintSend2 = "true"
                    ElseIf .EnablePrintSend2.Equals("Off") Then
                        .EnablePrintSend2 = "false"
                    End If

                    .EnableFaxSend = Nothing
                    If .EnableFaxSend2.Equals("All") Then
                        .EnableFaxSend2 = "true"
                    ElseIf .EnableFaxSend2.Equals("Off") Then
                        .EnableFaxSend2 = "false"
                    End If

                    .EnablePrint = Nothing
                    If .EnablePrint2.Equals("All") Then
                        .EnablePrint2 = "true"
                    ElseIf .EnablePrint2.Equals("Off") Then
                        .EnablePrint2 = "false"
                    End If
                End With

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' SetConvertFunctionSetting
        ''' </summary>
        ''' <param name="serverSetting"></param>
        ''' <remarks></remarks>

        Private Shared Sub SetConvertToServerFunctionSetting( _
                    ByVal serverSetting As DataObjectV54.Device.UserAuth.Parameter.CServerSetting)
            ' Reverses the mapping in GetConvertToServerFunctionSetting. Boolean.TryParse accepts
            ' "true"/"false" in any letter case, and True becomes "All" while False becomes "Off".
            ' Values that do not parse, such as "All" or Nothing, stay as they are. Any exception
            ' is swallowed, and members already converted keep their new values.
            If serverSetting Is Nothing Then Return
            If serverSetting.FunctionLimit Is Nothing Then Return

            Try
                Dim bl As Boolean = False
                With serverSetting.FunctionLimit

                    If Boolean.TryParse(.EnableCopy2, bl) Then
                        If bl Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableScan2, bl) Then
                        If bl Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrintSend2, bl) Then
                        If bl Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnableFaxSend2, bl) Then
                        If bl Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If
                    If Boolean.TryParse(.EnablePrint2, bl) Then
                        If bl Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End If
                End With


            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Edits serverSetting in place. An empty ServerType or DefaultServer, or a DefaultServer
        ''' of "0", becomes Nothing. The server list is then rebuilt in its original order.
        ''' </summary>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV54.Device.UserAuth.Parameter.CServerSetting)
            If serverSetting Is Nothing Then Return

            If String.Empty.Equals(serverSetting.ServerType) Then
                serverSetting.ServerType = Nothing
            End If
            If String.Empty.Equals(serverSetting.DefaultServer) Then
                serverSetting.DefaultServer = Nothing
            Else
                If "0".Equals(serverSetting.DefaultServer) Then
                    serverSetting.DefaultServer = Nothing
                End If
            End If

            ' Without a list there is nothing to rebuild, and the DefaultServer value from above
            ' is left as it is.
            If serverSetting.AuthenticationServerInfoList Is Nothing Then Return

            Dim wkEditAuthSvInfo As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim wkAuthSvInfoList As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()
            ' The loop reads from the copy while the original list is emptied and refilled. This
            ' avoids changing the list that is being enumerated.
            serverSetting.AuthenticationServerInfoList.Clear()

            For Each authServerSetting As DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo _
              In wkAuthSvInfoList

                If authServerSetting.IsEntryInfo Then
                    ' The snapshot keeps the info blocks so that the one matching the server type
                    ' can be put back after all four are cleared.
                    wkEditAuthSvInfo = authServerSetting.Copy()

                    authServerSetting.ActiveDirectoryInfo = Nothing
                    authServerSetting.LdapServerInfo = Nothing
                    authServerSetting.NdsInfo = Nothing
                    authServerSetting.NtlmInfo = Nothing

                    ' Server types not listed here keep no info block at all. NDS and NdsOverTcpIp
                    ' both keep NdsInfo.
                    Select Case authServerSetting.WhatIsMyServerType
                        Case DataObjectV54.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            authServerSetting.ActiveDirectoryInfo = wkEditAuthSvInfo.ActiveDirectoryInfo

                        Case DataObjectV54.Device.Common.CEnumDefine.AuthServerType.LDAP
                            authServerSetting.LdapServerInfo = wkEditAuthSvInfo.LdapServerInfo
                            With authServerSetting.LdapServerInfo
                                ' Values made only of blanks (for example "  ") become Nothing.
                                If String.IsNullOrWhiteSpace(authServerSetting.LdapServerInfo.TimeOut) Then
                                    .TimeOut = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authServerSetting.LdapServerInfo.SslPortNo) Then
                                    .SslPortNo = Nothing
                                End If
                                If String.IsNullOrWhiteSpace(authServerSetting.LdapServerInfo.PortNo) Then
                                    .PortNo = Nothing
                                End If
                            End With

                        Case DataObjectV54.Device.Common.CEnumDefine.AuthServerType.NDS, _
                                DataObjectV54.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            authServerSetting.NdsInfo = wkEditAuthSvInfo.NdsInfo

                        Case DataObjectV54.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            authServerSetting.NtlmInfo = wkEditAuthSvInfo.NtlmInfo

                        Case DataObjectV54.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            authServerSetting.NtlmInfo = wkEditAuthSvInfo.NtlmInfo

                    End Select

                    ' Entry items are re-added after filtering, so the list keeps its original
                    ' positions.
                    serverSetting.AuthenticationServerInfoList.Add(authServerSetting)
                Else
                    'If the info is not entry, its details are cleared and a default server pointing to it is cleared too.
                    wkEditAuthSvInfo = authServerSetting.Copy()

                    ' A non-entry item stays in the list as a placeholder with Entry "false", and
                    ' only its index and any other untouched members remain.
                    authServerSetting.Entry = "false"
                    authServerSetting.ActiveDirectoryInfo = Nothing
                    authServerSetting.LdapServerInfo = Nothing
                    authServerSetting.NdsInfo = Nothing
                    authServerSetting.NtlmInfo = Nothing
                    authServerSetting.ServerName = Nothing
                    authServerSetting.ServerType = Nothing
                    authServerSetting.EditFlag = Nothing

                    serverSetting.AuthenticationServerInfoList.Add(authServerSetting)

                    ' The copy is read because the item itself has just been cleared. For example,
                    ' if DefaultServer is "2" and the item with Index 2 is not an entry,
                    ' DefaultServer becomes Nothing.
                    If wkEditAuthSvInfo.Index = serverSetting.DefaultServer Then
                        serverSetting.DefaultServer = Nothing
                    End If

                End If
            Next


            ' Every item is re-added, so the count is zero only when the list was empty to begin
            ' with.
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                serverSetting.DefaultServer = Nothing
            End If

        End Sub


        ''' <summary>
        ''' Inserts &lt;ArraySize&gt;n&lt;/ArraySize&gt; as the first child of the parent of the
        ''' first element named recordName. Here n counts matches anywhere in the document, even
        ''' under other parents. For example, three AddressRange elements under one list give
        ''' &lt;ArraySize&gt;3&lt;/ArraySize&gt; ahead of them. With no match, the text only goes
        ''' through a load and save with no other change.
        ''' </summary>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, ByVal recordName As String) As String
            Dim xmlDoc As New XmlDocument()
            ' Without a resolver, the document does not fetch external DTDs or entities while
            ' loading.
            xmlDoc.XmlResolver = Nothing
            ' LoadXml sits outside the Try, so malformed input throws to the caller, while errors
            ' after loading return "".
            xmlDoc.LoadXml(sourceXml)
            Try
                Dim oParent As XmlNode
                Dim oNode As XmlElement
                Dim targetNodes As XmlNodeList = xmlDoc.SelectNodes("//" + recordName)
                If targetNodes.Count > 0 Then
                    oParent = targetNodes(0).ParentNode
                    oNode = xmlDoc.CreateElement("ArraySize")
                    oNode.InnerText = targetNodes.Count.ToString
                    oParent.InsertBefore(oNode, oParent.FirstChild)
                End If
                Return xmlDoc.InnerXml
            Catch ex As Exception
                Return ""
            End Try

        End Function


        ''' <summary>
        ''' GetReferLicenceSettingMessage
        ''' </summary>
        ''' <param name="ReferLicenceSetting"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns>GetReferLicenceSettingMessage</returns>
        ''' <remarks>
        ''' <para>Create date:2013/04/25</para>
        ''' <para>Update date:</para>
        ''' </remarks>

        Public Shared Function GetReferLicenceSettingMessage( _
                    ByVal ReferLicenceSetting As DataObjectV54.Device.AdminSetting.Permanent.CReferLicenceSetting, _
                    ByVal MessageNamespace As String) As String

            Dim targetSetting As DataObjectV54.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy
            ' Only the group name is escaped with ToSafeHtml. The group number and possible level
            ' are inserted as they are.
            Dim mainStr As String = _
             "<ReferLicenceGroup>" + _
                "<ReferGroupNo>{0}</ReferGroupNo>" + _
                "<ReferGroupName>{1}</ReferGroupName>" + _
                "<ReferPossibleLevel>{2}</ReferPossibleLevel>" + _
             "</ReferLicenceGroup>"

            Dim arraySizeBase As String = _
             "<ArraySize>{0}</ArraySize>"

            Try
                Dim writeStr As New StringBuilder
                Dim oneList As String


                writeStr.Append("<ReferLicence>")
                writeStr.Append("<ReferLicenceGroupList>")

                ' The count is written before the groups. For example, two groups give
                ' "<ReferLicence><ReferLicenceGroupList><ArraySize>2</ArraySize>" followed by two
                ' ReferLicenceGroup elements.
                writeStr.Append( _
                    String.Format( _
                        arraySizeBase, _
                        ReferLicenceSetting.ReferLicenceGroupList.Count))

                ' The loop reads the caller's ReferLicenceSetting directly, so groups appear in
                ' list order.
                For Each RefLicGroup As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup _
                In ReferLicenceSetting.ReferLicenceGroupList
                    oneList = String.Format( _
                      mainStr, _
                      RefLicGroup.ReferGroupNo, _
                      ToSafeHtml(RefLicGroup.ReferGroupName), _
                      RefLicGroup.ReferPossibleLevel)

                    writeStr.Append(oneList)
                Next

                writeStr.Append("</ReferLicenceGroupList>")
                writeStr.Append("</ReferLicence>")

                Return writeStr.ToString()

            Catch ex As Exception

                ' For example, a Nothing group list throws when it is read, and the caller gets an
                ' empty string.
                Return ""

            Finally

            End Try

        End Function

        ''' <summary>
        ''' Writes the contact fields in a fixed order, passing every value through ToSafeHtml.
        ''' There is no Try, so a Nothing GeneralContact or UserContanct throws to the caller.
        ''' </summary>
        Public Shared Function GetDeviceInfoDetailSystemMessage( _
                    ByVal DeviceGeneralInfo As DataObjectV54.Device.AdminSetting.DetailInfo.CDeviceGeneralInfo, _
                    ByVal MessageNamespace As String) As String

            Dim sb As New StringBuilder

            sb.Append("<System>")
            sb.Append("<GeneralContact>")
            sb.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            sb.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            sb.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            sb.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            sb.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            sb.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            sb.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            sb.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            sb.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            sb.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            sb.Append("</GeneralContact>")

            sb.Append("<UserContact>")
            ' The member name UserContanct is used exactly as the data object declares it.
            sb.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            sb.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            sb.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            sb.Append(String.Format("<InternalNumber>{0}</InternalNumber>", ToSafeHtml(DeviceGeneralInfo.UserContanct.InternalNumber)))
            sb.Append("</UserContact>")
            sb.Append("</System>")

            Return sb.ToString

        End Function

        ''' <summary>
        ''' Writes the scan settings in a fixed element order. Only AnyString is escaped; all other
        ''' values are inserted as their String.Format text. There is no Try, so exceptions reach
        ''' the caller.
        ''' </summary>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As DataObjectV54.Device.AdminSetting.Permanent.CScan, ByVal MessageNamespace As String) As String

            Dim sb As New StringBuilder

            sb.Append("<Scan>")
            ' PanelLockTimeOut is nested as Function/RealTwainDefault/PanelLockTimeOut inside
            ' Scan.
            sb.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut))
            sb.Append(String.Format("<CompressMono>{0}</CompressMono>", Scan.CompressMono))
            sb.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", Scan.CompressJpeg))
            sb.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", Scan.CompactPdfQuality))
            sb.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", Scan.ScanToUsb.Enable))
            sb.Append(String.Format("<OcrSetting>{0}</OcrSetting>", Scan.OcrSetting))
            sb.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", Scan.GraphicOutline))
            sb.Append(String.Format("<Pdf_A>{0}</Pdf_A>", Scan.Pdf_A))
            sb.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", Scan.LinearizedPdf))
            sb.Append("<ScanFileNameSetting>")
            sb.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", Scan.ScanFileNameSetting.FunctionInitial))
            sb.Append(String.Format("<AddString>{0}</AddString>", Scan.ScanFileNameSetting.AddString))
            ' AnyString is written only when AddString is exactly "AnyString". A Nothing AddString
            ' throws here.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                sb.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            sb.Append("</ScanFileNameSetting>")
            sb.Append("<SearchablePdfFileNameCreate>")
            sb.Append(String.Format("<Enable>{0}</Enable>", Scan.SearchablePdfFileNameCreate.Enable))
            ' MaxLength and FileNameConfirm follow the Enable element only while the
            ' searchable-PDF file name option is enabled. The Enable element itself is always
            ' written.
            If Scan.SearchablePdfFileNameCreate.IsEnable Then
                sb.Append(String.Format("<MaxLength>{0}</MaxLength>", Scan.SearchablePdfFileNameCreate.MaxLength))
                sb.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", Scan.SearchablePdfFileNameCreate.FileNameConfirm))
            End If
            sb.Append("</SearchablePdfFileNameCreate>")


            sb.Append("</Scan>")

            Return sb.ToString

        End Function

    End Class

End Namespace
