' Turns device setting objects into XML message fragments. GetAuthSettingMessage works on a copy
' of the authentication setting. It blanks every field that the chosen AuthType, the flags or the
' value ranges make irrelevant, converts function limits with GetConvertToServerFunctionSetting
' and tidies the server list with normalizeEmptyAuthServer. It then serializes through
' CXmlSerializeUtility and edits the resulting text: appendArraySizeTag inserts ArraySize counts,
' empty self-closing elements are removed and element names are rewritten. The reference-licence,
' system-info and scan builders write their XML by string formatting instead, passing free-text
' values through ToSafeHtml. SetConvertToServerFunctionSetting maps the function-limit strings
' back the other way.
Option Strict On
Option Explicit On
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Namespace Utility

    Partial Public Class CMessageUtility

#Region "authenticationInfo¨³?¨ª¨²?¡À??¨®?¦Ì?"

        ''' <summary>
        ''' ?¡Ì¡¤?????¦Ì??
        ''' </summary>
        ''' <param name="AuthSetting">?¡ì1-¨®?¡co¡À??¨®??¡§</param>
        ''' <param name="MessageNamespace">?¡¤¡Â¨ªD-¨¬??¨¦?a?D¦Ì????????3</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAuthSettingMessage(ByVal AuthSetting As DataObjectV53.Device.UserAuth.CAuthSetting, _
                                                     ByVal MessageNamespace As String, _
                                                     ByVal CanNoAuthPrintFilter As Boolean) As String
            Dim ReturnValue As String
            Dim serializer As System.IO.StringWriter = New System.IO.StringWriter()
            ' Copy is called before the Try, so a Nothing AuthSetting raises its exception to the
            ' caller instead of giving the empty-string result. Every later edit is made on
            ' Convert, not on AuthSetting.
            Dim Convert As DataObjectV53.Device.UserAuth.CAuthSetting = AuthSetting.Copy

            Try

                '-----------------------------------------
                '???¡ä¨¹?¨ªD-¨¬
                '-----------------------------------------
                'NULL¨°?
                If CStr(String.Empty).Equals(Convert.CommonMode.LogOutSetting) Then
                    Convert.CommonMode.LogOutSetting = Nothing
                End If

                ''No-authentication print filter|??¡À??¢£???a?¨ª¡ê?¨Ï¨¢?¨´?
                If (CanNoAuthPrintFilter = False) Then
                    ' ?¡À??¨ª¡ê?¡ä¡é?T?¨¹|???¡ì??1-¨®?¡co??¨°?¦Ì
                    Convert.CommonMode.IPAddressRangeSettings = Nothing
                Else
                    ' When the caller allows the no-auth print filter, the IP range settings
                    ' survive only if IsNoAuthPrintOn is True. If either flag is False, the whole
                    ' IPAddressRangeSettings is dropped.
                    If (Convert.CommonMode.IsNoAuthPrintOn = False) Then
                        ' ?¨¹|???¡ì??1-¨®?¡co??¨°?¦Ì
                        Convert.CommonMode.IPAddressRangeSettings = Nothing
                    Else
                        ' IP¦Ì??¡À?Filter¨°?'~¨°?|IP¦ÌD|??Ex¨®§?|¦Ì?¡À?¡À,¡ê?¡§?a¨º? uc-engine¦Ì?(¡Á|???¡ì?¡§) ¡À????-¨º?1|¦Ì?¨¹1|IP¦Ì??¡À?
                        If (Convert.CommonMode.IPAddressRangeSettings.IsIPFilterAllow = False) Then
                            ' When the IP filter is not allowed, the settings object is kept but
                            ' its range list is cleared. If IPAddressRangeSettings is Nothing at
                            ' this point, reading IsIPFilterAllow throws and the Catch makes the
                            ' whole result an empty string.
                            Convert.CommonMode.IPAddressRangeSettings.IPAddressRangeList = Nothing
                        End If
                    End If
                End If

                '?-?¡ì?????AuthMode-¨°?¡ä?Server¨®? AssignedAuthUser¨®???¨¢?-1|0
                '?3?¨º|2???AuthMode???¨º¨º?¨ªD¨®?¡Á¨°?3??????¨º|
                If (Convert.AuthMode.AuthType = "None") Then
                    ' For AuthType "None", a missing or zero-length AssignedAuthUser is given "0".
                    ' OrElse runs the Is Nothing test first, so Length is never read on Nothing. A
                    ' non-empty value such as "3" is kept. The VB = comparison on AuthType treats
                    ' Nothing like "", so a Nothing AuthType just skips this block.
                    If Convert.AuthMode.AssignedAuthUser Is Nothing OrElse Convert.AuthMode.AssignedAuthUser.Length = 0 Then
                        Convert.AuthMode.AssignedAuthUser = "0"
                    End If
                End If

                '¨²|¨ª??¡ä¦Ì?¨¬???ServerSetting.FunctionLimit?Y???¡ì|¨°?2¨º|???6?¡ì???o¡À???¡ç?¡ä¨ºy¦Ì???¡ã¡ä?
                GetConvertToServerFunctionSetting(Convert.AuthMode.ServerSetting)

                'ActiveDirectory1|¦Ì????¡ä¨¢???1-??¢×?¡§
                With Convert.AuthMode.ServerSetting
                    ' ActiveDirectoryTicket is kept only when ReusableTime parses as an Integer
                    ' from 1 to 600 inclusive. "600" is kept, while "", "0", "601", "-5" and "abc"
                    ' all make the ticket Nothing. After this check the domain, NTLM, NDS and
                    ' ServerType fields are cleared for every input.
                    Dim TicketTimeInt As Integer = 0

                    ' Reading ReusableTime needs a non-Nothing ActiveDirectoryTicket; otherwise
                    ' the exception ends in the Catch and the empty-string result.
                    If .ActiveDirectoryTicket.ReusableTime = "" Then
                        .ActiveDirectoryTicket = Nothing
                    ElseIf Integer.TryParse(.ActiveDirectoryTicket.ReusableTime, TicketTimeInt) Then
                        If 1 > TicketTimeInt OrElse TicketTimeInt > 600 Then
                            'e¨°|??
                            .ActiveDirectoryTicket = Nothing
                        End If
                    Else
                        'e¨°|??
                        .ActiveDirectoryTicket = Nothing
                    End If

                    ' ActiveDirectoryDomain ?ePPD ?e?D
                    ' ActiveDirectoryDomain?a?3|¡ä?!!!! eSS¦Ì????a?¡§¡Â!!!!
                    .ActiveDirectoryDomain = Nothing

                    ' NtlmDomain2?¨º??
                    .NtlmDomain = Nothing

                    ' NdsTree2?¨º??
                    .NdsTree = Nothing

                    ' NdsContext2?¨º??
                    .NdsContext = Nothing

                    '¦Ì¨²?¨º|¨ª¨ª????????????2¨º|¨ª¨²?D¡Â¡¤?¡¤¨®?
                    .ServerType = Nothing

                End With

                'AnonymousUser?e¡ä¨²,AnonymousUser?¨º|¨ª???
                'AnonymousUser?¡ì??1¨®¦Ì?¨°,?3??===>Null
                'AnonymousUser|?¡ì?????¨º|¨ª??¨¤?????,2¨¦,2a?1?3?
                With Convert.AuthMode
                    ' The home-address and send-limit values both go through CStr so they can be
                    ' compared with "". Nothing or an empty string becomes Nothing; any other
                    ' value is left untouched.
                    If .EnableHomeAddress Is Nothing _
                         OrElse CStr(.EnableHomeAddress).Equals("") Then
                        .EnableHomeAddress = Nothing
                    End If


                    'SendAddressLimit?a?o¡À??¡§??¡ì3??¨®??¨¤??? AuthSetting?T????3??a?¨º|¨ª?¨®?????Y¡¤?Null
                    If .SendAddressLimit Is Nothing _
                        OrElse CStr(.SendAddressLimit).Equals("") Then
                        .SendAddressLimit = Nothing
                    End If

                End With

                '¨ºy?Y?????2?¡ã¨°¡Â?t¦Ì[AuthenticationWithPassword]t|?¡ì?¨ºy????===> Null
                'ServerReconnect|??¨®¡Á?interval?¡À?¨¦,¡À??¨®?¡À?¡Á¨°?
                If Convert.AuthMode.IsAuthenticationCash = False Then
                    ' With authentication caching off, the whole reconnect setting is dropped.
                    ' When caching is on, the setting must exist, since the next test reads it and
                    ' a Nothing value would end in the empty-string result.
                    Convert.AuthMode.ServerSetting.ServerReconnectSetting = Nothing
                Else
                    ' Only the mode "Interval" keeps IntervalTime. Any other mode string clears
                    ' it, so an interval is never sent with a non-interval mode.
                    If Convert.AuthMode.ServerSetting.ServerReconnectSetting.ServerReconnect <> "Interval" Then
                        Convert.AuthMode.ServerSetting.ServerReconnectSetting.IntervalTime = Nothing
                    End If

                End If

                ' EasyAuth.¡Á¨ª¨¨3¨¬????¡Â¡¤?
                'DeviceAndServer
                'Server
                ' ??? EasyAuth.¡Á¨ª¨¨3¨¬???=¡Á?Easy
                ' ComType2?¨º??(1|IP) 3|¨¢????¨ª¨°??¨¤?,?D???-new1¡¤?a??D??
                ' DeletePort2?¨º??(1|IP) 1|¨¹3|?¨ª¨°??¨¤?,??3?????¨®??¡ä?¨ª¨°??¨¤?,?D???-new1¡¤?a??D??
                ' PortNo2?¨º??(1|IP) ?a?3?¨ø?¨ºy3??-¡À?¨¨?a3??????????????¨ª¨°??¨¤?
                ' LdapVersion2?¨º??(1|IP) ?D|?,¡ÁD3?¨ª¡ê?¡ä?¨ª¡ê3??????????2¨ª
                ' SslType2?¨º??(1|IP) ?D|?,?a¨²?3?2¨²?¨¬???1??¨´?¡ÁD3????????3|????
                ' SslPortNo2?¨º??(1|IP) ?a¡¤?¨¦¨²3¨¬???1???¨ºy3??????????????¨ª¨°??¨¤?
                ' KeepAliveTime2?¨º??(1|IP) ?D|?,????¡ÁD3?¨¦¨®|¡é??
                If Convert.AuthMode.AuthType = "DeviceAndServer" OrElse _
                     Convert.AuthMode.AuthType = "Server" Then

                    ' Easy authentication and auth data search are processed only for
                    ' "DeviceAndServer" and "Server". In both blocks a disabled feature loses its
                    ' whole ServerSetting, and an enabled one has its empty strings turned into
                    ' Nothing.
                    With Convert.PrintEasyAuthentication

                        If .IsEnable = False Then
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                ' String.IsNullOrEmpty covers both Nothing and "", so either
                                ' becomes Nothing, while a whitespace-only value such as " " is
                                ' kept.
                                If String.IsNullOrEmpty(.ServerAddress) Then
                                    .ServerAddress = Nothing
                                End If
                                If String.IsNullOrEmpty(.SearchAttribute) Then
                                    .SearchAttribute = Nothing
                                End If

                                ' LDAP|?¡ì?¡§-¨®3|?
                                If .LdapUser IsNot Nothing Then
                                    ' LdapUser itself may be Nothing; its empty password and
                                    ' domain name are cleared only when it exists.
                                    If String.IsNullOrEmpty(.LdapUser.Password) Then
                                        .LdapUser.Password = Nothing
                                    End If
                                    If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                        .LdapUser.DomainName = Nothing
                                    End If
                                End If

                                'SSL¨²3¨¬???¡ä¨¢???¡Á,
                                If .IsSslOn = False Then
                                    ' The SSL port is kept only while SSL is on.
                                    .SslPortNo = Nothing
                                End If
                            End With
                        End If
                    End With

                    ' AuthDataSearch.¡Á¨ª¨¨3¨¬????¡Â¡¤?
                    'DeviceAndServer
                    'Server
                    ' ??? AuthDataSearch.¡Á¨ª¨¨3¨¬???=¡Á?Easy
                    ' ComType2?¨º??(1|IP) 3|¨¢????¨ª¨°??¨¤?,?D???-new1¡¤?a??D??
                    ' DeletePort2?¨º??(1|IP) 1|¨¹3|?¨ª¨°??¨¤?,??3?????¨®??¡ä?¨ª¨°??¨¤?,?D???-new1¡¤?a??D??
                    ' PortNo2?¨º??(1|IP) ?a?3?¨ø?¨ºy3??-¡À?¨¨?a3??????????????¨ª¨°??¨¤?
                    ' LdapVersion2?¨º??(1|IP) ?D|?,¡ÁD3?¨ª¡ê?¡ä?¨ª¡ê3??????????2¨ª
                    ' SslType2?¨º??(1|IP) ?D|?,?a¨²?3?2¨²?¨¬???1??¨´?¡ÁD3????????3|????
                    ' SslPortNo2?¨º??(1|IP) ?a¡¤?¨¦¨²3¨¬???1???¨ºy3??????????????¨ª¨°??¨¤?
                    ' KeepAliveTime2?¨º??(1|IP) ?D|?,????¡ÁD3?¨¦¨®|¡é??
                    With Convert.AuthDataSearch

                        ' The rules are the same as in the easy-authentication block above, with
                        ' UserNameAttribute as one extra field.
                        If .IsEnable = False Then
                            .ServerSetting = Nothing
                        Else
                            With .ServerSetting
                                If String.IsNullOrEmpty(.ServerAddress) Then
                                    .ServerAddress = Nothing
                                End If
                                ' UserNameAttribute survives only when GetUserName is exactly
                                ' "UserName". Equals is called on the literal, so a Nothing
                                ' GetUserName compares False and clears the attribute instead of
                                ' throwing.
                                If ("UserName".Equals(.GetUserName) = False) Then
                                    ' GetUserName???¨º£¤UserName?ePNULL?e?D
                                    .UserNameAttribute = Nothing
                                End If
                                If String.IsNullOrEmpty(.SearchAttribute) Then
                                    .SearchAttribute = Nothing
                                End If

                                ' LDAP|?¡ì?¡§-¨®3|?
                                If .LdapUser IsNot Nothing Then
                                    If String.IsNullOrEmpty(.LdapUser.Password) Then
                                        .LdapUser.Password = Nothing
                                    End If
                                    If String.IsNullOrEmpty(.LdapUser.DomainName) Then
                                        .LdapUser.DomainName = Nothing
                                    End If
                                End If

                                'SSL¨²3¨¬???¡ä¨¢???¡Á,
                                If .IsSslOn = False Then
                                    .SslPortNo = Nothing
                                End If
                            End With
                        End If
                    End With
                Else
                    ' For every other AuthType, the easy-authentication object stays but loses its
                    ' ServerSetting, while AuthDataSearch is removed entirely.
                    Convert.PrintEasyAuthentication.ServerSetting = Nothing
                    Convert.AuthDataSearch = Nothing

                End If

                '****************************************************************************************************
                '* ¦Ì¨²??¨º????-?D|??¨¬????¡__¡À?t¨®D?¡Â?a?¡ì¡ê?¦Ì??e¨°?
                '*  |¨¦?¡ä¡ä¨¢??¨´¡ã?
                '*  ?¦Ì??¨°?¨ª¡êt¦Ì??¨¬?¨¹|?¨ª?¨®?¨°¨®¨²?¨¬?¡ä?D-¨¬???¨º|??¨¬??D-¨¬¡À???a¨®?T¡Á¡ä¨ª¡ê?¡Á¡À¡Á??a?D-¨¬?
                '*  ?t¦Ì[MiddleServer]?¨¬¨¨3¨¬?,[DefaultAuthType]2?¨º??¡À??¨®
                '****************************************************************************************************
                If (Convert.AuthMode.AuthType = "MiddleServer") Then
                    ' MiddleServer never sends DefaultAuthType.
                    Convert.AuthMode.DefaultAuthType = Nothing
                End If

                ' AuthMode???,??¡Â¡¤?
                ' CounterManagement?3?¨®?a?¡À?¨¨?¡ã¨ª¨®3?
                ' CounterLimit?3?¨®?a?¡À?¨¨?¡ã¨ª¨®3?
                ' OverWriteUserInfo ???6¡À?D?-¨®¡§3|?-?1?¨¦3¨¬?,?a¡¤?¨¦¡Á?OnOff?D-¨¬???Ex¨®§¡À¨°OnOffe¨°|¡ê??¨´?-3??¨°? 
                With Convert.AuthMode
                    ' These four fields are overwritten for every input. Three are cleared and
                    ' OverWriteUserInfo is forced to "On", so whatever the caller set for them has
                    ' no effect on the message.
                    .AuthCasheFunction = Nothing
                    .CounterManagement = Nothing
                    .CounterLimit = Nothing
                    .OverWriteUserInfo = "On"
                End With

                'DefaultAuthType?,???¡ä?¨ªDeviceAndServer/DeviceAndExtServer?¨¨¡ê?¡ì¡ä|???¡ì???o¡ê¡À?T?¡ì?????¦Ì??e¨°?
                If Not Convert.AuthMode.AuthType.Equals("DeviceAndServer") AndAlso _
                   Not Convert.AuthMode.AuthType.Equals("DeviceAndExtServer") Then

                    ' DefaultAuthType is kept only for DeviceAndServer and DeviceAndExtServer.
                    ' Unlike the = tests above, String.Equals is called on AuthType itself, so a
                    ' Nothing AuthType throws here and the result becomes an empty string.
                    Convert.AuthMode.DefaultAuthType = Nothing
                End If

                'ExtServerAllocation?,???¡ä?¨ªDeviceAndExtServer¨¨¡ê?¡ì¡ä|???¡ì???o¡ê¡À?T?¡ì?????¦Ì??e¨°?
                If Not Convert.AuthMode.AuthType.Equals("DeviceAndExtServer") Then

                    ' ExtServerAllocation is kept only for DeviceAndExtServer.
                    Convert.AuthMode.ExtServerAllocation = Nothing
                End If

                '¨¤|????¡À?1|¦Ì?,?D|???¨®?¨ºy?e??¨°¨®¡Â¡¤?¨º????t?¡ì¡ê?¡§?¡ì?¡ê???????
                normalizeEmptyAuthServer(Convert.AuthMode.ServerSetting)

                ' All clean-up of the object must finish before this call, because everything
                ' after it edits XML text rather than the object. An exception from the
                ' serializer, or text that appendArraySizeTag cannot load, ends in the Catch and
                ' the empty-string result.
                ReturnValue = CXmlSerializeUtility.GetSerializedXml(Convert, GetType(DataObjectV53.Device.UserAuth.CAuthSetting), MessageNamespace)

                ' Each appendArraySizeTag call reloads and rewrites the whole document and inserts
                ' an ArraySize element counting the named records; see that function for which
                ' records it can find.
                ReturnValue = appendArraySizeTag(ReturnValue, "ActiveDirectoryDomainInfo")

                ReturnValue = appendArraySizeTag(ReturnValue, "AuthenticationServerInfo")

                ReturnValue = delTag(ReturnValue, "PublicUserSetting")

                ' Replace works on exact text, so only the self-closing form with no attributes is
                ' removed. An empty element written as an open/close pair, or one carrying an
                ' xmlns attribute, stays.
                ReturnValue = ReturnValue.Replace("<AuthenticationServerInfoList />", "")
                ReturnValue = ReturnValue.Replace("<ActiveDirectoryDomain />", "")
                ReturnValue = ReturnValue.Replace("<AuthenticationWithPassword />", "")

                ' The EnableX elements were set to Nothing in GetConvertToServerFunctionSetting,
                ' and their empty form is dropped. Each EnableX2 name is then renamed in both
                ' tags, e.g. "<EnablePrint2>true</EnablePrint2>" becomes "<Print>true</Print>".
                ' "EnablePrint2" does not occur inside "EnablePrintSend2", so the Print rename
                ' leaves PrintSend alone.
                ReturnValue = ReturnValue.Replace("<EnablePrint />", "")
                ReturnValue = ReturnValue.Replace("EnablePrint2", "Print")
                ReturnValue = ReturnValue.Replace("<EnableScan />", "")
                ReturnValue = ReturnValue.Replace("EnableScan2", "Scan")
                ReturnValue = ReturnValue.Replace("<EnablePrintSend />", "")
                ReturnValue = ReturnValue.Replace("EnablePrintSend2", "PrintSend")
                ReturnValue = ReturnValue.Replace("<EnableCopy />", "")
                ReturnValue = ReturnValue.Replace("EnableCopy2", "Copy")
                ReturnValue = ReturnValue.Replace("<EnableFaxSend />", "")
                ReturnValue = ReturnValue.Replace("EnableFaxSend2", "Fax")

                ' These are plain substring replacements over the whole text. The name is also
                ' rewritten wherever it appears inside a value, an attribute or any longer name
                ' that contains it.
                ReturnValue = ReturnValue.Replace("EnableBox", "Box")
                ReturnValue = ReturnValue.Replace("EnableScanToUsb", "ScanToUsb")
                ReturnValue = ReturnValue.Replace("EnableAddressManualInput", "AddressManualInput")
                ReturnValue = ReturnValue.Replace("EnableWebBrowser", "WebBrowser")

                ReturnValue = ReturnValue.Replace("EnableMobilePrint", "MobilePrint")

                ReturnValue = ReturnValue.Replace("EnableUsbRead", "UsbRead")

                ReturnValue = ReturnValue.Replace("<LdapUser />", "")


                ' The removals from here down drop the empty self-closing forms of elements that
                ' the code above may have cleared, such as ExtServerAllocation and the counter
                ' settings.
                ReturnValue = ReturnValue.Replace("<ExtServerAllocation />", "")

                ReturnValue = ReturnValue.Replace("<AuthCasheFunction />", "")

                ReturnValue = ReturnValue.Replace("<CounterManagement />", "")

                ReturnValue = ReturnValue.Replace("<CounterLimit />", "")

                ReturnValue = ReturnValue.Replace("<OverWriteUserInfo />", "")
                'IP address range
                ReturnValue = ReturnValue.Replace("<Index xmlns=""CommonMode"">", "<Index>")
                ' The xmlns="CommonMode" attribute is taken off the Index, StartAddress and
                ' EndAddress opening tags. The text must match exactly, including the double
                ' quotes and the single space.
                ReturnValue = ReturnValue.Replace("<StartAddress xmlns=""CommonMode"">", "<StartAddress>")
                ReturnValue = ReturnValue.Replace("<EndAddress xmlns=""CommonMode"">", "<EndAddress>")
                ' This count runs after the namespace edits above. An ArraySize appears only if
                ' the XPath in appendArraySizeTag finds AddressRange elements, which requires them
                ' to be in no namespace.
                ReturnValue = appendArraySizeTag(ReturnValue, "AddressRange")
                Return ReturnValue

            Catch ex As System.Exception
                ' Any exception inside the Try yields "", so the caller receives an empty message
                ' rather than an error.
                Return ""

            Finally
                If serializer IsNot Nothing Then
                    serializer.Close()
                End If
            End Try

        End Function


        ''' <summary>
        ''' ¨¤?????????t¦Ì??¨º??¡§?¡ì?????¨¦?a??¨¦
        ''' </summary>
        ''' <param name="serverSetting">¦Ì¨²??¨º????t??¡§</param>
        ''' <remarks></remarks>
        Private Shared Sub GetConvertToServerFunctionSetting(ByVal serverSetting As UserAuth.Parameter.CServerSetting)

            ' If either the server setting or its FunctionLimit is Nothing, everything is left
            ' unchanged.
            If serverSetting Is Nothing = True Then Exit Sub

            If serverSetting.FunctionLimit Is Nothing = True Then Exit Sub
            ' The functions are handled in the order Copy, Scan, PrintSend, FaxSend, Print. A
            ' Nothing EnableX2 throws at its Equals, and the silent Catch stops the conversion
            ' there, leaving every later function in its original form.
            Try
                With serverSetting.FunctionLimit

                    '2¨¦2a?1?3?¨º|¨ª??¨¤?
                    .EnableCopy = Nothing
                    ' Each function is converted the same way: the old EnableX field is cleared
                    ' and the EnableX2 value is mapped "All" to "true" and "Off" to "false". Any
                    ' other value, e.g. "true", is left as is, so a second call changes nothing.
                    ' Equals is case-sensitive, so "all" is not converted.
                    If .EnableCopy2.Equals("All") Then
                        .EnableCopy2 = "true"
                    ElseIf .EnableCopy2.Equals("Off") Then
                        .EnableCopy2 = "false"
                    End If

                    '?¡ì3??¨º|¨ª??¨¤?
                    .EnableScan = Nothing
                    If .EnableScan2.Equals("All") Then
                        .EnableScan2 = "true"
                    ElseIf .EnableScan2.Equals("Off") Then
                        .EnableScan2 = "false"
                    End If

                    '¨ª¨¨¨¢|???¡ì3??¨º|¨ª??¨¤?
                    .EnablePrintSend = Nothing
                    If .EnablePrintSend2.Equals("All") Then
                        .EnablePrintSend2 = "true"
                    ElseIf .EnablePrintSend2.Equals("Off") Then
                        .EnablePrintSend2 = "false"
                    End If

                    '¡ì3??¨®??¨º|¨ª??¨¤?
                    .EnableFaxSend = Nothing
                    If .EnableFaxSend2.Equals("All") Then
                        .EnableFaxSend2 = "true"
                    ElseIf .EnableFaxSend2.Equals("Off") Then
                        .EnableFaxSend2 = "false"
                    End If

                    '¡ì3??¨º|¨ª??¨¤?
                    .EnablePrint = Nothing
                    If .EnablePrint2.Equals("All") Then
                        .EnablePrint2 = "true"
                    ElseIf .EnablePrint2.Equals("Off") Then
                        .EnablePrint2 = "false"
                    End If
                End With

            Catch ex As System.Exception

            End Try

        End Sub

        ''' <summary>
        ''' ¨²|¨ª?uc-analysis¨¨¡ê?¦Ì¨²??¨º????t|???¡§?¡ì?¦Ì??e¡Ì?3¡é??¨®?
        ''' </summary>
        ''' <param name="serverSetting">¦Ì¨²??¨º????t??¡§</param>
        ''' <remarks></remarks>
        Private Shared Sub SetConvertToServerFunctionSetting(ByVal serverSetting As UserAuth.Parameter.CServerSetting)

            If serverSetting Is Nothing = True Then Exit Sub

            If serverSetting.FunctionLimit Is Nothing = True Then Exit Sub
            Try
                ' convertSuccess receives the parsed Boolean, not whether parsing worked.
                ' Boolean.TryParse accepts "true" or "false" in any case with surrounding spaces,
                ' so "True" becomes "All" and " false " becomes "Off". A value that does not
                ' parse, such as "All" or Nothing, is left unchanged. The EnableX fields cleared
                ' by GetConvertToServerFunctionSetting are not restored.
                Dim convertSuccess As Boolean = False

                With serverSetting.FunctionLimit

                    '2¨¦2a?1?3?¨º|¨ª??¨¤?
                    If Boolean.TryParse(.EnableCopy2, convertSuccess) = True Then
                        If convertSuccess = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    End If


                    '?¡ì3??¨º|¨ª??¨¤?
                    If Boolean.TryParse(.EnableScan2, convertSuccess) = True Then
                        If convertSuccess = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                    End If

                    '¨ª¨¨¨¢|???¡ì3??¨º|¨ª??¨¤?
                    If Boolean.TryParse(.EnablePrintSend2, convertSuccess) = True Then
                        If convertSuccess = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    End If

                    '¡ì3??¨®??¨º|¨ª??¨¤?
                    If Boolean.TryParse(.EnableFaxSend2, convertSuccess) = True Then
                        If convertSuccess = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End If

                    '¡ì3??¨º|¨ª??¨¤?
                    If Boolean.TryParse(.EnablePrint2, convertSuccess) = True Then
                        If convertSuccess = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End If

                End With

            Catch ex As System.Exception

            End Try

        End Sub


        ''' <summary>
        ''' ¨¤|<AuthenticationServerInfo>¨¨¨¢|1|¦Ì?¡É|??3¨º??¡ì?¡§??(?-?a??a¡ä¨²?a<Entry>¨ºyD???)
        '''      1|??¨º|¨ª??¡À???,??¨°|Id¨ª?"1"¡§?1|??¨º|¨ª????¨ª?
        ''' </summary>
        ''' <param name="serverSetting"><AuthenticationServerInfo>¨¨¨¢|????¦Ì?¨¨?</param>
        ''' <remarks></remarks>
        Private Shared Sub normalizeEmptyAuthServer(ByVal serverSetting As DataObjectV53.Device.UserAuth.Parameter.CServerSetting)

            ' A Nothing server setting is left alone.
            If serverSetting Is Nothing = True Then Return

            ' Convert.AuthMode?a?3?? Server?ePNULL?e?D
            If CStr(String.Empty).Equals(serverSetting.ServerType) = True Then
                ' When reached from GetAuthSettingMessage, ServerType has already been set to
                ' Nothing, so this test changes nothing there; only an actual empty string is
                ' turned into Nothing.
                serverSetting.ServerType = Nothing
            End If

            ' Convert.AuthMode?a?3?? DefaultServer?ePNULL?e?D
            If CStr(String.Empty).Equals(serverSetting.DefaultServer) = True Then
                ' DefaultServer values "" and "0" both become Nothing, and a Nothing value stays
                ' Nothing. This happens before the list check below, so it applies even when there
                ' is no server list.
                serverSetting.DefaultServer = Nothing
            ElseIf ("0").Equals(serverSetting.DefaultServer) Then
                ' DefaultServer?a¡Á¨ª1¨º?"0"t?ePNULL?e?D
                serverSetting.DefaultServer = Nothing
            End If

            ' AuthenticationServerInfoList|a?¡ì?? DefaultServer
            If serverSetting.AuthenticationServerInfoList Is Nothing Then Return

            ' emptySvr holds a copy of the current record taken before its info blocks are
            ' cleared, so the block matching the server type can be put back from it.
            Dim emptySvr As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' t?1¡Â??¡ì????t?¡ì?¡§??
            Dim authServerInfoList As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList = serverSetting.AuthenticationServerInfoList.Copy()

            ' ?,????‥?‥¢?t??¡§??‥?‥¢
            serverSetting.AuthenticationServerInfoList.Clear()

            For Each svr As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo In authServerInfoList

                'svr?a|?¡ì1|¦Ì???
                If svr.IsEntryInfo = True Then

                    ' svr?-??¨ª1?1|??
                    ' ?o¡À?3†¡À?¨º????Nullz?
                    ' ¨¤|1|?D?a?a?¡ä?e¨°D??t¦Ì?¨¨?
                    emptySvr = svr.Copy()
                    ' (PrPD|?¡û???¦Ì??a??e?¨®¡Â¡¤?¨º????t)

                    svr.ActiveDirectoryInfo = Nothing
                    ' All four info blocks are cleared first, and then only the one chosen by
                    ' WhatIsMyServerType is restored. A type with no Case below keeps none of
                    ' them.
                    svr.LdapServerInfo = Nothing
                    svr.NdsInfo = Nothing
                    svr.NtlmInfo = Nothing

                    Select Case svr.WhatIsMyServerType()
                        Case DataObjectV53.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            svr.ActiveDirectoryInfo = emptySvr.ActiveDirectoryInfo

                        Case DataObjectV53.Device.Common.CEnumDefine.AuthServerType.Ldap
                            ' For LDAP, a TimeOut, SslPortNo or PortNo that is Nothing, empty or
                            ' only whitespace becomes Nothing. This sub has no Try, so a Nothing
                            ' LdapServerInfo restored here throws into the Catch of
                            ' GetAuthSettingMessage.
                            svr.LdapServerInfo = emptySvr.LdapServerInfo
                            ' null?ePD¨®¨²?a¡ì??1|¦Ì?¨¤?¡ì??e¡Ì???
                            With svr.LdapServerInfo

                                ' ?¡Á3¨¬??¡ê?¨°¨®¦Ì?¡Á
                                If String.IsNullOrWhiteSpace(CStr(svr.LdapServerInfo.TimeOut)) Then
                                    .TimeOut = Nothing
                                End If

                                ' SslPortNo ?¨°¨®¦Ì?¡Á
                                If String.IsNullOrWhiteSpace(CStr(svr.LdapServerInfo.SslPortNo)) Then
                                    .SslPortNo = Nothing
                                End If

                                ' PortNo ?¨°¨®¦Ì?¡Á
                                If String.IsNullOrWhiteSpace(CStr(svr.LdapServerInfo.PortNo)) Then
                                    .PortNo = Nothing
                                End If
                            End With

                        Case DataObjectV53.Device.Common.CEnumDefine.AuthServerType.Nds, _
                             DataObjectV53.Device.Common.CEnumDefine.AuthServerType.NdsOverTcpIp
                            svr.NdsInfo = emptySvr.NdsInfo

                        Case DataObjectV53.Device.Common.CEnumDefine.AuthServerType.Ntlm
                            svr.NtlmInfo = emptySvr.NtlmInfo

                        Case DataObjectV53.Device.Common.CEnumDefine.AuthServerType.ActiveDirectory
                            svr.NtlmInfo = emptySvr.NtlmInfo

                    End Select

                    '¨¤|1|svr?¨¤?¡ì??e¡Ì?
                    '??3a¨ºy?Y·¤¨¨?1|?¡À?¡§?-??¨¤¨ºy¡¤¡À?à¨¢|??¨º|¨ª???
                    serverSetting.AuthenticationServerInfoList.Add(svr)

                    'svr?a?1|??¨º|¨ª???
                Else
                    ' ?-?a??a¡ä¨²?a¨¨¨¢|????2?¡ã¨°?¨°¨®¦Ì?¨ª????¦Ì??Id?t|o? 
                    ' ¡ä¨¹?Y??1|???¨¨¢?¡Á¨®Id?ePPDe¨°3¨¬°Ì?¨º|¨¬¨º????a?¡À?¨¨??¦Ì??Id
                    ' ?T????Id?3???Y¡¤?1|?¡À?¡§¡ì1??DefaultServer
                    ' ¨²?T??o¡À???Ex?-??¨¤¨ºy????¡Â¡¤?¨º???|?pI¡À¡Â?¡ä??¡ê¡ê?

                    ' ¨²??¡ä??¦Ì??e?¨®¦Ì¨²??¨º????t
                    emptySvr = svr.Copy()

                    ' For a record that is not an entry, Entry becomes "false", and its name, type
                    ' and all info blocks become Nothing. EditFlag is set to Registered, and Index
                    ' is untouched. The record is still added back, so the list keeps one item per
                    ' original record.
                    svr.Entry = "false"
                    ' (PrPD|?¡û???¦Ì??a??e?¨®¡Â¡¤?¨º????t)
                    svr.ActiveDirectoryInfo = Nothing
                    svr.LdapServerInfo = Nothing
                    svr.NdsInfo = Nothing
                    svr.NtlmInfo = Nothing

                    ' ¡Â¡¤?¨º????¨ª¡êNull?e?D?¡Á?1?¨º|2??????¦Ì??¨¢?-
                    svr.ServerName = Nothing
                    svr.ServerType = Nothing
                    svr.EditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered

                    '¨²?¨º|2?¡ÂD?¦Ì¨°¨®?
                    serverSetting.AuthenticationServerInfoList.Add(svr)

                    ' A default server that points at a cleared record is dropped. For example,
                    ' with DefaultServer "2" and this record's Index "2", DefaultServer becomes
                    ' Nothing.
                    If emptySvr.Index = serverSetting.DefaultServer Then
                        ' ?¨º|3?¨°?¡Â?¡ã¨°?1DefaultServer?? ???NULL¡ã¡ä?
                        ' ¨²|?¨ºy?¨¤¡Â¡¤?¨º????t3?¨°¨²?? ?1¡ä1|???1?0¡ã¡ä¨ºy3??1?0¡ã¡ä¨ºy
                        serverSetting.DefaultServer = Nothing
                    End If
                End If

            Next

            ' Because every record is added back, the count is 0 only when the original list was
            ' empty.
            If serverSetting.AuthenticationServerInfoList.Count = 0 Then
                ' DefaultServer?a|?¡ìt?NULL
                serverSetting.DefaultServer = Nothing
            End If

        End Sub

        ''' <summary>
        ''' ???¨¨¢??(p|?¨®1¨²???)?a?3??recordName?¦Ì???¡ä¡ä¨¢|3t¦Ì?arrayele?¦Ì???t?¡ã¡ä??¡ê
        ''' </summary>
        ''' <param name="sourceXml">3t¦Ì?¨¨¨¢??</param>
        ''' <param name="recordName">1¨¨¨¨¨¢|¦Ì?1???¦Ì??-??¨¢|o?a¦Ì?array?t¦Ì???¨º??¡§D3??¦Ì¡ÉyD?</param>
        ''' <returns>¡Á¨°?3t¦Ì??¨¬???a??¡§</returns>
        ''' <remarks>appendArraySizeTag¦Ì????a?¦Ì??D3???o¡À??¡Á¡¤??3¡é?????3?¨º|2a?-¡À??¨²¦Ì?arraysize¨°¡ã¡ä¨°o¡À???¦Ì?o¡À¡Á¨°?3t</remarks>
        Private Shared Function appendArraySizeTag(ByVal sourceXml As String, _
                                                   ByVal recordName As String) As String

            Dim nodeList As XmlNodeList
            Dim parentNode As XmlNode
            Dim arraySizeNode As XmlElement


            ' sourceXml?1¨¨¨¨¨¢|¨ª??¦Ì??t¦Ì¨¨¨¢d?3
            Dim xmlDoc As XmlDocument = New XmlDocument

            ' LoadXml sits outside the Try, so empty or malformed text throws to the caller, while
            ' failures after loading return "".
            xmlDoc.LoadXml(sourceXml)

            Try

                ' "//" plus recordName finds matching elements anywhere in the document. An
                ' unprefixed XPath name matches only elements in no namespace, so records under a
                ' default xmlns are not found and no ArraySize is added.
                nodeList = xmlDoc.SelectNodes("//" & recordName)

                ' With no match, nothing is inserted. All matches are counted, but ArraySize goes
                ' only under the parent of the first match: with two records under one parent and
                ' one under another, the first parent gets ArraySize 3.
                If nodeList.Count > 0 Then
                    parentNode = nodeList(0).ParentNode


                    arraySizeNode = xmlDoc.CreateElement("ArraySize")


                    arraySizeNode.InnerText = nodeList.Count.ToString


                    ' ArraySize becomes the first child of the parent, ahead of the records it
                    ' counts.
                    parentNode.InsertBefore(arraySizeNode, parentNode.FirstChild)
                End If

                ' InnerXml gives the reserialized document, so the text comes back rebuilt from
                ' the loaded nodes rather than as the exact input string.
                Return xmlDoc.InnerXml

            Catch ex As System.Exception

                Return ""
            End Try

        End Function

#End Region

#Region "adminInfo¨³?¨ª¨²?¡À??¨®?¦Ì?"

        ''' <summary>
        ''' ??????????¡Â¨®??¡§??????????
        ''' </summary>
        ''' <param name="ReferLicenceSetting">??????????¡§</param>
        ''' <param name="MessageNamespace">?¡¤¡Â¨ªD-¨¬??¡¤¦Ì¨¦??</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetReferLicenceSettingMessage(ByVal ReferLicenceSetting As DataObjectV53.Device.AdminSetting.Permanent.CReferLicenceSetting, _
                                                             ByVal MessageNamespace As String) As String

            Dim ReturnValue As String
            Dim ConvertData As DataObjectV53.Device.AdminSetting.Permanent.CReferLicenceSetting = ReferLicenceSetting.Copy()
            Dim ReferLicenceForamt As String = "<ReferLicenceGroup><ReferGroupNo>{0}</ReferGroupNo><ReferGroupName>{1}</ReferGroupName><ReferPossibleLevel>{2}</ReferPossibleLevel></ReferLicenceGroup>"
            Dim ArrayFormat As String = "<ArraySize>{0}</ArraySize>"
            Dim ReferLicence As String
            ' Only failures inside the Try give an empty result. A Nothing ReferLicenceSetting
            ' fails earlier, on the Copy call above, and that exception reaches the caller.
            Try

                'ReferLicenceGroupList
                Dim strBuf As New System.Text.StringBuilder
                strBuf.Append("<ReferLicence>")
                strBuf.Append("<ReferLicenceGroupList>")
                ' ArraySize is the count of the source list and is written before the records. Two
                ' groups give "<ArraySize>2</ArraySize>" followed by two ReferLicenceGroup
                ' elements; an empty list gives ArraySize 0 and no records.
                strBuf.Append(String.Format(ArrayFormat, ReferLicenceSetting.ReferLicenceGroupList.Count))
                For Each ReferLicenceGroup As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CReferLicenceGroup In ReferLicenceSetting.ReferLicenceGroupList
                    ' Only ReferGroupName goes through ToSafeHtml; the group number and level are
                    ' inserted by String.Format in their default string form.
                    ReferLicence = String.Format(ReferLicenceForamt, _
                                                 ReferLicenceGroup.ReferGroupNo, _
                                                 ToSafeHtml(ReferLicenceGroup.ReferGroupName), _
                                                 ReferLicenceGroup.ReferPossibleLevel)
                    strBuf.Append(ReferLicence)
                Next

                strBuf.Append("</ReferLicenceGroupList>")
                strBuf.Append("</ReferLicence>")
                ReturnValue = strBuf.ToString
            Catch ex As Exception
                ReturnValue = ""
            Finally
            End Try
            Return ReturnValue

        End Function


        ''' <summary>
        ''' ¨°|¦Ì????¨¨¨¨¨¢|???¡Ì¡¤?System¡À??¨®??
        ''' </summary>
        ''' <param name="DeviceGeneralInfo">?¦Ì??¨¤¨ª?¨®?¨´??¡§</param>
        ''' <param name="MessageNamespace">?¡¤¡Â¨ª?Y-¨¬???¨¨¨¢??</param>
        ''' <returns>XML?¨¨¨¢??</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceInfoDetailSystemMessage(ByVal DeviceGeneralInfo As CDeviceGeneralInfo, _
                                                                ByVal MessageNamespace As String) As String
            ' There is no Try here, so a Nothing DeviceGeneralInfo, GeneralContact or UserContanct
            ' throws to the caller. The elements are always written in this fixed order, empty
            ' values included.
            Dim strBuf As New System.Text.StringBuilder
            strBuf.Append("<System>")
            strBuf.Append("<GeneralContact>")
            strBuf.Append(String.Format("<SiteName>{0}</SiteName>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SiteName)))
            strBuf.Append(String.Format("<Info>{0}</Info>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.Info)))
            strBuf.Append(String.Format("<ProductHelpUrl>{0}</ProductHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.ProductHelpUrl)))
            strBuf.Append(String.Format("<CorpUrl>{0}</CorpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.CorpUrl)))
            strBuf.Append(String.Format("<SupplyInfo>{0}</SupplyInfo>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.SupplyInfo)))
            ' PhoneNumber, like InternalNumber under UserContact, goes through CStr only, while
            ' the other contact values use ToSafeHtml.
            strBuf.Append(String.Format("<PhoneNumber>{0}</PhoneNumber>", CStr(DeviceGeneralInfo.GeneralContact.PhoneNumber)))
            strBuf.Append(String.Format("<EmailAddress>{0}</EmailAddress>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.EmailAddress)))
            strBuf.Append(String.Format("<UtilityLink>{0}</UtilityLink>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.UtilityLink)))
            strBuf.Append(String.Format("<OnlineHelpUrl>{0}</OnlineHelpUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.OnlineHelpUrl)))
            strBuf.Append(String.Format("<DriverUrl>{0}</DriverUrl>", ToSafeHtml(DeviceGeneralInfo.GeneralContact.DriverUrl)))
            strBuf.Append("</GeneralContact>")

            strBuf.Append("<UserContact>")
            strBuf.Append(String.Format("<Contact>{0}</Contact>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Contact)))
            strBuf.Append(String.Format("<Name>{0}</Name>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Name)))
            strBuf.Append(String.Format("<Location>{0}</Location>", ToSafeHtml(DeviceGeneralInfo.UserContanct.Location)))
            strBuf.Append(String.Format("<InternalNumber>{0}</InternalNumber>", CStr(DeviceGeneralInfo.UserContanct.InternalNumber)))
            strBuf.Append("</UserContact>")

            strBuf.Append("</System>")
            Return strBuf.ToString

        End Function

        ''' <summary>
        ''' ??????????¡Â¨®??¡§??????????
        ''' </summary>
        ''' <param name="Scan">??????????¡§</param>
        ''' <param name="MessageNamespace">?¡¤¡Â¨ªD-¨¬??¡¤¦Ì¨¦??</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingScanMessage(ByVal Scan As Device.AdminSetting.Permanent.CScan, _
                                                              ByVal MessageNamespace As String) As String

            ' There is no Try here either, so any Nothing sub-object such as ScanFunction or
            ' ScanToUsb throws to the caller. Most values are written with CStr and no ToSafeHtml.
            Dim strBuf As New System.Text.StringBuilder
            strBuf.Append("<Scan>")

            ' PanelLockTimeOut is the only value written under the fixed Function and
            ' RealTwainDefault wrapper elements.
            strBuf.Append(String.Format("<Function><RealTwainDefault><PanelLockTimeOut>{0}</PanelLockTimeOut></RealTwainDefault></Function>", CStr(Scan.ScanFunction.RealTwainDefault.PanelLockTimeOut)))
            strBuf.Append(String.Format("<CompressMono>{0}</CompressMono>", CStr(Scan.CompressMono)))
            strBuf.Append(String.Format("<CompressJpeg>{0}</CompressJpeg>", CStr(Scan.CompressJpeg)))
            strBuf.Append(String.Format("<CompactPdfQuality>{0}</CompactPdfQuality>", CStr(Scan.CompactPdfQuality)))
            strBuf.Append(String.Format("<ScanToUsb><Enable>{0}</Enable></ScanToUsb>", CStr(Scan.ScanToUsb.Enable)))

            strBuf.Append(String.Format("<OcrSetting>{0}</OcrSetting>", CStr(Scan.OcrSetting)))
            strBuf.Append(String.Format("<GraphicOutline>{0}</GraphicOutline>", CStr(Scan.GraphicOutline)))
            strBuf.Append(String.Format("<Pdf_A>{0}</Pdf_A>", CStr(Scan.Pdf_A)))
            strBuf.Append(String.Format("<LinearizedPdf>{0}</LinearizedPdf>", CStr(Scan.LinearizedPdf)))

            strBuf.Append("<ScanFileNameSetting>")
            strBuf.Append(String.Format("<FunctionInitial>{0}</FunctionInitial>", CStr(Scan.ScanFileNameSetting.FunctionInitial)))
            strBuf.Append(String.Format("<AddString>{0}</AddString>", CStr(Scan.ScanFileNameSetting.AddString)))
            ' AnyString is only written when AddString is exactly "AnyString", matched
            ' case-sensitively. It is escaped like the other free texts.
            If Scan.ScanFileNameSetting.AddString.Equals("AnyString") Then
                strBuf.Append(String.Format("<AnyString>{0}</AnyString>", ToSafeHtml(Scan.ScanFileNameSetting.AnyString)))
            End If
            strBuf.Append("</ScanFileNameSetting>")

            strBuf.Append("<SearchablePdfFileNameCreate>")
            strBuf.Append(String.Format("<Enable>{0}</Enable>", CStr(Scan.SearchablePdfFileNameCreate.Enable)))
            ' Enable is always written, but MaxLength and FileNameConfirm follow only when
            ' IsEnable is True.
            If (Scan.SearchablePdfFileNameCreate.IsEnable) Then
                strBuf.Append(String.Format("<MaxLength>{0}</MaxLength>", CStr(Scan.SearchablePdfFileNameCreate.MaxLength)))
                strBuf.Append(String.Format("<FileNameConfirm>{0}</FileNameConfirm>", CStr(Scan.SearchablePdfFileNameCreate.FileNameConfirm)))
            End If
            strBuf.Append("</SearchablePdfFileNameCreate>")

            strBuf.Append("</Scan>")
            Return strBuf.ToString
        End Function

#End Region

    End Class

End Namespace
