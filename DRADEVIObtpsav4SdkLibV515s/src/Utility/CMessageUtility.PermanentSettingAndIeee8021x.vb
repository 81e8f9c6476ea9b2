' Shared CMessageUtility helpers that move device settings between data objects and XML message
' text. The Get methods serialize one settings object through CXmlSerializeUtility and return the
' XML, or Nothing on failure. Two of them also reload that XML to insert an ArraySize count and
' drop the outer wrapper element. GetPermanentSettingOperationLevelMessage builds its XML by
' string concatenation instead of serializing. The Set methods work the other way: they parse a
' response, check for a required element, copy text values into the ByRef object and return False
' when the check or parsing fails. CheckHeaderHooterEnable and ChgDecimalpoint edit program key
' objects in place.
Option Strict On

Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' WebDav設定を取得
        ''' </summary>
        ''' <param name="target">取得対象となる機器ネットワーク設定オブジェクト</param>
        ''' <param name="MessageNamespace">MFPとの通信に使用するXML Namespace</param>
        ''' <returns>取得したWebDav設定情報(XML) 失敗した場合、nullを返す。</returns>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Only the WebDav member of target is serialized. Any exception, including one from a
            ' null target, is caught, and the method returns Nothing instead of passing it on.
            Try
                Dim WebDavSettingMailMessage As String = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV515s.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return WebDavSettingMailMessage
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' オプションライセンス情報を取得(ARG;CReferLicenceSetting)
        ''' </summary>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim tempDoc As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim nodeArraySize As XmlElement
            Dim nodeReferLicenses As XmlNode

            Try
                ' A failure in serialization or in LoadXml reaches the outer Catch and returns
                ' Nothing. Only failures after the document has loaded are absorbed by the inner
                ' Try.
                Dim PowerSettingLdmMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CReferLicenceSetting), MessageNamespace)

                tempDoc.LoadXml(PowerSettingLdmMessage)
                nsmgr = New XmlNamespaceManager(tempDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    ' Every ReferLicenceGroup element in the document is counted, but ArraySize
                    ' goes only under the parent of the first one. Example: three groups under one
                    ' parent get <ArraySize>3</ArraySize> inserted as that parent's first child,
                    ' ahead of the groups.
                    nodes = tempDoc.SelectNodes("//ReferLicenceGroup")

                    ' With no groups, nothing is inserted and the result has no ArraySize element.
                    If (nodes.Count > 0) Then
                        nodeReferLicenses = nodes(0).ParentNode

                        nodeArraySize = tempDoc.CreateElement("ArraySize")
                        nodeArraySize.InnerText = nodes.Count.ToString()
                        nodeReferLicenses.InsertBefore(nodeArraySize, nodeReferLicenses.FirstChild)
                    End If

                    ' The result becomes the inner XML of the first ReferLicence element, so that
                    ' element's own tags are dropped and the inserted ArraySize is kept. If no
                    ' such element exists, the null reference is swallowed by the empty Catch
                    ' below, and the original serialized string is returned without ArraySize,
                    ' because the insertion happened only in tempDoc.
                    PowerSettingLdmMessage = tempDoc.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception

                End Try

                Return PowerSettingLdmMessage
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                nodeReferLicenses = Nothing
                tempDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Follows the same steps as GetDevicePermanentSetting_ReferLicence, applied to a CTsi. Tsi
        ''' elements are counted, ArraySize is inserted under the first one's parent, and the inner
        ''' XML of TsiConfiguration is returned. Serialization or load failures return Nothing.
        ''' </summary>
        Public Shared Function GetTsi(ByVal target As CTsi, ByVal MessageNamespace As String) As String
            Dim tempDoc As New XmlDocument
            Dim nsmgr As XmlNamespaceManager
            Dim nodes As XmlNodeList
            Dim nodeArraySize As XmlElement
            Dim nodeTsi As XmlNode

            Try
                Dim PowerSettingLdmMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CTsi), MessageNamespace)

                tempDoc.LoadXml(PowerSettingLdmMessage)
                nsmgr = New XmlNamespaceManager(tempDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                Try
                    nodes = tempDoc.SelectNodes("//Tsi")

                    If (nodes.Count > 0) Then
                        nodeTsi = nodes(0).ParentNode

                        nodeArraySize = tempDoc.CreateElement("ArraySize")
                        nodeArraySize.InnerText = nodes.Count.ToString()
                        nodeTsi.InsertBefore(nodeArraySize, nodeTsi.FirstChild)
                    End If

                    ' When the document has no TsiConfiguration element, the exception is
                    ' swallowed and the full serialized XML is returned instead, without the
                    ' inserted ArraySize.
                    PowerSettingLdmMessage = tempDoc.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception

                End Try

                Return PowerSettingLdmMessage
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                nodeTsi = Nothing
                tempDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' POWER設定を取得
        ''' </summary>
        ''' <param name="target">取得対象となるCPowerオブジェクト</param>
        ''' <param name="MessageNamespace">MFPとの通信に使用するXML Namespace</param>
        ''' <returns>取得したPOWER設定情報(XML) 失敗した場合、nullを返す。</returns>
        Public Shared Function GetPowerSetting(ByVal target As CPower, ByVal MessageNamespace As String) As String
            Try
                ' The whole CPower object is serialized with no post-processing, unlike the
                ' ReferLicence and Tsi variants.
                Dim PowerSettingLdmMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CPower), MessageNamespace)
                Return PowerSettingLdmMessage
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Returns a copy of str with HTML special characters escaped and line breaks turned into
        ''' &lt;br&gt; tags. A null str makes Regex.Replace throw ArgumentNullException, and this
        ''' method does not catch it.
        ''' </summary>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' The ampersand must be escaped first. Escaping it later would turn the "&lt;" made by
            ' the following steps into "&amp;lt;". Example: a<b & c becomes a&lt;b &amp; c.
            str = System.Text.RegularExpressions.Regex.Replace(str, "&", "&amp;")
            ' Double quotes are escaped, so the result can also sit inside a double-quoted
            ' attribute value.
            str = System.Text.RegularExpressions.Regex.Replace(str, """", "&quot;")
            str = System.Text.RegularExpressions.Regex.Replace(str, "<", "&lt;")
            str = System.Text.RegularExpressions.Regex.Replace(str, ">", "&gt;")
            ' This step runs last so the <br> tags it adds are not escaped by the earlier
            ' replacements. Only CR LF pairs match, and a lone LF or CR is left unchanged.
            ' Example: x followed by vbCrLf and then y becomes x<br>y.
            str = System.Text.RegularExpressions.Regex.Replace(str, vbCrLf, "<br>")
            Return str
        End Function

        ''' <summary>
        ''' HeaderFooterが使用中でないかチェック
        ''' </summary>
        ''' <param name="source">HeaderFooterリスト</param>
        ''' <param name="Terget">全てのProgramKey</param>
        ''' <returns>boolean</returns>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV515s.Device.AdminSetting.Permanent.CHeaderFooterInf, ByRef Terget As DataObjectV515s.Device.Address.CProgramKeyCollection) As Boolean
            ' Returns False only when an exception occurs. Otherwise it returns True, whether or
            ' not any program was changed.
            Try
                ' With no program keys there is nothing to check, so the method returns True
                ' without touching source.
                If Terget Is Nothing Then 'Terget なしの場合
                    Return True
                End If
                ' Programs are changed in place through the collection's items, so the caller's
                ' objects carry the changes after the call.
                For Each Program As DataObjectV515s.Device.Address.CProgramKey In Terget
                    ' Only programs whose header/footer stamp is currently enabled are compared
                    ' with the stamp list.
                    If Program.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        '更新前有効になっている場合
                        For Each HeaderFooterStamp As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' A program is linked to a stamp in source.HeaderFooterStampList only
                            ' when their HeaderFooterID values are equal.
                            If Program.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(HeaderFooterStamp.HeaderFooterID) Then
                                ' The comparison is exact and case-sensitive, so only the string
                                ' Off disables the program. If a matching stamp holds any other
                                ' value, the inner loop keeps looking, and a later stamp with the
                                ' same ID set to Off still disables the program.
                                If HeaderFooterStamp.Enable.Equals("Off") Then
                                    'HeaderFooterが Disableの場合、ProgramKeyからも無効化する
                                    Program.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                    ' The ID is cleared as well as the flag, so the program no
                                    ' longer points at the disabled stamp.
                                    Program.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                    ' Once a program is disabled, the remaining stamps are not
                                    ' checked for it.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception, such as a missing nested object on one program, returns False.
                ' Programs handled before the exception keep their changes.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rewrites the numeric strings of one program key from en-US number format into the
        ''' current culture's format, in place. It returns True when every present field converted
        ''' and False on the first failure.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV515s.Device.Address.CProgramKey) As Boolean
            Try
                'Scan Configuration
                With source.ScanConfiguration
                    'Original Size
                    With .OriginalSize
                        ' Null or empty values are skipped and left as they are. Every field below
                        ' follows this same skip-then-convert rule.
                        If Not String.IsNullOrEmpty(.Dimension.X) Then
                            ' Values must arrive in en-US form, with a dot as the decimal point.
                            ' Example under a German current culture: 1.50 parses to 1.5 and is
                            ' written back as 1,5, so trailing zeros are lost. A value already
                            ' written as 1,5 would be read by en-US rules with the comma as a
                            ' group separator, giving 15.
                            Dim X As Double = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            ' Convert.ToString of a Double uses the general format, so the written
                            ' string is the shortest form of the parsed number, not the original
                            ' text.
                            .Dimension.X = Convert.ToString(X, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Dimension.Y) Then
                            Dim Y As Double = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.Y = Convert.ToString(Y, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    'Zoom
                    With .Zoom.XYZoom
                        If Not String.IsNullOrEmpty(.X) Then
                            Dim X As Double = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .X = Convert.ToString(X, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Y) Then
                            Dim Y As Double = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Y = Convert.ToString(Y, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    'Original Erase
                    With .OriginalErase
                        If Not String.IsNullOrEmpty(.Center) Then
                            Dim Center As Double = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Center = Convert.ToString(Center, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Top) Then
                            Dim Top As Double = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Top = Convert.ToString(Top, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Bottom) Then
                            Dim Bottom As Double = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = Convert.ToString(Bottom, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Left) Then
                            Dim Left As Double = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Left = Convert.ToString(Left, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Right) Then
                            Dim Right As Double = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Right = Convert.ToString(Right, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    'Bind
                    With .Bind
                        If Not String.IsNullOrEmpty(.Value) Then
                            Dim Bind As Double = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Value = Convert.ToString(Bind, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                End With
                'TextPrintInfo
                With source.PrintConfiguration.TextPrintInfo
                    'Stamp
                    With .DateStamp.PositionAdjust
                        ' The date, page and general stamp position offsets all convert their
                        ' Horizontal and Vertical values the same way as the scan fields above.
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim Date_Horizontal As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(Date_Horizontal, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim Date_Vertical As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(Date_Vertical, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .PageStamp.PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim Page_Horizontal As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(Page_Horizontal, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim Page_Vertical As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(Page_Vertical, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    With .Stamp.PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim Stamp_Horizontal As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(Stamp_Horizontal, Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim Stamp_Vertical As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(Stamp_Vertical, Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                End With
            Catch ex As Exception
                ' A parse failure or a missing nested object ends the method here. Fields
                ' converted before the failure stay converted, so the program key can be left
                ' partly rewritten.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Permanent OperationLevel設定メッセージを組み立てる
        ''' </summary>
        ''' <param name="OperationLevelPermanentSetting">Permanent OperationLevel設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>Permanent OperationLevel設定SetOperationLevel処理メッセージ（XML)</returns>
        ''' <remarks>Permanent OperationLevel設定SetOperationLevel処理メッセージを作成する。</remarks>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String

            ' Builds the XML by hand, so the output element order is the append order below.
            ' Values are inserted as text exactly as they stand, so they must already be valid XML
            ' text content. Nothing is caught, so a null list or a null string property throws to
            ' the caller.
            Dim msgBuilder As New System.Text.StringBuilder
            msgBuilder.Append("<OperationLevel>")

            '設定[ProtectCopyProgramList]
            msgBuilder.Append("<ProtectCopyProgramList>")
            ' ArraySize is written before the entries and always appears. Example: an empty list
            ' gives <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>, and
            ' two entries give ArraySize 2 followed by two ProtectCopyProgram elements.
            msgBuilder.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For inx As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        'データ存在すれば、タグを設定する
                        msgBuilder.Append("<ProtectCopyProgram>")
                        msgBuilder.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(inx).KeyNo))
                        msgBuilder.Append(String.Format("<Lock>{0}</Lock>", .Item(inx).Lock))
                        msgBuilder.Append("</ProtectCopyProgram>")
                    End With
                Next
            End If
            msgBuilder.Append("</ProtectCopyProgramList>")

            ' The four lock flags that go through ToLower are sent in lower case using the current
            ' culture's casing rules. FromAddressLock2 and AuthDataRegisterLock below are sent
            ' unchanged.
            msgBuilder.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))

            msgBuilder.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower))

            ' When IsSecurityHigh is True, the AddressLock element is left out of the message
            ' entirely.
            If IsSecurityHigh = False Then
                msgBuilder.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
            End If

            msgBuilder.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))

            msgBuilder.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))

            msgBuilder.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))

            msgBuilder.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))

            msgBuilder.Append("</OperationLevel>")

            ' The result is a bare OperationLevel fragment with no namespace declaration.
            Return msgBuilder.ToString
        End Function

        ''' <summary>
        ''' メッセージから機器起動状態情報オブジェクトへ値を設定
        ''' </summary>
        ''' <param name="xmlMessage">機器起動状態取得の応答メッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="EnableFunctionInfo">機器起動状態情報</param>
        ''' <returns>true ：正常 false：エラー</returns>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                    ByRef EnableFunctionInfo As DataObjectV515s.Device.AdminInfo.CEnableFunctionInfo2) As Boolean
            ' LoadXml runs outside any Try, so a malformed message throws to the caller instead of
            ' returning False.
            Dim tempDoc As New System.Xml.XmlDocument
            ' Setting XmlResolver to Nothing stops the document from resolving external resources
            ' while it loads.
            tempDoc.XmlResolver = Nothing
            tempDoc.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(tempDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            'エラーを判定する
            Dim nodeApp As System.Xml.XmlNode = tempDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsmgr)
            ' False is returned only when the namespaced response element is absent. A missing
            ' DeviceSerialNumber text node makes the next statement throw a
            ' NullReferenceException, which this method does not catch.
            If nodeApp Is Nothing Then
                Return False '応答メッセージに不足な項目がある場合
            End If

            '「機器起動状態情報オブジェクト」の値設定
            EnableFunctionInfo.DeviceSerialNumber = tempDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

            Dim ob As DataObjectV515s.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

            ' FunctionBitStatus is replaced with a fresh object up front, so a response with no
            ' FunctionBitStatus elements leaves it empty rather than holding old data.
            EnableFunctionInfo.FunctionBitStatus = New DataObjectV515s.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Dim pos As Integer = 0

            ' pos counts the FunctionBitStatus elements in document order and is used as an index
            ' into document-wide lists.
            For Each Node As XmlNode In tempDoc.SelectNodes("//FunctionBitStatus")
                ob = New DataObjectV515s.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

                ' The leading // makes these queries search the whole document, not just Node.
                ' Item(pos) therefore picks the pos-th FunctionCode text in the document. This
                ' assumes every FunctionBitStatus has a non-empty FunctionCode and WaitReboot,
                ' otherwise the indices shift or Item returns Nothing.
                ob.FunctionCode = Node.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(pos).Value
                ob.WaitReboot = Node.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(pos).Value

                ' Each pass assigns a copy of ob, replacing the previous one, so after the loop
                ' FunctionBitStatus holds the values from the last FunctionBitStatus element.
                EnableFunctionInfo.FunctionBitStatus = ob.Copy

                pos = pos + 1
            Next

            Return True '値を設定した場合、OK
        End Function

        ''' <summary>
        ''' IEEE 802.1x認証設定を取得
        ''' </summary>
        ''' <param name="target">取得対象となる機器ネットワーク設定オブジェクト</param>
        ''' <param name="MessageNamespace">MFPとの通信に使用するXML Namespace</param>
        ''' <returns>取得したIEEE 802.1x認証設定情報(XML) 失敗した場合、nullを返す。</returns>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim Ieee8021xXmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, _
                                                                  GetType(DataObjectV515s.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
                Return Ieee8021xXmlMessage
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 証明書検証設定を取得
        ''' </summary>
        ''' <param name="target">取得対象となる機器ネットワーク設定オブジェクト</param>
        ''' <param name="MessageNamespace">MFPとの通信に使用するXML Namespace</param>
        ''' <returns>取得した証明書検証設定情報(XML) 失敗した場合、nullを返す。</returns>
        Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Dim CertificateVerificationXmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, _
                                                                  GetType(DataObjectV515s.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
                Return CertificateVerificationXmlMessage
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' IEEE8021xSetting SetXMLメッセージから機器設定情報オブジェクトへ値を設定
        ''' </summary>
        ''' <param name="xmlMessage">機器設定情報変更の応答メッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">機器設定情報</param>
        ''' <returns>true ：正常 false：エラー</returns>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                    ByRef DeviceNetworkSetting As DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' LoadXml is outside the Try, so malformed XML throws to the caller. Only failures
            ' after loading are turned into False.
            Dim tempDoc As New System.Xml.XmlDocument
            tempDoc.XmlResolver = Nothing
            tempDoc.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(tempDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                'エラーを判定する
                Dim nodeApp As System.Xml.XmlNode = tempDoc.SelectSingleNode("//Ieee8021x")
                ' Ieee8021x is the required element. The Enable line that follows reads the first
                ' Enable text in document order anywhere in the document, which could be the one
                ' under ClientCertificate if that came first. If no Enable text exists, the
                ' exception returns False before any field is changed.
                If nodeApp Is Nothing Then
                    Return False
                End If

                '「機器設定情報オブジェクト」の値設定
                DeviceNetworkSetting.Ieee8021x.Enable = tempDoc.SelectSingleNode("//Enable/text()").Value

                ' Each optional field is overwritten only when its text node exists. A missing or
                ' empty element therefore keeps the value already held in DeviceNetworkSetting.
                If tempDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(tempDoc.SelectSingleNode("//Supplicant/UserID/text()"))
                End If

                If tempDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(tempDoc.SelectSingleNode("//Supplicant/Password/text()"))
                End If

                If tempDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(tempDoc.SelectSingleNode("//Supplicant/EapType/text()"))
                End If

                ' The EapTtls and ServerCertificate paths start with //, so they match such
                ' elements anywhere in the response, not only under Supplicant.
                If tempDoc.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(tempDoc.SelectSingleNode("//EapTtls/UserID/text()"))
                End If

                If tempDoc.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(tempDoc.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If

                If tempDoc.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(tempDoc.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If

                If tempDoc.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(tempDoc.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If

                If tempDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(tempDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If

                If tempDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(tempDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If

                If tempDoc.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(tempDoc.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If

                If tempDoc.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(tempDoc.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If

                ' Unlike the fields above, LanStop is assigned even when its text node is absent,
                ' and whatever SelectSingleNode returned is passed to isNullStr.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(tempDoc.SelectSingleNode("//LanStop/text()"))
            Catch ex As Exception
                Dim nodeApp As System.Xml.XmlNode = Nothing
                ' Fields assigned before the exception keep their new values, so a False result
                ' can leave the setting partly updated.
                Return False
            End Try

            Return True '値を設定した場合、OK
        End Function


        ''' <summary>
        ''' CertificateVerificationSetting SetXMLメッセージから機器設定情報オブジェクトへ値を設定
        ''' </summary>
        ''' <param name="xmlMessage">機器設定情報変更の応答メッセージ</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">機器設定情報</param>
        ''' <returns>true ：正常 false：エラー</returns>
        Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                    ByRef DeviceNetworkSetting As DataObjectV515s.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' LoadXml is outside the Try, so malformed XML throws to the caller instead of
            ' returning False.
            Dim tempDoc As New System.Xml.XmlDocument
            tempDoc.XmlResolver = Nothing
            tempDoc.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(tempDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                'エラーを判定する
                Dim nodeApp As System.Xml.XmlNode = tempDoc.SelectSingleNode("//CertificateVerificationSetting")
                ' CertificateVerificationSetting is required. Its Enable text is then read
                ' unconditionally, so a missing Enable raises an exception that returns False
                ' before any field changes.
                If nodeApp Is Nothing Then
                    Return False
                End If

                '「機器設定情報オブジェクト」の値設定
                DeviceNetworkSetting.CertificateVerification.Enable = tempDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value

                ' Optional values are copied only when their text node exists. An absent or empty
                ' element leaves the current value untouched.
                If tempDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(tempDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If

                If tempDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(tempDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If

                ' The Proxy paths are not anchored under CertificateVerificationSetting, so any
                ' Proxy element in the response supplies these values.
                If tempDoc.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(tempDoc.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If

                If tempDoc.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(tempDoc.SelectSingleNode("//Proxy/PortNo/text()"))
                End If

                If tempDoc.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(tempDoc.SelectSingleNode("//Proxy/UserName/text()"))
                End If

                If tempDoc.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(tempDoc.SelectSingleNode("//Proxy/Password/text()"))
                End If

                If tempDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(tempDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If
            Catch ex As Exception
                Dim nodeApp As System.Xml.XmlNode = Nothing
                ' Values copied before the failure stay in DeviceNetworkSetting.
                Return False
            End Try

            Return True '値を設定した場合、OK
        End Function

        ''' <summary>
        ''' Copies the three UsbList flags from a Box settings response into Box. It returns False
        ''' when the Box element is missing or an exception occurs after loading. Malformed XML
        ''' throws from LoadXml to the caller.
        ''' </summary>
        Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Box As DataObjectV515s.Device.AdminSetting.Permanent.CBox) As Boolean
            Dim tempDoc As New System.Xml.XmlDocument
            tempDoc.XmlResolver = Nothing
            tempDoc.LoadXml(xmlMessage)

            Dim nsmgr As New System.Xml.XmlNamespaceManager(tempDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)

            Try
                'エラーを判定する
                Dim nodeApp As System.Xml.XmlNode

                ' Box must be present anywhere in the document. Each UsbList flag after it is
                ' optional.
                nodeApp = tempDoc.SelectSingleNode("//Box")
                If nodeApp Is Nothing Then
                    Return False
                End If

                ' The presence check here is on the element, not its text. An empty ScanToUsb
                ' element still passes, and the text query then returns Nothing, which is handed
                ' to isNullStr. The nsmgr argument does not change what these unprefixed paths
                ' match.
                nodeApp = tempDoc.SelectSingleNode("//UsbList/ScanToUsb")
                If nodeApp IsNot Nothing Then
                    '「Box設定情報オブジェクト」の値設定
                    Box.UsbList.ScanToUsb = isNullStr(tempDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsmgr))
                End If

                nodeApp = tempDoc.SelectSingleNode("//UsbList/UsbPrint")
                If nodeApp IsNot Nothing Then
                    '「Box設定情報オブジェクト」の値設定
                    Box.UsbList.UsbPrint = isNullStr(tempDoc.SelectSingleNode("//UsbList/UsbPrint/text()", nsmgr))
                End If

                nodeApp = tempDoc.SelectSingleNode("//UsbList/UsbToBox")
                If nodeApp IsNot Nothing Then
                    '「Box設定情報オブジェクト」の値設定
                    Box.UsbList.UsbToBox = isNullStr(tempDoc.SelectSingleNode("//UsbList/UsbToBox/text()", nsmgr))
                End If
            Catch ex As Exception
                Dim nodeApp As System.Xml.XmlNode = Nothing
                ' Flags copied before the exception remain set on Box when False is returned.
                Return False
            End Try

            Return True '値を設定した場合、OK
        End Function
    End Class
End Namespace
