' Converts device setting objects into XML message fragments and copies values from device
' response XML back into those objects. The Get functions hand an object to
' CXmlSerializeUtility.GetSerializedXml, and two of them then reshape the result: they add an
' ArraySize count element and keep only the inner XML of a wrapper element. The Set functions load
' a response body into an XmlDocument, check that a marker element is present, then copy the text
' of each element found into the ByRef object. Failures mostly come back as Nothing or False
' rather than exceptions, but the Set functions call LoadXml outside their Try blocks, so
' malformed XML still throws to the caller.
Imports System.Text
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminInfo

Namespace Utility

    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Serializes only the WebDav member of the network setting as a CWebDavSetting. Any
        ''' exception, such as target being Nothing, is caught and Nothing is returned, so callers
        ''' must test for Nothing rather than for an empty string.
        ''' </summary>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV613.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
#Region "PermanentSetting"
#Region "ReferLicence"
        ''' <summary>
        ''' Serializes the licence setting, puts an ArraySize element in front of the repeated
        ''' ReferLicenceGroup entries, and returns the inner XML of the ReferLicence element so that
        ''' the wrapper tag itself is dropped. Returns Nothing if serialization or loading fails.
        ''' </summary>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV613.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim nodes As System.Xml.XmlNodeList
            Dim root As System.Xml.XmlNode
            Try
                ' The serialized text is loaded into a DOM so that nodes can be counted and
                ' inserted before the text is produced again.
                Dim serializedMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV613.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                xmlDoc.LoadXml(serializedMessage)
                Dim nsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                Try

                    ' These XPath paths have no prefix, so they only match elements that are in no
                    ' namespace. The count covers every ReferLicenceGroup in the document.
                    nodes = xmlDoc.SelectNodes("//ReferLicenceGroup")
                    If nodes.Count > 0 Then
                        ' ArraySize goes under the parent of the first match only. With three
                        ' groups under one list element, the result is <ArraySize>3</ArraySize> as
                        ' that element's first child, ahead of the three groups.
                        root = nodes(0).ParentNode
                        Dim arraySize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraySize.InnerText = nodes.Count.ToString
                        root.InsertBefore(arraySize, root.FirstChild)
                    End If
                    ' If no ReferLicence element exists, SelectSingleNode returns Nothing and
                    ' reading InnerXml throws. The empty inner Catch swallows that, so
                    ' serializedMessage keeps the full serialized text without ArraySize applied.
                    serializedMessage = xmlDoc.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception

                End Try
                Return serializedMessage
            Catch ex As Exception
                Return Nothing
            Finally
                ' The Finally block runs after the Return value has already been evaluated, so
                ' clearing these locals does not affect what the caller receives.
                nodes = Nothing
                root = Nothing
                xmlDoc = Nothing
            End Try
        End Function
#End Region

#Region "Tsi"
        ''' <summary>
        ''' Follows the same steps as the ReferLicence converter. It counts every Tsi element, puts
        ''' the count as ArraySize ahead of the first Tsi's siblings, and returns the inner XML of
        ''' TsiConfiguration.
        ''' </summary>
        Public Shared Function GetTsi(ByVal target As DataObjectV613.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim nodes As System.Xml.XmlNodeList
            Dim root As System.Xml.XmlNode
            Try
                Dim serializedMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV613.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                xmlDoc.LoadXml(serializedMessage)
                Dim nsManager As New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                Try

                    ' The count covers every Tsi element anywhere in the document. For example,
                    ' two Tsi entries give <ArraySize>2</ArraySize> as the first child of their
                    ' parent.
                    nodes = xmlDoc.SelectNodes("//Tsi")
                    If nodes.Count > 0 Then
                        root = nodes(0).ParentNode
                        Dim arraySize As System.Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraySize.InnerText = nodes.Count.ToString
                        root.InsertBefore(arraySize, root.FirstChild)
                    End If
                    ' If TsiConfiguration is missing, the NullReferenceException is swallowed by
                    ' the inner Catch and the untrimmed serialized XML is returned instead.
                    serializedMessage = xmlDoc.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception

                End Try
                Return serializedMessage
            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                root = Nothing
                xmlDoc = Nothing
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Serializes the whole CPower object as it is, with no reshaping. Any exception during
        ''' serialization yields Nothing.
        ''' </summary>
        Public Shared Function GetPowerSetting(ByVal target As CPower, ByVal MessageNamespace As String) As String
            Try
                Return CXmlSerializeUtility.GetSerializedXml(target, GetType(CPower), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
#End Region

        ''' <summary>
        ''' 文字列をサニタイズ
        ''' </summary>
        ''' <param name="str">サニタイズする文字列</param>
        ''' <returns>危険な文字を含まないサニタイズ未の文字列</returns>
        ''' <remarks>
        ''' サニタイズ後は以下のケースでのXSSを排除できます
        ''' ・値をHTMLに出力する場合
        ''' ・HTTPレスポンスのLocationヘッダ等、HTMLではない場所に値を出力する場合
        ''' </remarks>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' 置換ルール
            '  文字 → サニタイズ後の文字列
            ' ---------------------------------------------------------------------------------------------------------------------
            '  &    → &amp;
            '  "    → &quot;
            '  <    → &lt;
            '  >    → &gt;
            '  改行 → <br>
            ' ---------------------------------------------------------------------------------------------------------------------
            str = Regex.Replace(str, "&", "&amp;")
            ' The ampersand pass above has to stay first. If it ran after this one, the "&" inside
            ' each "&quot;", "&lt;" and "&gt;" would be escaped again, so a quote would come out
            ' as "&amp;quot;".
            str = Regex.Replace(str, """", "&quot;")
            ' The apostrophe is also escaped, as a numeric reference, although the replacement
            ' table above does not list it.
            str = Regex.Replace(str, "'", "&#39;")
            str = Regex.Replace(str, "<", "&lt;")
            str = Regex.Replace(str, ">", "&gt;")
            ' This pass runs last so that the "<br>" it inserts is not escaped by the < and >
            ' passes. Only CR LF pairs are replaced: a lone LF or CR stays as it is. A Nothing
            ' input makes Regex.Replace throw ArgumentNullException on the first pass.
            str = Regex.Replace(str, vbCrLf, "<br>")
            Return str
        End Function

        ''' <summary>
        ''' Walks every program key. Where a key's header/footer stamp is enabled, it looks up the
        ''' stamp with the same HeaderFooterID in source. If that stamp's Enable equals "Off", the
        ''' key's stamp is switched off and its ID is cleared. The keys are changed in place; the
        ''' collection reference itself is never reassigned.
        ''' </summary>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV613.Device.AdminSetting.Permanent.CHeaderFooterInf, ByRef Terget As DataObjectV613.Device.Address.CProgramKeyCollection) As Boolean
            Try
                ' Having no program keys is treated as success with nothing to change.
                If Terget Is Nothing Then
                    Return True
                End If
                Dim programKey As DataObjectV613.Device.Address.CProgramKey
                For Each programKey In Terget
                    If programKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        For Each headerfooter As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' Only the first stamp with a matching ID is acted on, because of the
                            ' Exit For below. The "Off" test uses Equals, so a value such as "off"
                            ' does not match.
                            If programKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(headerfooter.HeaderFooterID) _
                                   AndAlso headerfooter.Enable.Equals("Off") Then
                                ' Example: a key whose stamp is enabled with ID "2", where source
                                ' holds ID "2" with Enable "Off", ends with IsEnable False and an
                                ' empty ID.
                                programKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                programKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                Exit For
                            End If
                        Next
                    End If
                Next
                Return True
            Catch ex As Exception
                ' An exception, for example from a Nothing nested object, returns False. Keys that
                ' were already changed before the failure keep their changes.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Rewrites the numeric strings of a program key from en-US number format into the current
        ''' culture's format, in place. It covers the scan size, zoom, erase margins and bind value,
        ''' and the horizontal and vertical offsets of the date stamp, page stamp and stamp. Fields
        ''' that are empty or Nothing are skipped.
        ''' </summary>
        Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV613.Device.Address.CProgramKey) As Boolean
            Try
                Dim ScanConfiguration As DataObjectV613.Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration
                With ScanConfiguration
                    'OriginalSize
                    Dim OriginalSize As DataObjectV613.Device.Address.Parameter.COriginalSize = .OriginalSize
                    With OriginalSize
                        If Not String.IsNullOrEmpty(.Dimension.X) Then
                            Dim f As Double = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.X = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Dimension.Y) Then
                            Dim f As Double = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.Y = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    'Zoom
                    Dim Zoom As DataObjectV613.Device.Address.Parameter.CXYZoom = .Zoom.XYZoom
                    With Zoom
                        If Not String.IsNullOrEmpty(.X) Then
                            Dim f As Double = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .X = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Y) Then
                            Dim f As Double = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Y = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    'OriginalErase
                    Dim OriginalErase As DataObjectV613.Device.Address.Parameter.COriginalErase = .OriginalErase
                    With OriginalErase
                        If Not String.IsNullOrEmpty(.Center) Then
                            Dim f As Double = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Center = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Top) Then
                            Dim f As Double = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Top = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Bottom) Then
                            Dim f As Double = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Left) Then
                            Dim f As Double = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Left = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Right) Then
                            Dim f As Double = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Right = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                    'Bind
                    Dim Bind As DataObjectV613.Device.Address.Parameter.CBind = .Bind
                    With Bind
                        If Not String.IsNullOrEmpty(.Value) Then
                            Dim f As Double = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                End With
                ' The print-side stamp offsets go through the same parse-then-format step as the
                ' scan values above.
                Dim TextPrintInfo As DataObjectV613.Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo
                With TextPrintInfo
                    ' DateStamp
                    Dim PositionAdjust As DataObjectV613.Device.Address.Parameter.CPositionAdjust = .DateStamp.PositionAdjust
                    With PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim f As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim f As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With
                    ' PageStamp
                    PositionAdjust = .PageStamp.PositionAdjust
                    With PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim f As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim f As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With
                    ' Stamp
                    PositionAdjust = .Stamp.PositionAdjust
                    With PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim f As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim f As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(f, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                End With
            Catch ex As Exception
                ' Any value that fails to parse ends the method with False. Fields converted
                ' before that value keep their new culture format.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 管理者—セキュリティセット対応(印刷禁止設定対応)
        ''' パーマネントセッティングのクエリメッセージを電ガバシアン電子文書ガバメント対応の為拡張する
        ''' </summary>
        ''' <param name="OperationLevelPermanentSetting">オペレーションレベルパーマネント設定</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <returns>オペレーションレベル文字列</returns>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
            ' Builds the OperationLevel XML by joining strings in a fixed element order. Values
            ' are inserted exactly as they are held, with no XML escaping, so they must already be
            ' valid element text. A Nothing lock value makes ToLower throw, and that exception is
            ' not caught here.
            Dim sbString As New StringBuilder()
            ' OperataionLevel
            sbString.Append("<OperationLevel>")

            ' ProtectCopyProgramList
            sbString.Append("<ProtectCopyProgramList>")
            ' ArraySize is always written, including when it is 0. For example, two protected
            ' programs give <ArraySize>2</ArraySize> followed by two ProtectCopyProgram elements,
            ' each holding its KeyNo and Lock.
            sbString.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
            ' ProtectCopyProgram

            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                Dim LoopCount As Integer
                For LoopCount = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        sbString.Append("<ProtectCopyProgram>")
                        sbString.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(LoopCount).KeyNo))
                        sbString.Append(String.Format("<Lock>{0}</Lock>", .Item(LoopCount).Lock))
                        sbString.Append("</ProtectCopyProgram>")
                    End With
                Next LoopCount

            End If
            sbString.Append("</ProtectCopyProgramList>")

            ' These lock flags are lower-cased before they are written. FromAddressLock2,
            ' AuthDataRegisterLock and ProgramFunctionByUser further down are written unchanged.
            sbString.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))  ' 管理者—セキュリティセット対応 MFP6007検証不具合 ADD BEGIN/END
            sbString.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower)) ' 管理者—セキュリティセット対応 MFP6007検証不具合 ADD BEGIN/END
            'AddressLockの追加(Admin2期)
            'セキュリティハイの場合、管理者設定ではアドレス帳画面を操作できないため Admin3期対応(出荷時設定リセット対応)
            If Not IsSecurityHigh Then
                sbString.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
            End If
            sbString.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))
            sbString.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))
            sbString.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            sbString.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            'IWB-1732　メッセージ追加
            sbString.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))

            ' The closing tag matches the opening OperationLevel appended at the start. The
            ' parameter MessageNamespace plays no part in the string that is built.
            sbString.Append("</OperationLevel>")
            Return sbString.ToString
        End Function
        ''' <summary>
        ''' 後続画面や遷移元画面でデータを使用する可能性のある変数に設定を反映します。
        ''' </summary>
        ''' <param name="xmlMessage">メンテナンスモードXMLのSOAPボディ部文字列</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="EnableFunctionInfo"></param>
        ''' <returns>反映成否</returns>
        ''' <remarks>IWB-1394 ファンクションVerUP対応 追加</remarks>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                      ByRef EnableFunctionInfo As DataObjectV613.Device.AdminInfo.CEnableFunctionInfo2) As Boolean


            ' LoadXml sits outside any Try, so malformed xmlMessage throws to the caller instead
            ' of returning False.
            Dim xmlDoc1 As New System.Xml.XmlDocument
            xmlDoc1.LoadXml(xmlMessage)

            Dim nsManager As New System.Xml.XmlNamespaceManager(xmlDoc1.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Dim RootNode As System.Xml.XmlNode
            ' The marker element is looked up in MessageNamespace through the "m" prefix. The
            ' paths after this one have no prefix and match only elements in no namespace.
            RootNode = xmlDoc1.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsManager)

            If RootNode Is Nothing Then
                Return False
            End If

            ' A missing DeviceSerialNumber text node makes .Value throw NullReferenceException,
            ' which is not caught.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc1.SelectSingleNode("//DeviceSerialNumber/text()").Value

            ' The property starts with a fresh instance, so a response with no FunctionBitStatus
            ' entries leaves it empty rather than holding earlier data.
            EnableFunctionInfo.FunctionBitStatus = New DataObjectV613.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            '引数はUtilityMaintenanceModeに掛ける
            Dim FunctionInfo As System.Xml.XmlNode
            Dim FunctionBitStatus As DataObjectV613.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
            Dim cnt As Integer = 0
            ' cnt counts the loop passes so that the nth FunctionBitStatus element is paired with
            ' the nth FunctionCode and the nth WaitReboot text.
            For Each FunctionInfo In xmlDoc1.SelectNodes("//FunctionBitStatus")
                FunctionBitStatus = New DataObjectV613.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
                ' A path starting with "//" searches from the document root even when it is run on
                ' a context node. Each pass therefore indexes the document-wide list with cnt, and
                ' the pairs only line up when every entry has both children.
                FunctionBitStatus.FunctionCode = FunctionInfo.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(cnt).Value
                FunctionBitStatus.WaitReboot = FunctionInfo.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(cnt).Value
                ' Each pass assigns to the same property again, so after the loop it holds the
                ' Copy of the last entry only.
                EnableFunctionInfo.FunctionBitStatus = FunctionBitStatus.Copy
                cnt = cnt + 1
            Next


            Return True

        End Function
        ''' <summary>
        ''' 後続画面や遷移元画面でデータを使用する可能性のある変数に設定を反映します(8021x)
        ''' </summary>
        ''' <param name="xmlMessage">メンテナンスモードXMLのSOAPボディ部文字列</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns>反映成否</returns>
        ''' <remarks>Admin5期対応 横展開 TCP/IP設定 追加</remarks>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean


            ' Copies the IEEE 802.1X values from a response into DeviceNetworkSetting.Ieee8021x.
            ' It returns False when there is no Ieee8021x element or when a read throws. Fields
            ' assigned before a throw keep their new values.
            Dim xmlDoc1 As New System.Xml.XmlDocument
            xmlDoc1.LoadXml(xmlMessage)

            Dim nsManager As New System.Xml.XmlNamespaceManager(xmlDoc1.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Dim RootNode As System.Xml.XmlNode
            Try
                ' The Ieee8021x element only has to exist somewhere in the document. The field
                ' paths below are not limited to its subtree.
                RootNode = xmlDoc1.SelectSingleNode("//Ieee8021x")
                If RootNode Is Nothing Then
                    Return False
                End If
                ' "//Enable" takes the first Enable in document order, wherever it sits. If that
                ' element has no text, .Value throws and the Catch returns False.
                DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc1.SelectSingleNode("//Enable/text()").Value
                ' Each optional field is written only when its text node exists, so an element
                ' that is absent or empty leaves the value already held in the object.
                If Not xmlDoc1.SelectSingleNode("//Supplicant/UserID/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xmlDoc1.SelectSingleNode("//Supplicant/UserID/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Supplicant/Password/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xmlDoc1.SelectSingleNode("//Supplicant/Password/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Supplicant/EapType/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xmlDoc1.SelectSingleNode("//Supplicant/EapType/text()"))
                End If
                ' The parent step keeps these paths apart. "//Supplicant/UserID" matches only a
                ' UserID directly under Supplicant, and "//EapTtls/UserID" matches only one
                ' directly under EapTtls.
                If Not xmlDoc1.SelectSingleNode("//EapTtls/UserID/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(xmlDoc1.SelectSingleNode("//EapTtls/UserID/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//EapTtls/Protocol/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(xmlDoc1.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Supplicant/ServerID/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(xmlDoc1.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//ClientCertificate/Enable/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(xmlDoc1.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Supplicant/EncryptionStrength/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(xmlDoc1.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(xmlDoc1.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//ServerCertificate/CN/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(xmlDoc1.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//ServerCertificate/Chain/text()") Is Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(xmlDoc1.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If
                ' Unlike the fields above, LanStop is always assigned, and the text node may be
                ' Nothing when it is passed to isNullStr.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xmlDoc1.SelectSingleNode("//LanStop/text()"))
                Return True

            Catch ex As Exception
                RootNode = Nothing
                ' Clearing RootNode has no effect outside this method. The False result is the
                ' caller's only sign of failure.
                Return False
            End Try


        End Function

        ''' <summary>
        ''' 後続画面や遷移元画面でデータを使用する可能性のある変数に設定を反映します(CertificateVerification)
        ''' </summary>
        ''' <param name="xmlMessage">メンテナンスモードXMLのSOAPボディ部文字列</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns>反映成否</returns>
        ''' <remarks>Admin5期対応 横展開 TCP/IP設定 追加</remarks>
        Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef DeviceNetworkSetting As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting) As Boolean


            ' Copies the certificate verification values and their proxy values from a response
            ' into DeviceNetworkSetting.CertificateVerification. It returns True once every
            ' present field has been copied, and False when the marker element is missing or a
            ' read throws.
            Dim xmlDoc1 As New System.Xml.XmlDocument
            xmlDoc1.LoadXml(xmlMessage)

            Dim nsManager As New System.Xml.XmlNamespaceManager(xmlDoc1.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Dim RootNode As System.Xml.XmlNode

            Try
                ' Presence of CertificateVerificationSetting anywhere in the document is the only
                ' structural check made.
                RootNode = xmlDoc1.SelectSingleNode("//CertificateVerificationSetting")

                If RootNode Is Nothing Then
                    Return False
                End If
                ' The Enable of CertificateVerificationSetting is used, and a missing one ends in
                ' False through the Catch.
                DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc1.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
                ' TimeOut and ServiceAddress are written only when their text nodes exist, so
                ' missing ones keep their earlier values.
                If Not xmlDoc1.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xmlDoc1.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xmlDoc1.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If
                ' The proxy paths match a Proxy element anywhere in the document, not only one
                ' under CertificateVerificationSetting.
                If Not xmlDoc1.SelectSingleNode("//Proxy/ServerAddress/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(xmlDoc1.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Proxy/PortNo/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(xmlDoc1.SelectSingleNode("//Proxy/PortNo/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Proxy/UserName/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(xmlDoc1.SelectSingleNode("//Proxy/UserName/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Proxy/Password/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(xmlDoc1.SelectSingleNode("//Proxy/Password/text()"))
                End If
                If Not xmlDoc1.SelectSingleNode("//Proxy/AddressNotUsed/text()") Is Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(xmlDoc1.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If
                Return True

            Catch ex As Exception
                RootNode = Nothing
                ' Fields copied before the exception are not rolled back.
                Return False

            End Try


        End Function

#Region " コンバータコード "

#Region "TCP/IPネットワーク設定"

        ''' <summary>
        ''' TCP/IPネットワーク設定(8021x)
        ''' </summary>
        ''' <param name="target">TCP/IPネットワーク設定</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>TCP/IPネットワーク設定(8021x)</returns>
        ''' <remarks>Admin5期対応 横展開 追加</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                ' Serializes only the Ieee8021x member as a CIeee8021x. Nothing is returned if
                ' target is Nothing or serialization fails.
                Return CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(CIeee8021x), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' TCP/IPネットワーク設定(VerificationSettings)
        ''' </summary>
        ''' <param name="target">TCP/IPネットワーク設定</param>
        ''' <param name="MessageNamespace">名前空間</param>
        ''' <returns>TCP/IPネットワーク設定(VerificationSettings)</returns>
        ''' <remarks>Admin5期対応 横展開 追加</remarks>
        Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DataObjectV613.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            Try
                ' Serializes only the CertificateVerification member as a
                ' CCertificateVerification, and returns Nothing on any exception.
                Return CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(CCertificateVerification), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


#End Region


#Region "BoxPermanentSetting"
        ''' <summary>
        ''' 後続画面や遷移元画面でデータを使用する可能性のある変数に設定を反映します。
        ''' </summary>
        ''' <param name="xmlMessage">メンテナンスモードXMLのSOAPボディ部文字列</param>
        ''' <param name="MessageNamespace">メッセージ名前空間</param>
        ''' <param name="Box">Boxパーマネント設定</param>
        ''' <returns>反映成否</returns>
        ''' <remarks>Admin3期対応 エラーコード対応 新規作成</remarks>
        Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                       ByRef Box As DataObjectV613.Device.AdminSetting.Permanent.CBox) As Boolean
            ' Copies the three USB flags from a response into Box.UsbList once a Box element has
            ' been found. It returns True after the copy and False when Box is missing.
            Dim xmlDoc1 As New System.Xml.XmlDocument
            xmlDoc1.LoadXml(xmlMessage)

            Dim nsManager As New System.Xml.XmlNamespaceManager(xmlDoc1.NameTable)
            nsManager.AddNamespace("m", MessageNamespace)

            Dim RootNode As System.Xml.XmlNode
            Try
                RootNode = xmlDoc1.SelectSingleNode("//Box")
                If RootNode Is Nothing Then
                    Return False
                End If
                ' RootNode is reused here as a presence check for each USB element before its text
                ' is read.
                RootNode = xmlDoc1.SelectSingleNode("//UsbList/ScanToUsb")

                If Not RootNode Is Nothing Then
                    ' The test is on the element, not its text, so an empty ScanToUsb element
                    ' passes a Nothing text node to isNullStr.
                    Box.UsbList.ScanToUsb = isNullStr(xmlDoc1.SelectSingleNode("//UsbList/ScanToUsb/text()", nsManager))
                End If
                RootNode = xmlDoc1.SelectSingleNode("//UsbList/UsbPrint")

                If Not RootNode Is Nothing Then
                    Box.UsbList.UsbPrint = isNullStr(xmlDoc1.SelectSingleNode("//UsbList/UsbPrint/text()", nsManager))
                End If
                RootNode = xmlDoc1.SelectSingleNode("//UsbList/UsbToBox")

                If Not RootNode Is Nothing Then
                    Box.UsbList.UsbToBox = isNullStr(xmlDoc1.SelectSingleNode("//UsbList/UsbToBox/text()", nsManager))
                End If
                Return True

            Catch ex As Exception
                ' This Catch has no Return, so control reaches End Function and the function
                ' returns False, the default Boolean value.
                RootNode = Nothing
            End Try

        End Function


#End Region
#End Region
    End Class

End Namespace
