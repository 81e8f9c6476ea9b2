' Converts device setting objects into XML message fragments and copies values from device
' response XML back into setting objects, with a few helpers for HTML escaping, header/footer
' stamp state and decimal-separator conversion. Most serializers pass an object to
' CXmlSerializeUtility.GetSerializedXml and return Nothing on any exception. Two of them reload
' that XML into an XmlDocument, insert an ArraySize count and return the inner XML of a wrapper
' element. The Set* readers load a message, check for a marker element, then write text-node
' values into properties of the object passed ByRef, returning True or False. All functions are
' Shared and keep no state between calls.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Globalization

Imports DRADEVIO.bt.psa.v4.DataObjectV62

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Serializes only the WebDav part of the network setting. A Nothing target makes the
        ''' property access throw, and that is caught, so the caller gets Nothing.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 【機能詳細】商品ライセンス情報をXML文字列に変換します。
        ''' </summary>
        ''' <param name="target">autoSerialize先を指定します。</param>
        ''' <param name="MessageNamespace">名前空間を指定します。</param>
        ''' <returns>シリアライズしたXML文字列を返します。エラーの場合、「Nothing」を返します。</returns>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim namespaceManager As XmlNamespaceManager
            Dim Nodes As XmlNodeList
            Dim ParentNode As XmlNode
            Dim arraySizeElement As XmlElement
            Dim AutoSerializeString As String

            Try
                ' Any exception from here through LoadXml, including unparsable serializer output,
                ' reaches the outer Catch and the function returns Nothing.
                AutoSerializeString = CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)

                xmlDoc.LoadXml(AutoSerializeString)

                namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                'ArraySizeの追加
                Try
                    ' The unprefixed name matches only ReferLicenceGroup elements in no namespace,
                    ' wherever they are nested. Their count becomes the ArraySize value.
                    Nodes = xmlDoc.SelectNodes("//ReferLicenceGroup")
                    If Nodes.Count > 0 Then
                        ParentNode = Nodes(0).ParentNode
                        ' For example, three ReferLicenceGroup elements yield
                        ' <ArraySize>3</ArraySize>, placed as the first child of the first group's
                        ' parent so it comes before the groups. With no groups, nothing is
                        ' inserted.
                        arraySizeElement = xmlDoc.CreateElement("ArraySize")
                        arraySizeElement.InnerText = Nodes.Count.ToString
                        ParentNode.InsertBefore(arraySizeElement, ParentNode.FirstChild)
                    End If

                    ' Returning InnerXml drops the ReferLicence wrapper tags and keeps only its
                    ' children. If ReferLicence is absent, this line throws and the inner Catch
                    ' keeps the unmodified serializer output, which lacks ArraySize even if one
                    ' was inserted above.
                    AutoSerializeString = xmlDoc.SelectSingleNode("//ReferLicence").InnerXml

                Catch ex As Exception
                    'エラー時は処理を行わない
                End Try

                '成功
                Return AutoSerializeString
            Catch ex As Exception
                '失敗：Nothingを返す
                Return Nothing
            Finally
                ' The result string is already computed, so clearing these locals does not change
                ' what is returned.
                Nodes = Nothing
                ParentNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 【機能詳細】Tsi設定をXML文字列に変換します。
        ''' </summary>
        ''' <param name="target">autoSerialize先を指定します。</param>
        ''' <param name="MessageNamespace">名前空間を指定します。</param>
        ''' <returns>シリアライズしたXML文字列を返します。エラーの場合、「Nothing」を返します。</returns>
        Public Shared Function GetTsi(ByVal target As Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New XmlDocument
            Dim namespaceManager As XmlNamespaceManager
            Dim Nodes As XmlNodeList
            Dim ParentNode As XmlNode
            Dim arraySizeElement As XmlElement
            Dim AutoSerializeString As String

            Try
                ' This follows the same steps as GetDevicePermanentSetting_ReferLicence:
                ' serialize, count the repeated elements, prepend ArraySize and strip the wrapper.
                AutoSerializeString = CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Permanent.CTsi), MessageNamespace)

                xmlDoc.LoadXml(AutoSerializeString)

                namespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                namespaceManager.AddNamespace("m", MessageNamespace)

                'ArraySizeの追加
                Try
                    ' This counts only elements named exactly Tsi. TsiConfiguration does not
                    ' match, so the wrapper is not counted.
                    Nodes = xmlDoc.SelectNodes("//Tsi")
                    If Nodes.Count > 0 Then
                        ParentNode = Nodes(0).ParentNode
                        arraySizeElement = xmlDoc.CreateElement("ArraySize")
                        arraySizeElement.InnerText = Nodes.Count.ToString
                        ParentNode.InsertBefore(arraySizeElement, ParentNode.FirstChild)
                    End If

                    ' If TsiConfiguration is missing, the exception is swallowed and the full
                    ' serialized XML without ArraySize is returned.
                    AutoSerializeString = xmlDoc.SelectSingleNode("//TsiConfiguration").InnerXml

                Catch ex As Exception
                    'エラー時は処理を行わない
                End Try

                '成功
                Return AutoSerializeString
            Catch ex As Exception
                '失敗：Nothingを返す
                Return Nothing
            Finally
                Nodes = Nothing
                ParentNode = Nothing
                xmlDoc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 【機能詳細】内部電源設定をXML文字列に変換します。
        ''' </summary>
        ''' <param name="target">autoSerialize先を指定します。</param>
        ''' <param name="MessageNamespace">名前空間を指定します。</param>
        ''' <returns>シリアライズしたXML文字列を返します。エラーの場合、「Nothing」を返します。</returns>
        Public Shared Function GetPowerSetting(ByVal target As Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            ' A plain serialization with no ArraySize step. Any failure yields Nothing.
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target, GetType(Device.AdminSetting.Permanent.CPower), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' The ampersand must be replaced first, or the entities added below would be escaped
            ' again and "<" would end up as "&amp;lt;". None of these patterns is a regex
            ' metacharacter, so each matches literally.
            str = Regex.Replace(str, "&", "&amp;")
            ' This runs after the ampersand pass, so the entities added here keep their single
            ' escaping.
            str = Regex.Replace(str, """", "&quot;")
            str = Regex.Replace(str, "<", "&lt;")
            str = Regex.Replace(str, ">", "&gt;")
            ' Only the two-character CR LF pair becomes <br>, so a lone CR or LF passes through
            ' unchanged. The inserted <br> comes after the angle-bracket passes and is not
            ' escaped. A Nothing input makes Regex.Replace throw, because this function has no
            ' Try.
            str = Regex.Replace(str, vbCrLf, "<br>")
            Return str
        End Function

        ''' <summary>
        ''' HeaderFooter機器設定のenableに基づきアドレス帳のHeaderFooterのenableを設定する
        ''' </summary>
        ''' <param name="source">機器情報</param>
        ''' <param name="Terget">アドレス情報</param>
        ''' <returns>結果の成否</returns>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As Device.AdminSetting.Permanent.CHeaderFooterInf, _
                                                        ByRef Terget As Device.Address.CProgramKeyCollection) As Boolean
            ' The program keys are changed in place through their references, so the collection
            ' reference itself is never reassigned. Keys updated before an exception stay updated
            ' even though False is returned.
            Try
                ' With no address-book collection there is nothing to check, which counts as
                ' success.
                If Terget Is Nothing Then
                    Return True
                End If
                ' Only keys whose header/footer stamp is currently enabled are compared against
                ' the device list.
                For Each mState As Device.Address.CProgramKey In Terget
                    If mState.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        For Each mHeadFoot As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' A key matches the device entry with the same HeaderFooterID.
                            If mState.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(mHeadFoot.HeaderFooterID) Then
                                ' The match with "Off" is exact, so "off" or "OFF" leave the key
                                ' enabled. When it matches, the stamp is disabled and its ID
                                ' cleared.
                                If mHeadFoot.Enable.Equals("Off") Then
                                    mState.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                    mState.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                    ' This leaves only the inner loop over device entries, and the
                                    ' outer loop moves on to the next program key.
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' A missing PrintConfiguration chain or a Nothing source lands here, and the
                ' function returns False.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' アドレス帳においてのデータ形式を小数点表示にコンバートする
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>結果の成否</returns>
        Private Shared Function ChgDecimalpoint(ByRef source As Device.Address.CProgramKey) As Boolean
            ' Each non-empty numeric string is parsed with en-US rules, where "." is the decimal
            ' point and "," a group separator, then rewritten with the current culture. For
            ' example, "12.5" becomes "12,5" under a comma-decimal culture. Values must be en-US
            ' formatted on entry: running this again under such a culture parses "12,5" as 125.
            Try
                Dim mScanconf As Device.Address.Parameter.CScanConfiguration
                Dim mPrintconf As Device.Address.Parameter.CTextPrintInfo
                Dim mDouble As Double

                ' Empty or Nothing fields are skipped, so they stay as they are rather than
                ' becoming "0".
                mScanconf = source.ScanConfiguration
                With mScanconf.OriginalSize
                    If Not String.IsNullOrEmpty(.Dimension.X) Then
                        ' Convert.ToString(Double, provider) uses general formatting without group
                        ' separators. For example, "1,234.5" comes out as "1234.5" under en-US and
                        ' "1234,5" under a comma-decimal culture.
                        mDouble = Convert.ToDouble(.Dimension.X, CultureInfo.GetCultureInfo("en-Us"))
                        .Dimension.X = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Dimension.Y) Then
                        mDouble = Convert.ToDouble(.Dimension.Y, CultureInfo.GetCultureInfo("en-Us"))
                        .Dimension.Y = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With

                With mScanconf.Zoom.XYZoom
                    If Not String.IsNullOrEmpty(.X) Then
                        mDouble = Convert.ToDouble(.X, CultureInfo.GetCultureInfo("en-Us"))
                        .X = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Y) Then
                        mDouble = Convert.ToDouble(.Y, CultureInfo.GetCultureInfo("en-Us"))
                        .Y = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With
                With mScanconf.OriginalErase
                    If Not String.IsNullOrEmpty(.Center) Then
                        mDouble = Convert.ToDouble(.Center, CultureInfo.GetCultureInfo("en-Us"))
                        .Center = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Top) Then
                        mDouble = Convert.ToDouble(.Top, CultureInfo.GetCultureInfo("en-Us"))
                        .Top = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Bottom) Then
                        mDouble = Convert.ToDouble(.Bottom, CultureInfo.GetCultureInfo("en-Us"))
                        .Bottom = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Left) Then
                        mDouble = Convert.ToDouble(.Left, CultureInfo.GetCultureInfo("en-Us"))
                        .Left = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Right) Then
                        mDouble = Convert.ToDouble(.Right, CultureInfo.GetCultureInfo("en-Us"))
                        .Right = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With
                With mScanconf.Bind
                    If Not String.IsNullOrEmpty(.Value) Then
                        mDouble = Convert.ToDouble(.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With
                ' The three stamp blocks below repeat the same conversion on the horizontal and
                ' vertical position adjustments.
                mPrintconf = source.PrintConfiguration.TextPrintInfo
                With mPrintconf.DateStamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        mDouble = Convert.ToDouble(.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        mDouble = Convert.ToDouble(.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With
                With mPrintconf.PageStamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        mDouble = Convert.ToDouble(.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        mDouble = Convert.ToDouble(.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With
                With mPrintconf.Stamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        mDouble = Convert.ToDouble(.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        mDouble = Convert.ToDouble(.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(mDouble, CultureInfo.CurrentCulture)
                    End If
                End With
            Catch ex As Exception
                ' A string that en-US rules cannot parse throws here. Fields converted before it
                ' keep their new form, so the key is left partly converted.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 管理設定(Permanent)-操作レベルのメッセージを生成します。
        ''' </summary>
        ''' <param name="OperationLevelPermanentSetting">更新対象オブジェクト</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="IsSecurityHigh">ハイセキュリティオプションインストール判定</param>
        ''' <returns>メッセージ</returns>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As v4.DataObjectV62.Device.AdminSetting.Permanent.COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
            ' The XML is built by string concatenation with no Try. A Nothing lock value throws
            ' NullReferenceException to the caller. Values are appended verbatim, so each must
            ' already be valid XML text content. MessageNamespace does not appear in the output.
            Dim SetupDoc As New System.Text.StringBuilder

            SetupDoc.Append("<OperationLevel>")

            SetupDoc.Append("<ProtectCopyProgramList>")
            ' ArraySize is always written. With an empty list the output is
            ' <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>.
            SetupDoc.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                Dim protectCopyProgramList As v4.DataObjectV62.Device.AdminSetting.Permanent.Parameter.CProtectCopyProgramCollection
                For index As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    protectCopyProgramList = OperationLevelPermanentSetting.ProtectCopyProgramList
                    SetupDoc.Append("<ProtectCopyProgram>")

                    ' For example, an entry with KeyNo 1 and Lock On emits
                    ' <ProtectCopyProgram><KeyNo>1</KeyNo><Lock>On</Lock></ProtectCopyProgram>.
                    ' KeyNo and Lock are not lowercased.
                    SetupDoc.Append(String.Format("<KeyNo>{0}</KeyNo>", protectCopyProgramList.Item(index).KeyNo))
                    SetupDoc.Append(String.Format("<Lock>{0}</Lock>", protectCopyProgramList.Item(index).Lock))

                    SetupDoc.Append("</ProtectCopyProgram>")
                    protectCopyProgramList = Nothing
                Next
            End If
            SetupDoc.Append("</ProtectCopyProgramList>")

            ' These five lock values are lowercased with the current culture, while the last three
            ' elements are written as given. Elements appear in a fixed order.
            SetupDoc.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower()))
            SetupDoc.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower()))
            ' When the high-security option is installed, AddressLock is left out of the message
            ' entirely.
            If Not IsSecurityHigh Then
                SetupDoc.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower()))
            End If
            SetupDoc.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower()))
            SetupDoc.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower()))
            SetupDoc.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            SetupDoc.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            SetupDoc.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))

            SetupDoc.Append("</OperationLevel>")

            Return SetupDoc.ToString
        End Function

        ''' <summary>
        ''' 有効機能情報を取得する
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="EnableFunctionInfo">オブジェクト</param>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As v4.DataObjectV62.Device.AdminInfo.CEnableFunctionInfo2) As Boolean
            ' LoadXml runs outside any Try, so malformed XML, and any failure later in this
            ' function, throws to the caller instead of returning False.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode
            Dim FunctionBit As v4.DataObjectV62.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            ' Only this marker lookup uses the m prefix bound to MessageNamespace. The rest of the
            ' queries use unprefixed names, which match only no-namespace elements.
            node = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", namespaceManager)
            If node Is Nothing Then
                Return False
            End If
            ' The first DeviceSerialNumber text node anywhere in the document is taken. If it is
            ' missing, .Value throws NullReferenceException.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            ' Assigning a fresh object first means that a message with no FunctionBitStatus
            ' entries leaves an empty instance rather than the previous value.
            EnableFunctionInfo.FunctionBitStatus = New v4.DataObjectV62.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Dim num As Integer = 0
            ' The loop reuses the node variable. Each pass produces one object, and the property
            ' is assigned the result of FunctionBit.Copy() on every pass.
            For Each node In xmlDoc.SelectNodes("//FunctionBitStatus")
                FunctionBit = New v4.DataObjectV62.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
                ' The leading "//" searches the whole document, not the current node. The counter
                ' num therefore picks the num-th FunctionCode text node, which lines up with the
                ' num-th FunctionBitStatus only if every entry has non-empty FunctionCode and
                ' WaitReboot. A shortfall makes Item return Nothing, and .Value then throws.
                FunctionBit.FunctionCode = node.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(num).Value
                FunctionBit.WaitReboot = node.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(num).Value
                EnableFunctionInfo.FunctionBitStatus = FunctionBit.Copy()
                num = num + 1
            Next
            Return True
        End Function

        ''' <summary>
        ''' ネットワーク設定取得。IEEE802.1x設定を取得する(Enable限定)
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">オブジェクト</param>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            ' LoadXml sits outside the Try, so malformed XML throws to the caller. The Try covers
            ' only the field copying.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode

            Try
                ' Without an Ieee8021x element, the function returns False before anything is
                ' assigned.
                node = xmlDoc.SelectSingleNode("//Ieee8021x")
                If node Is Nothing Then
                    Return False
                End If

                ' This takes the first Enable element in document order, whatever its parent. A
                ' missing Enable text throws, the Catch returns False, and nothing has been
                ' assigned.
                DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value

                ' Each optional field is copied only when its text node exists. An absent or empty
                ' element therefore leaves the existing property value unchanged.
                If xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
                End If

                ' The EapTtls, ClientCertificate and ServerCertificate paths are not anchored
                ' under Supplicant, so a matching element anywhere in the message is used.
                If xmlDoc.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(xmlDoc.SelectSingleNode("//EapTtls/UserID/text()"))
                End If

                If xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(xmlDoc.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If

                If xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(xmlDoc.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If

                If xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If

                If xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If

                If xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(xmlDoc.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If

                ' Unlike the fields above, LanStop is always assigned. When the element is
                ' missing, isNullStr receives Nothing.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))

                Return True
            Catch ex As Exception
                ' Fields assigned before the exception keep their new values on the ByRef object,
                ' even though False is returned.
                node = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' サーバ証明書検証設定を取得する(Enable限定)
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="DeviceNetworkSetting">オブジェクト</param>
        Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As v4.DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting) As Boolean
            ' Same pattern as SetIeee8021xSettingEnable: the parse happens outside the Try, a
            ' marker check comes next, then optional fields are copied only when their text
            ' exists.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode

            Try
                ' A message without CertificateVerificationSetting returns False and leaves the
                ' object untouched.
                node = xmlDoc.SelectSingleNode("//CertificateVerificationSetting")
                If node Is Nothing Then
                    Return False
                End If

                ' CertificateVerificationSetting's own Enable is read. A missing Enable returns
                ' False.
                DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value

                ' TimeOut and ServiceAddress are anchored under CertificateVerificationSetting.
                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If

                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If

                ' The Proxy paths are not anchored under CertificateVerificationSetting, so the
                ' first Proxy element anywhere in the message supplies these values.
                If xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(xmlDoc.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(xmlDoc.SelectSingleNode("//Proxy/PortNo/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(xmlDoc.SelectSingleNode("//Proxy/UserName/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(xmlDoc.SelectSingleNode("//Proxy/Password/text()"))
                End If

                If xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(xmlDoc.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 【機能詳細】ネットワーク設定-IEEE802.1XのXML文字列を返す
        ''' </summary>
        ''' <param name="target">autoSerialize先を指定します。</param>
        ''' <param name="MessageNamespace">名前空間を指定します。</param>
        ''' <returns>シリアライズしたXML文字列を返します。エラーの場合、「Nothing」を返します。</returns>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Serializes only the Ieee8021x sub-object with CIeee8021x as the type. Any exception,
            ' including a Nothing target, returns Nothing.
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 【機能詳細】ネットワーク設定-サーバー証明書検証のXML文字列を返す
        ''' </summary>
        ''' <param name="target">autoSerialize先を指定します。</param>
        ''' <param name="MessageNamespace">名前空間を指定します。</param>
        ''' <returns>シリアライズしたXML文字列を返します。エラーの場合、「Nothing」を返します。</returns>
        Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DataObjectV62.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Serializes only the CertificateVerification sub-object. This is the output
            ' counterpart of SetCertificateVerificationSettingEnable.
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' BOX設定を設定する。USB設定を設定する
        ''' </summary>
        ''' <param name="xmlMessage">メッセージ</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <param name="Box">オブジェクト</param>
        Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Box As v4.DataObjectV62.Device.AdminSetting.Permanent.CBox) As Boolean
            ' LoadXml runs outside the Try, so malformed XML throws to the caller rather than
            ' returning False.
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(xmlMessage)
            Dim namespaceManager As New XmlNamespaceManager(xmlDoc.NameTable)
            namespaceManager.AddNamespace("m", MessageNamespace)
            Dim node As System.Xml.XmlNode

            Try
                ' The Box element only gates the update. The USB values are then looked up
                ' anywhere under a UsbList element.
                node = xmlDoc.SelectSingleNode("//Box")
                If node Is Nothing Then
                    Return False
                End If

                ' Here the element's presence decides, not its text. An empty <ScanToUsb/> passes
                ' this check, and isNullStr then receives Nothing from the text() query.
                node = xmlDoc.SelectSingleNode("//UsbList/ScanToUsb")
                If node IsNot Nothing Then
                    ' The namespace manager has no effect on this unprefixed path. It matches only
                    ' no-namespace elements.
                    Box.UsbList.ScanToUsb = isNullStr(xmlDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", namespaceManager))
                End If

                node = xmlDoc.SelectSingleNode("//UsbList/UsbPrint")
                If node IsNot Nothing Then
                    Box.UsbList.UsbPrint = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbPrint/text()", namespaceManager))
                End If

                node = xmlDoc.SelectSingleNode("//UsbList/UsbToBox")
                If node IsNot Nothing Then
                    Box.UsbList.UsbToBox = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbToBox/text()", namespaceManager))
                End If

                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function

    End Class

End Namespace
