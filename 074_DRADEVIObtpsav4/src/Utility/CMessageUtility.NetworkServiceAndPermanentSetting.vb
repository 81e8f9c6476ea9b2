' Turns device admin-setting objects into XML text for request messages. Several functions
' serialize one part of the object with CXmlSerializeUtility.GetSerializedXml and reload the text
' into an XmlDocument. They then insert an ArraySize element, holding the count of a repeated
' element, as the first child of that element's parent, and return either the whole document or
' the inner XML of its root. The IPsec path first clears members on a copy, the Windows network
' path also renames tags by text replacement, and the operation-level message is built by hand
' with a StringBuilder. Other helpers escape text for HTML, disable header/footer stamps on
' program keys, and rewrite numeric text from en-US format to the current culture.
#Region " Imports "

Imports System.IO.Stream
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55

#End Region
Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary> [Network Setting]レスポンスメッセージのシリアライズされたデータからTCP/IP(IPsecポリシー)設定情報を作成する。 ''' </summary>
        ''' <param name="target">DeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_TcpipGeneral_IPSecPolicy(ByVal target As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal targetOld As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting) As String

            ' The clearing below works on the object returned by Copy, not on target itself, so
            ' the caller's argument is not used for the modifications.
            Dim data As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting = target.Copy()

            ' Any exception in this outer block returns Nothing, for example when target,
            ' TcpipGeneral or Ipsec is Nothing.
            Try
                ' データの加工をする。 

                'IPV4アドレス設定
                data.TcpipGeneral.Ipv6Enable = Nothing
                data.TcpipGeneral.Ipv6Address = Nothing
                data.TcpipGeneral.Dns = Nothing
                data.TcpipGeneral.Address = Nothing

                'IPsec設定
                data.TcpipGeneral.Ipsec.Ike = Nothing
                data.TcpipGeneral.Ipsec.Ike1 = Nothing
                data.TcpipGeneral.Ipsec.Ike2 = Nothing
                data.TcpipGeneral.Ipsec.IpsecSa = Nothing
                data.TcpipGeneral.Ipsec.CorrespondencePartAddress = Nothing
                data.TcpipGeneral.Ipsec.ProtocolAssign = Nothing

                Dim item As DataObjectV55.Device.AdminSetting.Network.Parameter.CIpsecPolicyInfo
                ' Items are changed in place inside the copy; if IpsecPolicyList is Nothing, For
                ' Each throws and the outer Catch returns Nothing.
                For Each item In data.TcpipGeneral.Ipsec.IpsecPolicy.IpsecPolicyList

                    ' An entry with IsEntry False is an empty slot, so its six detail fields are
                    ' cleared and only its remaining members, such as IsEntry, keep values.
                    If item.IsEntry = False Then
                        item.Action = Nothing
                        item.CorrespondencePartAddressNo = Nothing
                        item.Detection = Nothing
                        item.IpsecSaNo = Nothing
                        item.Name = Nothing
                        item.ProtocolAssignNo = Nothing
                    Else
                        ' For a registered entry, IpsecSaNo is kept only when Action is exactly
                        ' "Protect", compared case-sensitively; an Action of "protect", any other
                        ' value, or Nothing clears it, because "Protect".Equals(Nothing) is False.
                        If Not "Protect".Equals(item.Action) Then
                            item.IpsecSaNo = Nothing
                        End If
                    End If
                Next

                '加工後データをシリアル化
                Dim str As String = CXmlSerializeUtility.GetSerializedXml(data.TcpipGeneral, GetType(DataObjectV55.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)

                str = CXmlSerializeUtility.GetSerializedXml(data.TcpipGeneral, GetType(DataObjectV55.Device.AdminSetting.Network.CTcpipGeneral), MessageNamespace)
                ' The serialized text is reparsed into a DOM so that an ArraySize element can be
                ' inserted before the policy elements.
                Dim doc As New XmlDocument
                doc.LoadXml(str)
                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                ' Failures in this inner block are swallowed; str then keeps the full serialized
                ' text from above rather than the inner fragment.
                Try
                    ' Finds every IpsecPolicyInfo element at any depth; their number becomes the
                    ' ArraySize value.
                    Dim nodelist As XmlNodeList = doc.SelectNodes("//IpsecPolicyInfo")

                    If nodelist.Count > 0 Then
                        ' ArraySize goes into the parent of the first match, ahead of its first
                        ' child; for example, three policy entries give ArraySize 3 followed by
                        ' the three IpsecPolicyInfo elements.
                        Dim nodeparent As XmlNode = nodelist(0).ParentNode
                        Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                        Nodelen.InnerText = nodelist.Count.ToString
                        nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                        ' Only when at least one policy element exists is the result cut down to
                        ' the children of TcpipGeneral, without the wrapper element; with none,
                        ' the full serialized string is returned as it is.
                        str = doc.SelectSingleNode("//TcpipGeneral").InnerXml
                    End If

                Catch ex As Exception

                End Try

                Return str
            Catch ex As Exception
                Return Nothing
            End Try


        End Function


        ''' <summary> [Network Setting / Option Setting]レスポンスメッセージのシリアライズされたデータからTCP Socket情報を作成する。 ''' </summary>
        ''' <param name="target">DeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_TcpSocket(ByVal target As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The TcpSocket part is serialized with no post-processing; any exception, such as a
            ' Nothing target, returns Nothing.
            Try
                Dim str As String = CXmlSerializeUtility.GetSerializedXml(target.TcpSocket, GetType(DataObjectV55.Device.AdminSetting.Network.CTcpSocket), MessageNamespace)
                Return str
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary> [Network Setting / Option Setting]レスポンスメッセージのシリアライズされたデータからWebサービス設定情報を作成する。 ''' </summary>
        ''' <param name="target">DeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WebService(ByVal target As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument

            Try
                '加工後データをシリアル化
                ' CN is cleared on a copy, so the caller's object keeps its value.
                target = target.Copy()
                ' If WebService, its inner WebService or VerificationStrength is Nothing, this
                ' assignment throws and the function returns Nothing.
                target.WebService.WebService.VerificationStrength.CN = Nothing
                Dim str As String = CXmlSerializeUtility.GetSerializedXml(target.WebService, GetType(DataObjectV55.Device.AdminSetting.Network.CWebServiceSetting), MessageNamespace)
                doc.LoadXml(str)

                ' The path needs ProxySetting directly under ProxySettingList; the ArraySize
                ' element then becomes the first child of ProxySettingList.
                Dim nodelist As XmlNodeList = doc.SelectNodes("//ProxySettingList/ProxySetting")

                ' ArraySize is added only when at least one ProxySetting exists.
                If nodelist.Count > 0 Then
                    Dim nodeparent As XmlNode = nodelist(0).ParentNode
                    Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                    Nodelen.InnerText = nodelist.Count.ToString
                    nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                End If

                ' doc.InnerXml gives the markup of the whole document, so here, unlike the IPsec
                ' function, the WebService root element stays in the result.
                str = doc.InnerXml

                'Webdav設定
                str += CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV55.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                ' The returned text is two separately serialized pieces placed one after the
                ' other, with no shared root element.
                Return str
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary> [Network Setting / Single Sign On Server]レスポンスメッセージのシリアライズされたデータから
        ''' SSO-H Client設定情報を作成する。 ''' </summary>
        ''' <param name="target">DeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_SingleSignOnService(ByVal target As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim doc As New XmlDocument

            Try
                '加工後データをシリアル化
                Dim str As String = CXmlSerializeUtility.GetSerializedXml(target.SingleSignOnService, GetType(DataObjectV55.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
                doc.LoadXml(str)

                ' Only SecurityContext elements directly under a SecurityContextList are counted;
                ' ArraySize becomes the first child of that list.
                Dim nodelist As XmlNodeList = doc.SelectNodes("//SecurityContextList/SecurityContext")

                ' ArraySize is added only when at least one SecurityContext element exists.
                If nodelist.Count > 0 Then
                    Dim nodeparent As XmlNode = nodelist(0).ParentNode
                    Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                    Nodelen.InnerText = nodelist.Count.ToString
                    nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                End If

                ' The whole document is kept, root included, before a second serialized piece is
                ' appended to it.
                str = doc.InnerXml

                str += CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV55.Device.AdminSetting.Network.CSingleSignOnService), MessageNamespace)
                ' The result is the two serialized strings joined with no separator between them.
                Return str
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary> [Network Setting / Single Sign On Server]レスポンスメッセージのシリアライズされたデータから
        ''' BSemp Windows ネットワーク設定情報を作成する。 ''' </summary>
        ''' <param name="target">DeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String, ByVal IsPKI As Boolean) As String

            ' These locals are declared outside the Try so that the Finally block can reach them
            ' after either return.
            Dim nodelist As XmlNodeList = Nothing
            Dim nodeparent As XmlNode = Nothing
            Dim doc As New XmlDocument

            Try
                '加工後データをシリアル化
                Dim Serialized As String = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV55.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                doc.LoadXml(Serialized)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' SmbPrinter elements at any depth are counted, and ArraySize goes into the
                    ' parent of the first one.
                    nodelist = doc.SelectNodes("//SmbPrinter")

                    If nodelist.Count > 0 Then
                        nodeparent = nodelist(0).ParentNode
                        Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                        Nodelen.InnerText = nodelist.Count.ToString
                        nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                    End If

                    ' "//Server" matches every element named exactly Server anywhere in the
                    ' document; the count covers all matches, while ArraySize is inserted only
                    ' into the parent of the first one.
                    nodelist = doc.SelectNodes("//Server")

                    If nodelist.Count > 0 Then
                        nodeparent = nodelist(0).ParentNode
                        Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                        Nodelen.InnerText = nodelist.Count.ToString
                        nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                    End If

                    ' DOM changes reach the output only through this line, which keeps the
                    ' children of WindowsNetwork and drops the wrapper; if it throws, Serialized
                    ' still holds the original text, without any ArraySize.
                    Serialized = doc.SelectSingleNode("//WindowsNetwork").InnerXml

                    ' String.Replace renames by substring over the whole text, so opening and
                    ' closing tags both change, as does any text content or longer name that
                    ' contains it; for example, <WinsServerList> becomes <ServerList>.
                    Serialized = Serialized.Replace("WinsServerList", "ServerList")
                    Serialized = Serialized.Replace("SmbServerSetting", "ServerSetting")

                    ' NtlmSetting is renamed to SmbSetting only when IsPKI is True; otherwise the
                    ' tag is left as serialized.
                    If IsPKI = True Then
                        Serialized = Serialized.Replace("NtlmSetting", "SmbSetting")
                    End If

                Catch ex As Exception

                End Try


                Return Serialized
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                nodeparent = Nothing
                doc = Nothing
            End Try


        End Function

        ''' <summary> [Network Setting / Single Sign On Server]レスポンスメッセージのシリアライズされたデータから
        ''' WebDav設定情報を作成する。 ''' </summary>
        ''' <param name="target">DeviceNetworkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV55.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            ' The WebDav part is serialized as it is, and any exception returns Nothing.
            Try
                '加工後データをシリアル化
                Dim str As String = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV55.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return str
            Catch ex As Exception
                Return Nothing
            End Try


        End Function

        ''' <summary>[Other]レスポンスメッセージのシリアライズされたデータから
        ''' リファーライセンス設定情報を作成する。 ''' </summary>
        ''' <param name="target">ReferLicenceSettingオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV55.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String

            Dim nodelist As XmlNodeList = Nothing
            Dim nodeparent As XmlNode = Nothing
            Dim doc As New XmlDocument

            Try
                '加工後データをシリアル化
                Dim Serialized As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV55.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                doc.LoadXml(Serialized)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' Each ReferLicenceGroup element is counted, and ArraySize is placed before
                    ' the first child of the first group's parent.
                    nodelist = doc.SelectNodes("//ReferLicenceGroup")

                    If nodelist.Count > 0 Then
                        nodeparent = nodelist(0).ParentNode
                        Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                        Nodelen.InnerText = nodelist.Count.ToString
                        nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                    End If

                    ' Unlike the IPsec function, the ReferLicence wrapper is stripped even when no
                    ' groups exist; if the element is missing, the inner Catch leaves the
                    ' unmodified serialized text.
                    Serialized = doc.SelectSingleNode("//ReferLicence").InnerXml

                Catch ex As Exception

                End Try


                Return Serialized
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                nodeparent = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary>[Other]レスポンスメッセージのシリアライズされたデータから
        ''' TSI設定情報を作成する。 ''' </summary>
        ''' <param name="target">Tsiオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTsi(ByVal target As DataObjectV55.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String

            Dim nodelist As XmlNodeList = Nothing
            Dim nodeparent As XmlNode = Nothing
            Dim doc As New XmlDocument

            Try
                '加工後データをシリアル化
                Dim Serialized As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV55.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                doc.LoadXml(Serialized)

                Dim nsmgr As New XmlNamespaceManager(doc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' XPath compares full element names, so only elements named exactly Tsi are
                    ' counted and the TsiConfiguration root is not.
                    nodelist = doc.SelectNodes("//Tsi")

                    If nodelist.Count > 0 Then
                        nodeparent = nodelist(0).ParentNode
                        Dim Nodelen As XmlElement = doc.CreateElement("ArraySize")
                        Nodelen.InnerText = nodelist.Count.ToString
                        nodeparent.InsertBefore(Nodelen, nodeparent.FirstChild)
                    End If

                    ' Returns the children of TsiConfiguration without the root; on failure,
                    ' Serialized keeps the text from before the DOM edits.
                    Serialized = doc.SelectSingleNode("//TsiConfiguration").InnerXml

                Catch ex As Exception

                End Try


                Return Serialized
            Catch ex As Exception
                Return Nothing
            Finally
                nodelist = Nothing
                nodeparent = Nothing
                doc = Nothing
            End Try

        End Function

        ''' <summary> [System機能設定]
        ''' Power設定情報を作成する。 ''' </summary>
        ''' <param name="target">Powerオブジェクト</param>
        ''' <param name="MessageNamespace">XML namespace</param>
        ''' <returns>string型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPowerSetting(ByVal target As DataObjectV55.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String

            ' The CPower object is serialized directly, with no ArraySize or renaming step.
            Try
                '加工後データをシリアル化
                Dim str As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV55.Device.AdminSetting.Permanent.CPower), MessageNamespace)
                Return str
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary> 文字列のHTML上の特殊文字を置き換える。 ''' </summary>
        ''' <param name="str">置き換えたい文字列</param>
        ''' <returns>置き換え後の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function ToSafeHtml(ByVal str As String) As String

            ' The ampersand must be replaced first; otherwise the ampersands in the entities added
            ' below would be escaped again, e.g. "&lt;" would become "&amp;lt;".
            str = System.Text.RegularExpressions.Regex.Replace(str, "&", "&amp;")
            ' None of these patterns holds a regex metacharacter, so each one matches its
            ' character literally; a single quote is not replaced.
            str = System.Text.RegularExpressions.Regex.Replace(str, """", "&quot;")
            str = System.Text.RegularExpressions.Regex.Replace(str, "<", "&lt;")
            str = System.Text.RegularExpressions.Regex.Replace(str, ">", "&gt;")
            ' This runs after the "<" replacement so that the inserted <br> tags are not escaped.
            ' Only CRLF pairs become <br>; a lone CR or LF is left as it is. Example: "a<b" CRLF
            ' "c" gives "a&lt;b<br>c". A Nothing input makes Regex.Replace throw.
            str = System.Text.RegularExpressions.Regex.Replace(str, vbCrLf, "<br>")

            Return str

        End Function

        ''' <summary> HeaderFooter有効無効チェック ''' </summary>
        ''' <param name="source">DataObject.Program</param>
        ''' <param name="Terget">key情報</param>
        ''' <remarks>DataObject.Program</remarks>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV55.Device.AdminSetting.Permanent.CHeaderFooterInf, ByRef Terget As DataObjectV55.Device.Address.CProgramKeyCollection) As Boolean

            ' Terget is ByRef, but only fields of its items are changed; the collection reference
            ' itself is never reassigned.
            Try
                ' A Nothing key collection has nothing to check and counts as success.
                If Terget Is Nothing Then Return True

                For Each Key As DataObjectV55.Device.Address.CProgramKey In Terget

                    ' Keys whose stamp is already disabled jump to JumpNext at the end of the
                    ' outer loop body, which works as a Continue For.
                    If Key.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False Then
                        GoTo JumpNext
                    End If

                    ' The key's stamp ID is searched for in the header/footer list of source.
                    For Each HeaderFooterStamp As DataObjectV55.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList

                        ' A match needs equal IDs and an Enable value of exactly "Off", compared
                        ' case-sensitively; the key's stamp is then disabled and its ID set to an
                        ' empty string, and Exit For stops after that first match.
                        If Key.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(HeaderFooterStamp.HeaderFooterID) = True _
                           AndAlso HeaderFooterStamp.Enable.Equals("Off") Then
                            Key.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                            Key.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                            Exit For
                        End If

                    Next

JumpNext:
                Next

            Catch ex As Exception
                ' Any exception, such as a Nothing PrintConfiguration or a Nothing ID on which
                ' Equals is called, returns False; keys changed before the failure stay changed.
                Return False
            End Try

            Return True
        End Function


        ''' <summary>
        ''' Rewrites numeric text fields of a program key from en-US format, with a period as
        ''' decimal mark, into the current culture format, in place. For example, "210.5" becomes
        ''' "210,5" under de-DE, and "210.50" becomes "210.5" under en-US. Empty or Nothing fields
        ''' are skipped.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV55.Device.Address.CProgramKey) As Boolean

            Try
                Dim scanConfig As DataObjectV55.Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration
                Dim originalSize As DataObjectV55.Device.Address.Parameter.COriginalSize = scanConfig.OriginalSize
                If String.IsNullOrEmpty(originalSize.Dimension.X) = False Then
                    ' The input must be in en-US format; a value already holding a comma decimal,
                    ' such as "210,5", is read with the comma as a group separator and gives 2105,
                    ' so the conversion must not run twice on the same key.
                    Dim x As Double = Convert.ToDouble(originalSize.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalSize.Dimension.X = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(originalSize.Dimension.Y) = False Then
                    Dim Y As Double = Convert.ToDouble(originalSize.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalSize.Dimension.Y = Convert.ToString(Y, System.Globalization.CultureInfo.CurrentCulture)
                End If
                originalSize = Nothing

                ' If Zoom or XYZoom is Nothing, this throws; fields converted above keep their new
                ' text and the function returns False.
                Dim xYZoom As DataObjectV55.Device.Address.Parameter.CXYZoom = scanConfig.Zoom.XYZoom
                If String.IsNullOrEmpty(xYZoom.X) = False Then
                    Dim x As Double = Convert.ToDouble(xYZoom.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    xYZoom.X = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(xYZoom.Y) = False Then
                    Dim Y As Double = Convert.ToDouble(xYZoom.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    xYZoom.Y = Convert.ToString(Y, System.Globalization.CultureInfo.CurrentCulture)
                End If
                xYZoom = Nothing

                ' The five erase margins are converted one by one, and each empty one is skipped
                ' by itself.
                Dim originalErase As DataObjectV55.Device.Address.Parameter.COriginalErase = scanConfig.OriginalErase
                If String.IsNullOrEmpty(originalErase.Center) = False Then
                    Dim x As Double = Convert.ToDouble(originalErase.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalErase.Center = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(originalErase.Top) = False Then
                    Dim x As Double = Convert.ToDouble(originalErase.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalErase.Top = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(originalErase.Bottom) = False Then
                    Dim x As Double = Convert.ToDouble(originalErase.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalErase.Bottom = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(originalErase.Left) = False Then
                    Dim x As Double = Convert.ToDouble(originalErase.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalErase.Left = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(originalErase.Right) = False Then
                    Dim x As Double = Convert.ToDouble(originalErase.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    originalErase.Right = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                originalErase = Nothing

                Dim bind As DataObjectV55.Device.Address.Parameter.CBind = scanConfig.Bind
                If String.IsNullOrEmpty(bind.Value) = False Then
                    Dim x As Double = Convert.ToDouble(bind.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    bind.Value = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                bind = Nothing

                scanConfig = Nothing

                ' The date, page and general stamp position adjustments under TextPrintInfo get
                ' the same horizontal and vertical conversion.
                Dim textPrintInfo As DataObjectV55.Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo
                Dim dateStamp As DataObjectV55.Device.Address.Parameter.CPositionAdjust = textPrintInfo.DateStamp.PositionAdjust
                If String.IsNullOrEmpty(dateStamp.Horizontal.Value) = False Then
                    Dim x As Double = Convert.ToDouble(dateStamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    dateStamp.Horizontal.Value = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(dateStamp.Vertical.Value) = False Then
                    Dim Y As Double = Convert.ToDouble(dateStamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    dateStamp.Vertical.Value = Convert.ToString(Y, System.Globalization.CultureInfo.CurrentCulture)
                End If
                dateStamp = Nothing

                Dim pageStamp As DataObjectV55.Device.Address.Parameter.CPositionAdjust = textPrintInfo.PageStamp.PositionAdjust
                If String.IsNullOrEmpty(pageStamp.Horizontal.Value) = False Then
                    Dim x As Double = Convert.ToDouble(pageStamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    pageStamp.Horizontal.Value = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(pageStamp.Vertical.Value) = False Then
                    Dim Y As Double = Convert.ToDouble(pageStamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    pageStamp.Vertical.Value = Convert.ToString(Y, System.Globalization.CultureInfo.CurrentCulture)
                End If
                pageStamp = Nothing

                Dim stamp As DataObjectV55.Device.Address.Parameter.CPositionAdjust = textPrintInfo.Stamp.PositionAdjust
                If String.IsNullOrEmpty(stamp.Horizontal.Value) = False Then
                    Dim x As Double = Convert.ToDouble(stamp.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    stamp.Horizontal.Value = Convert.ToString(x, System.Globalization.CultureInfo.CurrentCulture)
                End If
                If String.IsNullOrEmpty(stamp.Vertical.Value) = False Then
                    Dim Y As Double = Convert.ToDouble(stamp.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                    stamp.Vertical.Value = Convert.ToString(Y, System.Globalization.CultureInfo.CurrentCulture)
                End If
                stamp = Nothing

                textPrintInfo = Nothing
            Catch ex As Exception
                ' Any exception, such as a missing sub-object or text like "abc" that cannot be
                ' parsed, returns False; fields converted before the failure are not restored.
                Return False
            End Try

            Return True
        End Function

        ''' <summary> [OperationLevel]レスポンスメッセージのシリアライズされたデータからOperationLevel用XMLを生成する。 ''' </summary>
        ''' <param name="OperationLevelPermanentSetting">OperationLeverの設定情報</param>
        ''' <param name="MessageNamespace">XML nameSpace</param>
        ''' <param name="IsSecurityHigh">AddressLockに SecurityHigh が存在するか。</param>
        ''' <returns>String型データ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DataObjectV55.Device.AdminSetting.Permanent.COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String

            ' The XML is assembled by string concatenation, not by the serializer, and there is no
            ' Try, so exceptions reach the caller.
            Dim sb As New StringBuilder

            sb.Append("<OperationLevel>")
            sb.Append("<ProtectCopyProgramList>")
            ' ArraySize is always written, so an empty list gives an ArraySize of 0 with no
            ' ProtectCopyProgram elements; a Nothing list throws here.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))

            'ProtectCopyProgramList
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For Idx As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        sb.Append("<ProtectCopyProgram>")
                        ' KeyNo and Lock are written exactly as stored, without changing their
                        ' case.
                        sb.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(Idx).KeyNo))
                        sb.Append(String.Format("<Lock>{0}</Lock>", .Item(Idx).Lock))
                        sb.Append("</ProtectCopyProgram>")
                    End With
                Next
            End If
            sb.Append("</ProtectCopyProgramList>")
            ' These four lock values are lowercased, so "True" becomes "true"; a Nothing value
            ' throws a NullReferenceException to the caller.
            sb.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))
            sb.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower))
            ' When IsSecurityHigh is True, the AddressLock element is left out entirely, not
            ' written as empty.
            If Not IsSecurityHigh Then
                sb.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
            End If
            sb.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))
            sb.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))
            ' The last three values are written as stored, without ToLower, so their case passes
            ' through unchanged.
            sb.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            sb.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            sb.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))
            sb.Append("</OperationLevel>")

            Return sb.ToString

        End Function

    End Class
End Namespace
