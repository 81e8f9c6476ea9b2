' Converts device admin setting objects to and from the XML fragments exchanged with the device.
' The Get functions serialize an object through CXmlSerializeUtility. Several of them reload that
' text into an XmlDocument, put an ArraySize element before repeated items, cut out the inner XML
' of a wrapper element and rename tags; all of them return Nothing when serialization or loading
' fails. The Set functions read a response string with XPath and write values into a
' caller-supplied object, returning False when the expected element is missing or a read fails.
' The remaining helpers escape text for HTML, switch off program-key header/footer stamps that the
' permanent setting disables, rewrite en-US decimal strings in the current culture, and build the
' operation level XML by hand.
Imports System.Text
Imports System.Xml
Imports System.Globalization
Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>デバイスネットワーク設定のWindowsネットワークを取得する</summary>
        ''' <param name="target">デバイスネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>WindowsネットワークのXML文字列</returns>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork( _
         ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting _
         , ByVal MessageNamespace As String _
         , ByVal IsPKI As Boolean) As String
            Dim strXml As String
            Dim xmlDocDest As New Xml.XmlDocument   '戻り様文書
            Dim nodeListInstance As XmlNodeList
            Dim elementInstance As XmlNode
            Dim elementInsert As XmlElement
            Try
                ' Only the WindowsNetwork member of target is serialized. If target is Nothing, or
                ' serialization or LoadXml throws, the outer Catch returns Nothing rather than a
                ' partial string.
                strXml = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                'XML編集開始
                xmlDocDest.LoadXml(strXml)
                ' The manager registers the "m" prefix, but the XPath queries below are unprefixed
                ' and are not given the manager. They match elements by local name with no
                ' namespace.
                Dim xmlnsmana As New XmlNamespaceManager(xmlDocDest.NameTable)
                xmlnsmana.AddNamespace("m", MessageNamespace)
                Try
                    '配列のサイズを挿入する処理
                    nodeListInstance = xmlDocDest.SelectNodes("//SmbPrinter")
                    ' "//SmbPrinter" searches the whole document, so the count covers every
                    ' SmbPrinter element. ArraySize is added only under the parent of the first
                    ' match, and nothing is inserted when there are none.
                    If nodeListInstance.Count > 0 Then
                        elementInstance = nodeListInstance.Item(0).ParentNode
                        elementInsert = xmlDocDest.CreateElement("ArraySize")
                        ' Example: two SmbPrinter elements under one parent give that parent a new
                        ' first child, <ArraySize>2</ArraySize>, ahead of the printers.
                        elementInsert.InnerText = nodeListInstance.Count.ToString
                        elementInstance.InsertBefore(elementInsert, elementInstance.FirstChild)
                    End If
                    ' The Server elements get the same treatment, so a second ArraySize can appear
                    ' under a different parent. Both insertions happen before the wrapper is cut
                    ' out, so they survive into the returned string.
                    nodeListInstance = xmlDocDest.SelectNodes("//Server")
                    If nodeListInstance.Count > 0 Then
                        elementInstance = nodeListInstance.Item(0).ParentNode
                        elementInsert = xmlDocDest.CreateElement("ArraySize")
                        elementInsert.InnerText = nodeListInstance.Count.ToString
                        elementInstance.InsertBefore(elementInsert, elementInstance.FirstChild)
                    End If
                    '目的のシリアライズxmlに変更
                    strXml = xmlDocDest.SelectSingleNode("//WindowsNetwork").InnerXml

                    ' These are plain substring replacements on the whole fragment. They rename
                    ' opening and closing tags together, and they also change any text value or
                    ' longer tag name that contains the same characters.
                    strXml = strXml.Replace("WinsServerList", "ServerList")
                    strXml = strXml.Replace("SmbServerSetting", "ServerSetting")
                    ' The NtlmSetting tag is renamed to SmbSetting only when IsPKI is True;
                    ' otherwise it is sent under its serialized name.
                    If (IsPKI = True) = True Then
                        strXml = strXml.Replace("NtlmSetting", "SmbSetting")
                    End If

                Catch ex As Exception
                End Try
                ' The inner Catch swallows edit errors. If a query or the WindowsNetwork lookup
                ' fails, strXml still holds the full serialized XML from the first step, and that
                ' unedited text is returned instead of the fragment.
                Return strXml
            Catch ex As Exception
                Return Nothing
            Finally
                nodeListInstance = Nothing
                elementInstance = Nothing
                xmlDocDest = Nothing
            End Try
        End Function

        ''' <summary>デバイスネットワーク設定のWebDav設定を取得する</summary>
        ''' <param name="target">デバイスネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>WebDav設定のXML文字列</returns>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' WebDav needs no array counts or tag renames, so the serializer output is returned as
            ' it is. Any exception gives Nothing.
            Try
                Dim strXml As String
                strXml = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
                Return strXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>デバイス恒久設定のリファーライセンスを取得する</summary>
        ''' <param name="target">デバイス恒久設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>リファーライセンス設定のXML文字列</returns>
        Public Shared Function GetDevicePermanentSetting_ReferLicence( _
            ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting _
            , ByVal MessageNamespace As String _
            ) As String
            Dim strXml As String
            Dim xmlDocDest As New Xml.XmlDocument   '戻り様文書
            Dim nodeListInstance As XmlNodeList
            Dim elementInstance As XmlNode
            Dim elementInsert As XmlElement
            Try
                ' Here the whole target is serialized, not one member of a larger setting. The
                ' edits that follow work on that document.
                strXml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                'XML編集開始
                xmlDocDest.LoadXml(strXml)
                Dim xmlnsmana As New XmlNamespaceManager(xmlDocDest.NameTable)
                xmlnsmana.AddNamespace("m", MessageNamespace)
                Try
                    '配列のサイズを挿入する処理
                    nodeListInstance = xmlDocDest.SelectNodes("//ReferLicenceGroup")
                    ' ArraySize counts every ReferLicenceGroup element in the document and is
                    ' placed as the first child of the first group's parent. Example: three groups
                    ' give <ArraySize>3</ArraySize>.
                    If nodeListInstance.Count > 0 Then
                        elementInstance = nodeListInstance.Item(0).ParentNode
                        elementInsert = xmlDocDest.CreateElement("ArraySize")
                        elementInsert.InnerText = nodeListInstance.Count.ToString
                        elementInstance.InsertBefore(elementInsert, elementInstance.FirstChild)
                    End If
                    '目的のシリアライズxmlに変更
                    strXml = xmlDocDest.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception
                End Try
                ' As in the WindowsNetwork case, a failure in the inner block returns the unedited
                ' serialized XML. Only a failure in serialization or LoadXml returns Nothing.
                Return strXml
            Catch ex As Exception
                Return Nothing
            Finally
                nodeListInstance = Nothing
                elementInstance = Nothing
                xmlDocDest = Nothing
            End Try
        End Function

        ''' <summary>デバイス恒久設定のTSIを取得する</summary>
        ''' <param name="target">デバイス恒久設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>TSIのXML文字列</returns>
        Public Shared Function GetTsi( _
          ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CTsi _
          , ByVal MessageNamespace As String _
          ) As String
            Dim strXml As String
            Dim xmlDocDest As New Xml.XmlDocument   '戻り様文書
            Dim nodeListInstance As XmlNodeList
            Dim elementInstance As XmlNode
            Dim elementInsert As XmlElement
            Try
                ' The same three steps apply as for ReferLicence: serialize the target, count the
                ' repeated elements into ArraySize, then return the inner XML of the wrapper
                ' element.
                strXml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                'XML編集開始
                xmlDocDest.LoadXml(strXml)
                Dim xmlnsmana As New XmlNamespaceManager(xmlDocDest.NameTable)
                xmlnsmana.AddNamespace("m", MessageNamespace)
                Try
                    '配列のサイズを挿入する処理
                    nodeListInstance = xmlDocDest.SelectNodes("//Tsi")
                    ' "//Tsi" matches only elements whose name is exactly Tsi, so the
                    ' TsiConfiguration wrapper is not counted.
                    If nodeListInstance.Count > 0 Then
                        elementInstance = nodeListInstance.Item(0).ParentNode
                        elementInsert = xmlDocDest.CreateElement("ArraySize")
                        elementInsert.InnerText = nodeListInstance.Count.ToString
                        elementInstance.InsertBefore(elementInsert, elementInstance.FirstChild)
                    End If
                    '目的のシリアライズxmlに変更
                    strXml = xmlDocDest.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception
                End Try
                ' This is the inner XML of TsiConfiguration, so the wrapper tag itself is dropped.
                ' If that element is missing, the untouched serialized text is returned.
                Return strXml
            Catch ex As Exception
                Return Nothing
            Finally
                nodeListInstance = Nothing
                elementInstance = Nothing
                xmlDocDest = Nothing
            End Try
        End Function

        ''' <summary>デバイス恒久設定の電源設定を取得する</summary>
        ''' <param name="target">デバイス恒久設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>電源のXML文字列</returns>
        Public Shared Function GetPowerSetting( _
          ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CPower _
          , ByVal MessageNamespace As String _
          ) As String
            ' The power setting is returned as the serializer produces it, with no counts or
            ' renames; any exception yields Nothing.
            Try
                Dim strXml As String
                strXml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CPower), MessageNamespace)
                Return strXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ' html のタグ属性を生成する
        Public Shared Function ToSafeHtml(str As String) As String

            ' The ampersand must be escaped first. Doing it later would turn the entities produced
            ' below into "&amp;lt;" and similar.
            str = Regex.Replace(str, "&", "&amp;")
            ' Double quotes become &quot; so the result can sit inside a double-quoted HTML
            ' attribute value. A Nothing input makes Regex.Replace throw, and nothing here catches
            ' it.
            str = Regex.Replace(str, """", "&quot;")

            str = Regex.Replace(str, "<", "&lt;")
            str = Regex.Replace(str, ">", "&gt;")
            ' The vbCrLf pattern holds no regex metacharacters, so it matches CR LF literally. A
            ' lone LF or CR is left as it is.
            str = Regex.Replace(str, vbCrLf, "<br>")

            ' The <br> tags are inserted after the angle brackets were escaped, so they stay as
            ' real markup. Example: "a<b" + vbCrLf + "c" becomes "a&lt;b<br>c".
            Return str

        End Function

        ''' <summary>
        ''' ヘッダ/フッタのチェックを行う
        ''' </summary>
        ''' <param name="source">ヘッダ/フッタ情報</param>
        ''' <param name="Terget">プログラムキー一覧</param>
        ''' <returns>成否</returns>
        ''' <remarks>成否のみを返す</remarks>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.CHeaderFooterInf, _
                                                ByRef Terget As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKeyCollection) As Boolean
            ' The program keys in Terget are changed in place, and the Boolean reports only
            ' whether the walk finished without an exception.
            Try
                Dim keyTarget As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey

                ' A missing key collection means there is nothing to adjust, and that counts as
                ' success.
                If (Terget Is Nothing = True) Then
                    Return True
                End If

                ' Only keys whose stamp is currently enabled are checked. Keys that are already
                ' disabled keep their HeaderFooterID.
                For Each keyTarget In Terget
                    If keyTarget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = True Then
                        For Each targetHeaFoot As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' Both comparisons use String.Equals, which is ordinal and
                            ' case-sensitive. "off" or "OFF" does not disable the key, and a
                            ' Nothing HeaderFooterID on the key throws.
                            If keyTarget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(targetHeaFoot.HeaderFooterID) = True _
                            AndAlso targetHeaFoot.Enable.Equals("Off") = True Then
                                ' The key is disabled and its ID is cleared together, so no
                                ' disabled key still points at a stamp. Exit For stops the search
                                ' at the first matching stamp.
                                keyTarget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                keyTarget.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                Exit For
                            End If
                        Next
                    End If
                Next

            Catch ex As Exception
                ' An exception, for example from a Nothing PrintConfiguration or
                ' HeaderFooterStampList, returns False. Keys already changed before the failure
                ' stay changed.
                Return False
            End Try

            '成否のみを返す
            Return True
        End Function

        ''' <summary>
        ''' 小数点表記の変換を行う
        ''' </summary>
        ''' <param name="source">プログラムキー</param>
        ''' <returns>成否</returns>
        ''' <remarks>成否のみを返す</remarks>
        Private Shared Function ChgDecimalpoint(ByRef source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.CProgramKey) As Boolean
            Try

                ' These locals are aliases into source. Writing through them changes the program
                ' key itself, which is why source needs no reassignment.
                Dim script As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CScanConfiguration = Nothing
                Dim OriginalSize As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.COriginalSize = Nothing
                Dim XYZoom As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CXYZoom = Nothing
                Dim OriginalErase As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.COriginalErase = Nothing
                Dim Bind As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CBind = Nothing
                Dim DatePrint As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CTextPrintInfo = Nothing
                Dim PositionAdjust As DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address.Parameter.CPositionAdjust = Nothing
                Dim vlue As Double

                ' The ScanConfiguration, OriginalSize, Zoom, OriginalErase, Bind,
                ' PrintConfiguration and stamp parts must all be present. Reading through a
                ' Nothing part throws, and the method returns False.
                script = source.ScanConfiguration
                OriginalSize = script.OriginalSize
                ' Each value is parsed as en-US and written back in the current culture. An empty
                ' string is skipped so it stays empty instead of failing to parse.
                If OriginalSize.Dimension.X <> "" Then
                    ' Example: "12.5" becomes "12,5" when the current culture uses a comma decimal
                    ' separator. "1,234.5" parses as 1234.5 and is written back without a group
                    ' separator. Text that is not numeric throws FormatException.
                    vlue = System.Convert.ToDouble(OriginalSize.Dimension.X, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalSize.Dimension.X = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If OriginalSize.Dimension.Y <> "" Then
                    vlue = System.Convert.ToDouble(OriginalSize.Dimension.Y, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalSize.Dimension.Y = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                ' Once the conversion has started, a failure leaves earlier fields converted and
                ' later ones untouched, so the key can be left half in one format.
                OriginalSize = Nothing

                XYZoom = script.Zoom.XYZoom
                If XYZoom.X <> "" Then
                    vlue = System.Convert.ToDouble(XYZoom.X, CultureInfo.GetCultureInfo("en-Us"))
                    XYZoom.X = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If XYZoom.Y <> "" Then
                    vlue = System.Convert.ToDouble(XYZoom.Y, CultureInfo.GetCultureInfo("en-Us"))
                    XYZoom.Y = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                XYZoom = Nothing

                OriginalErase = script.OriginalErase
                If OriginalErase.Center <> "" Then
                    vlue = System.Convert.ToDouble(OriginalErase.Center, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalErase.Center = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If OriginalErase.Top <> "" Then
                    vlue = System.Convert.ToDouble(OriginalErase.Top, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalErase.Top = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If OriginalErase.Bottom <> "" Then
                    vlue = System.Convert.ToDouble(OriginalErase.Bottom, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalErase.Bottom = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If OriginalErase.Left <> "" Then
                    vlue = System.Convert.ToDouble(OriginalErase.Left, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalErase.Left = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If OriginalErase.Right <> "" Then
                    vlue = System.Convert.ToDouble(OriginalErase.Right, CultureInfo.GetCultureInfo("en-Us"))
                    OriginalErase.Right = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                OriginalErase = Nothing

                Bind = script.Bind
                If Bind.Value <> "" Then
                    vlue = System.Convert.ToDouble(Bind.Value, CultureInfo.GetCultureInfo("en-Us"))
                    Bind.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                Bind = Nothing

                ' The date, page and plain stamps each have their own PositionAdjust. The same
                ' Horizontal and Vertical conversion is applied to each in turn.
                DatePrint = source.PrintConfiguration.TextPrintInfo
                PositionAdjust = DatePrint.DateStamp.PositionAdjust
                If PositionAdjust.Horizontal.Value <> "" Then
                    vlue = System.Convert.ToDouble(PositionAdjust.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                    PositionAdjust.Horizontal.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If PositionAdjust.Vertical.Value <> "" Then
                    vlue = System.Convert.ToDouble(PositionAdjust.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                    PositionAdjust.Vertical.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                PositionAdjust = Nothing

                PositionAdjust = DatePrint.PageStamp.PositionAdjust
                If PositionAdjust.Horizontal.Value <> "" Then
                    vlue = System.Convert.ToDouble(PositionAdjust.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                    PositionAdjust.Horizontal.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If PositionAdjust.Vertical.Value <> "" Then
                    vlue = System.Convert.ToDouble(PositionAdjust.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                    PositionAdjust.Vertical.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                PositionAdjust = Nothing

                PositionAdjust = DatePrint.Stamp.PositionAdjust
                If PositionAdjust.Horizontal.Value <> "" Then
                    vlue = System.Convert.ToDouble(PositionAdjust.Horizontal.Value, CultureInfo.GetCultureInfo("en-Us"))
                    PositionAdjust.Horizontal.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                If PositionAdjust.Vertical.Value <> "" Then
                    vlue = System.Convert.ToDouble(PositionAdjust.Vertical.Value, CultureInfo.GetCultureInfo("en-Us"))
                    PositionAdjust.Vertical.Value = System.Convert.ToString(vlue, CultureInfo.CurrentCulture)
                End If
                PositionAdjust = Nothing

            Catch ex As Exception
                ' False reports a parse error or a Nothing part. The caller cannot tell which
                ' field failed or how many were already rewritten.
                Return False
            End Try
            '成否のみを返す
            Return True
        End Function

        ''' <summary>デバイス恒久設定の操作レベル設定を取得する</summary>
        ''' <param name="OperationLevelPermanentSetting">デバイス恒久設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>操作レベルのXML文字列</returns>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String
            ' The XML is assembled as text, not through the serializer. Element order here fixes
            ' the order in the message, and MessageNamespace is not written into the output.
            Dim sb As New System.Text.StringBuilder()
            sb.Append("<OperationLevel>")
            sb.Append("<ProtectCopyProgramList>")
            ' ArraySize is always written, as 0 for an empty list, so the receiver always gets the
            ' count before the items. A Nothing list throws NullReferenceException to the caller.
            sb.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString()))
            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For i As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        sb.Append("<ProtectCopyProgram>")
                        ' KeyNo and Lock are inserted with String.Format exactly as stored. No
                        ' case change or escaping is applied to them.
                        sb.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                        sb.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                        sb.Append("</ProtectCopyProgram>")
                    End With
                Next i
            End If
            sb.Append("</ProtectCopyProgramList>")
            ' The lock flags are lowercased, so "True" is sent as "true". A Nothing value throws,
            ' because this method has no Try.
            sb.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower()))
            ' AddressLock is left out entirely when IsSecurityHigh is True, not sent as an empty
            ' element.
            If IsSecurityHigh = False Then
                sb.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower()))
            End If
            sb.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower()))
            sb.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower()))
            ' Unlike the flags above, these three values are written without ToLower, so their
            ' stored case is what the message carries.
            sb.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            sb.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
            sb.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))
            sb.Append("</OperationLevel>")
            Return sb.ToString()
        End Function

        ''' <summary>Get Enable Function Information2のレスポンスメッセージをパースする<para>(GetEnableFunctionInfo2.vb対応)</para></summary>
        ''' <param name="xmlMessage">レスポンス電文</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="EnableFunctionInfo">Get Enable Function Information2の値を格納する</param>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef EnableFunctionInfo As CEnableFunctionInfo2) As Boolean
            ' LoadXml is outside any Try, so malformed response text throws to the caller instead
            ' of returning False.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsmana As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsmana.AddNamespace("m", MessageNamespace)

            ' The response root is found through the "m" prefix, so it must be in
            ' MessageNamespace. The later queries are unprefixed and look for elements with no
            ' namespace.
            If xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", xmlnsmana) Is Nothing Then
                Return False
            End If
            ' A missing DeviceSerialNumber text node makes .Value throw NullReferenceException,
            ' which reaches the caller.
            EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value
            EnableFunctionInfo.FunctionBitStatus = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()
            Dim i As Integer = 0
            ' Each loop pass builds a fresh object from the i-th FunctionCode and WaitReboot text
            ' nodes in the whole document. The "//" paths ignore xn, so the pairing works by
            ' position, and a FunctionBitStatus without one of these texts shifts or exhausts the
            ' index.
            For Each xn As XmlNode In xmlDoc.SelectNodes("//FunctionBitStatus")
                Dim val As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()
                val.FunctionCode = xn.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(i).Value
                val.WaitReboot = xn.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(i).Value
                ' Each pass replaces FunctionBitStatus with a copy of the current object, so after
                ' the loop it holds the values of the last FunctionBitStatus element. With no such
                ' elements it keeps the empty instance created above.
                EnableFunctionInfo.FunctionBitStatus = val.Copy()
                i = i + 1
            Next
            Return True
        End Function

        ''' <summary>デバイスネットワークのレスポンスメッセージをパースする<para>(PrnGetNetworkSettingInfo.vb対応)</para></summary>
        ''' <param name="xmlMessage">レスポンス電文</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">デバイスのネットワーク設定</param>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            ' LoadXml is again outside the Try, so a malformed message throws rather than
            ' returning False.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsmana As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsmana.AddNamespace("m", MessageNamespace)

            Try
                ' False here means the response has no Ieee8021x element, and DeviceNetworkSetting
                ' has not been touched yet.
                If xmlDoc.SelectSingleNode("//Ieee8021x") Is Nothing Then
                    Return False
                End If

                ' "//Enable/text()" takes the first Enable text in document order anywhere in the
                ' message, not only one under Ieee8021x. A missing value throws and ends in False.
                DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value
                ' Each optional field is assigned only when its text node exists. An absent or
                ' empty element leaves the value already in DeviceNetworkSetting unchanged instead
                ' of clearing it.
                If xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))
                End If
                If xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
                End If
                ' EapTtls/UserID and Supplicant/UserID are separate paths, so the EAP-TTLS user ID
                ' does not overwrite the supplicant's own UserID.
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
                ' LanStop has no presence check, so isNullStr receives Nothing when the message
                ' has no LanStop text. What gets stored then depends on isNullStr.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))
            Catch ex As Exception
                ' Fields assigned before an exception keep their new values, so a False result can
                ' still leave DeviceNetworkSetting partly updated.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>デバイスネットワークのレスポンスメッセージをパースする<para>(PrnGetNetworkSettingInfo.vb対応)</para></summary>
        ''' <param name="xmlMessage">レスポンス電文</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <param name="DeviceNetworkSetting">デバイスのネットワーク設定</param>
        Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef DeviceNetworkSetting As CDeviceNetworkSetting) As Boolean
            ' As with the IEEE 802.1x parser, LoadXml errors are not caught, and only later
            ' failures are turned into False.
            Dim xmlDoc As XmlDocument = New XmlDocument()
            xmlDoc.LoadXml(xmlMessage)
            Dim xmlnsmana As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlnsmana.AddNamespace("m", MessageNamespace)

            Try

                ' Without a CertificateVerificationSetting element the method returns False before
                ' any field of DeviceNetworkSetting is written.
                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting") Is Nothing Then
                    Return False
                End If
                ' This takes the Enable text of CertificateVerificationSetting. A missing value
                ' throws and ends in False.
                DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
                ' TimeOut and ServiceAddress are read only under CertificateVerificationSetting,
                ' and each is set only when its text is present.
                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If
                If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If
                ' The Proxy paths start with "//Proxy" and are not tied to
                ' CertificateVerificationSetting. The first Proxy element anywhere in the message
                ' supplies these values.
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
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>デバイスネットワーク設定のIEEE802.1x設定を取得する</summary>
        ''' <param name="target">デバイスネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>IEEE802.1x設定のXML文字列</returns>
        ''' <remarks>メーカー機差の名前空間削除処理は呼び出し元で処理する実装</remarks>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' Only the Ieee8021x member is serialized, and the result is returned without counts
            ' or renames. Any exception, including a Nothing target, gives Nothing.
            Try
                Dim strXml As String
                strXml = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
                Return strXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>デバイスネットワーク設定の証明書の検証設定を取得する</summary>
        ''' <param name="target">デバイスネットワーク設定</param>
        ''' <param name="MessageNamespace">メッセージのネームスペース</param>
        ''' <returns>証明書の検証設定のXML文字列</returns>
        ''' <remarks>メーカー機差の名前空間削除処理は呼び出し元で処理する実装</remarks>
        Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String
            ' The same applies to CertificateVerification: the serializer output is returned as it
            ' is, or Nothing if serialization throws.
            Try
                Dim strXml As String
                strXml = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
                Return strXml
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
