' Turns parts of a device's administrator settings into XML strings for messages, and edits
' program key data in place. Each Get function serializes its object through
' CXmlSerializeUtility.GetSerializedXml with the message namespace. The functions for settings
' that hold lists then load that XML into an XmlDocument, insert an ArraySize element holding the
' count of a repeated element, and return only the inner XML of a named wrapper element.
' ToSafeHtml escapes text for HTML display. CheckHeaderHooterEnable turns off program
' header/footer stamps that the administrator list has set to Off, and ChgDecimalpoint rewrites a
' program key's decimal strings from en-US parsing into the current culture's format.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v2.Library.MessageFormat


Namespace Utility
    Public Partial Class CMessageUtility

        ''' <summary>
        ''' 管理設定情報-Network-Windows Networkの項目を文字列化する
        ''' </summary>
        ''' <param name="target">CDeviceNetWorkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>Windows Network設定文字列</returns>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Dim nsManager As XmlNamespaceManager
            Dim arraySizeList As XmlNodeList
            Dim xmlStr As String
            Dim doc As New XmlDocument
            Dim appendNode As XmlElement
            Dim parent As XmlNode
            Try
                ' Only the WindowsNetwork part of the network setting is serialized. When
                ' serialization fails, GetSerializedXml returns an empty string, LoadXml then
                ' throws, and the outer Catch returns Nothing. A Nothing target ends the same way.
                xmlStr = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)

                doc.LoadXml(xmlStr)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                ' Errors inside this block are caught and ignored, so xmlStr keeps the last value
                ' assigned to it. For example, if there is no WindowsNetwork element,
                ' SelectSingleNode yields Nothing and reading InnerXml throws, so the full
                ' serialized XML is returned without the ArraySize edits.
                Try
                    ' Counts every SmbPrinter element in the document, but the ArraySize element
                    ' goes only into the parent of the first one. Example: three SmbPrinter
                    ' elements under one list element give <ArraySize>3</ArraySize> as that list's
                    ' first child, ahead of the three entries.
                    arraySizeList = doc.SelectNodes("//SmbPrinter")
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList(0).ParentNode
                        ' The new element is created with no namespace and no prefix, whatever
                        ' namespace its parent is in.
                        appendNode = doc.CreateElement("ArraySize")
                        appendNode.InnerText = arraySizeList.Count.ToString
                        ' Inserting before FirstChild makes ArraySize precede the items; the
                        ' matched parent always has at least the matched element as a child.
                        parent.InsertBefore(appendNode, parent.FirstChild)
                    End If

                    ' Same step for Server elements. It runs independently of the SmbPrinter step,
                    ' so both lists, one of them or neither may get an ArraySize.
                    arraySizeList = doc.SelectNodes("//Server")
                    If arraySizeList.Count > 0 Then
                        parent = arraySizeList(0).ParentNode
                        appendNode = doc.CreateElement("ArraySize")
                        appendNode.InnerText = arraySizeList.Count.ToString
                        parent.InsertBefore(appendNode, parent.FirstChild)
                    End If
                    ' Keeps only the children of the first WindowsNetwork element, so the result
                    ' is a fragment without that wrapper and can have several top-level elements.
                    xmlStr = doc.SelectSingleNode("//WindowsNetwork").InnerXml

                    'Winsサーバーリストの場合、ServerListに仕様が変わっているXMLにする
                    xmlStr = xmlStr.Replace("WinsServerList", "ServerList")
                Catch ex As Exception
                End Try

                ' Holds the edited fragment on success, or the unedited serialized XML when the
                ' inner block threw.
                Return xmlStr
            Catch ex As Exception
                Return Nothing
            Finally
                ' Clearing the locals frees nothing further; XmlDocument does not implement
                ' IDisposable.
                arraySizeList = Nothing
                parent = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 管理設定情報-Network-WebDAVの項目を文字列化する
        ''' </summary>
        ''' <param name="target">CDeviceNetWorkSettingオブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>WebDAV設定文字列</returns>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

            Try
                ' GetSerializedXml reports its own failures as an empty string, so unlike the
                ' WindowsNetwork method this returns "" rather than Nothing when serialization
                ' fails. Nothing comes only from an exception raised here, such as target being
                ' Nothing. The result keeps its outer element.
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)

                Return xmlStr
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' 管理設定情報-PERMANENT-ReferLicenceの項目を文字列化する
        ''' </summary>
        ''' <param name="target">CReferLicenceSettingオブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>ReferLicense設定文字列</returns>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
            Dim nsManager As XmlNamespaceManager
            Dim groupArraySizeList As XmlNodeList
            Dim xmlStr As String
            Dim doc As New XmlDocument
            Dim appendNode As XmlElement
            Dim parent As XmlNode
            Try
                ' The whole ReferLicence setting object is serialized, not one of its members.
                xmlStr = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                doc.LoadXml(xmlStr)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                Try
                    ' Every ReferLicenceGroup element is counted, and the total is inserted as
                    ' ArraySize ahead of the first group's siblings; when there are no groups, no
                    ' ArraySize is added.
                    groupArraySizeList = doc.SelectNodes("//ReferLicenceGroup")
                    If groupArraySizeList.Count > 0 Then
                        parent = groupArraySizeList(0).ParentNode
                        appendNode = doc.CreateElement("ArraySize")
                        appendNode.InnerText = groupArraySizeList.Count.ToString
                        parent.InsertBefore(appendNode, parent.FirstChild)
                    End If
                    ' Returns only the children of the first ReferLicence element. If there is
                    ' none, the exception is swallowed and the full serialized XML is returned
                    ' instead.
                    xmlStr = doc.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception
                End Try
                Return xmlStr
            Catch ex As Exception
                Return Nothing
            Finally
                groupArraySizeList = Nothing
                parent = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' 管理設定情報-PERMANENT-TSIの項目を文字列化する
        ''' </summary>
        ''' <param name="target">CTsiオブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>TSI設定文字列</returns>
        Public Shared Function GetTsi(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
            Dim nsManager As XmlNamespaceManager
            Dim groupArraySizeList As XmlNodeList
            Dim xmlStr As String
            Dim doc As New XmlDocument
            Dim appendNode As XmlElement
            Dim parent As XmlNode
            Try
                xmlStr = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                doc.LoadXml(xmlStr)
                nsManager = New XmlNamespaceManager(doc.NameTable)
                nsManager.AddNamespace("m", MessageNamespace)
                Try
                    ' Same counting as above for Tsi elements, placed in the parent of the first
                    ' Tsi.
                    groupArraySizeList = doc.SelectNodes("//Tsi")
                    If groupArraySizeList.Count > 0 Then
                        parent = groupArraySizeList(0).ParentNode
                        appendNode = doc.CreateElement("ArraySize")
                        appendNode.InnerText = groupArraySizeList.Count.ToString
                        parent.InsertBefore(appendNode, parent.FirstChild)
                    End If
                    ' Unwraps the first TsiConfiguration element; as in the other methods, a
                    ' missing element leaves the full serialized XML as the result.
                    xmlStr = doc.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception
                End Try
                Return xmlStr
            Catch ex As Exception
                Return Nothing
            Finally
                groupArraySizeList = Nothing
                parent = Nothing
                doc = Nothing
            End Try
        End Function

        ''' <summary>
        ''' PowerSetting情報
        ''' </summary>
        ''' <param name="target">Powerオブジェクト</param>
        ''' <param name="MessageNamespace">MessageNamespace</param>
        ''' <returns>Power設定文字列</returns>
        Public Shared Function GetPowerSetting(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String
            Try
                ' Returned as serialized, with no ArraySize step and no unwrapping; a
                ' serialization failure comes back as an empty string from GetSerializedXml.
                Dim xmlStr As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CPower), MessageNamespace)
                Return xmlStr
            Catch ex As Exception
                Return Nothing
            End Try
        End Function


        ''' <summary>
        ''' 特殊文字を変換する
        ''' </summary>
        ''' <param name="str">変換対象文字列</param>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' & must be escaped first. Escaping it later would escape the & in &quot;, &lt; and
            ' &gt; again, giving &amp;lt;. A Nothing argument makes Regex.Replace throw.
            str = Regex.Replace(str, "&", "&amp;")
            str = Regex.Replace(str, """", "&quot;")
            str = Regex.Replace(str, "<", "&lt;")
            str = Regex.Replace(str, ">", "&gt;")
            ' ControlChars.NewLine is CR+LF, so only that pair becomes <br>, and a lone LF or CR
            ' is left unchanged. Example: "a<b" & vbCrLf & "c" becomes "a&lt;b<br>c". Single
            ' quotes are not escaped.
            str = Regex.Replace(str, ControlChars.NewLine, "<br>")
            Return str
        End Function

        ''' <summary>
        ''' アドレス情報 Dealの表示チェック
        ''' </summary>
        ''' <param name="source">HeaderFooter情報</param>
        ''' <param name="Terget">登録者アドレス情報(Program)</param>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CHeaderFooterInf, _
                                              ByRef Terget As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKeyCollection) As Boolean
            ' Programs are changed in place, so the caller sees the edits through the collection
            ' it passed in. Returns True when Terget is Nothing or the loop finishes. Any
            ' exception returns False, and programs handled before it keep their edits.
            Try
                If Terget Is Nothing Then
                    Return True
                End If
                ' アドレス情報のProgramの有効チェック
                For Each prog As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey In Terget
                    ' Only programs whose stamp is enabled are checked against the administrator
                    ' list; programs whose stamp is already disabled are skipped.
                    If prog.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = True Then
                        ' 管理者登録 HeaderFooter情報の有効チェック
                        For Each header As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' 同じHeaderFooterIDで無効設定ならば、無効に書き換える
                            If prog.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(header.HeaderFooterID) AndAlso header.Enable.Equals("Off") Then
                                ' A match needs the same HeaderFooterID and an Enable value
                                ' exactly equal to "Off" (case-sensitive). Example: a program with
                                ' ID "2" enabled, and an admin entry with ID "2" and Enable "Off",
                                ' leaves the program's stamp disabled and its ID cleared to an
                                ' empty string.
                                prog.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                prog.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                ' Leaves the inner loop after the first match and continues with
                                ' the next program.
                                GoTo UNTIL_Add
                            End If
                        Next
                    End If
UNTIL_Add:
                Next
            Catch ex As System.Exception
                Return False
            End Try
            Return True

        End Function
        ''' <summary>
        ''' 小数点をピリオドに変換する(Decimalpointタグにカンマで返ってくるUSを吸収するため)
        ''' </summary>
        ''' <param name="source">アドレス情報</param>
        Private Shared Function ChgDecimalpoint(ByRef source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CProgramKey) As Boolean
            ' Each non-empty numeric string in the program key's scan settings and in its date,
            ' page and stamp position adjustments is parsed with en-US rules (period as decimal
            ' separator). It is then written back as formatted by the current culture. Example:
            ' "12.5" stays "12.5" when the current culture is en-US, and becomes "12,5" under a
            ' culture whose decimal separator is a comma. Empty strings are left as they are.
            Try

                With source.ScanConfiguration
                    ' 原稿サイズ
                    With .OriginalSize
                        If Not String.IsNullOrEmpty(.Dimension.X) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim Wx As Double = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            ' The round trip through Double also changes the form of the text; for
                            ' example, "10.50" is written back as "10.5".
                            .Dimension.X = Convert.ToString(Wx, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Dimension.Y) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim Wy As Double = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.Y = Convert.ToString(Wy, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                    With .Zoom.XYZoom
                        ' 拡大縮小が数値の場合
                        If Not String.IsNullOrEmpty(.X) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim Zx As Double = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .X = Convert.ToString(Zx, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Y) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim Zy As Double = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Y = Convert.ToString(Zy, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With
                    With .OriginalErase
                        If Not String.IsNullOrEmpty(.Center) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim EraceCenter As Double = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Center = Convert.ToString(EraceCenter, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Top) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim EraceTop As Double = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Top = Convert.ToString(EraceTop, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Bottom) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim EraceBottom As Double = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = Convert.ToString(EraceBottom, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Left) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim EraceLeft As Double = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Left = Convert.ToString(EraceLeft, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Right) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim EraceRight As Double = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Right = Convert.ToString(EraceRight, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With
                    ' 綴じしろ幅
                    With .Bind
                        If Not String.IsNullOrEmpty(.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim BindValue As Double = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Value = Convert.ToString(BindValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                End With

                With source.PrintConfiguration.TextPrintInfo

                    With .DateStamp.PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim HValue As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(HValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim VValue As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(VValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                    With .PageStamp.PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim HValue As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(HValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim VValue As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(VValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                    With .Stamp.PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim HValue As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(HValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            ' 文字列を小数点のある数値に変換してから文字列に戻す
                            Dim VValue As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(VValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If

                    End With

                End With

            Catch ex As System.Exception
                ' A value that does not parse, or a Nothing object reached through With, throws
                ' and ends the method with False. Fields converted before that point keep their
                ' new text.
                Return False
            End Try
            Return True

        End Function


    End Class

End Namespace
