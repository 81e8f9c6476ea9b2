' Builds outgoing XML fragments for device network and permanent admin settings, and fills
' settings objects from incoming XML responses. Most builders serialize a data object through
' CXmlSerializeUtility. Some then load the result into an XmlDocument, insert an ArraySize element
' counting repeated children, and return only the inner XML of a wrapper element, with some tag
' names rewritten. The operation-level builder writes its tags by hand instead. The parsers load a
' response string, check for an expected element, and copy text nodes into the passed object,
' leaving fields the message lacks untouched; further helpers escape text for HTML, clear program
' header/footer references to disabled entries, and convert decimal strings from en-US to the
' current culture.
Option Strict On
Option Explicit On

Imports System.Xml
Imports System.Text.RegularExpressions
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace Utility

    Partial Public Class CMessageUtility

#Region "AdminSetting¥DeviceNetwork¥3.9.1NS_PROVIDER_WINDOWS_NETWORK_SETTING_UPDATE"
        ''' <summary>
        ''' WindowsNetworkメッセージを作る
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="IsPKI">PKIの場合True</param>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WindowsNetwork(target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting _
                                                   , MessageNamespace As String _
                                                   , IsPKI As Boolean _
                                                   ) As String

            ' Holds the serialized text first, then is overwritten with the unwrapped and renamed
            ' inner XML; if the inner Try fails partway, whatever it holds at that moment is what
            ' the method returns.
            Dim CnvXmlStr As String = String.Empty

            Dim document As System.Xml.XmlDocument = New XmlDocument

            Dim nodes As XmlNodeList
            Dim node As XmlNode

            Try
                'DomにLoad
                CnvXmlStr = CXmlSerializeUtility.GetSerializedXml(target.WindowsNetwork, GetType(DataObjectV74.Device.AdminSetting.Network.CWindowsNetwork), MessageNamespace)
                ' A failure in serialization or here, such as text that is not well-formed XML,
                ' lands in the outer catch, and the method returns Nothing rather than a string.
                document.LoadXml(CnvXmlStr)

                Dim manager As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                ' Failures inside this block are swallowed, so the method still returns the latest
                ' CnvXmlStr; for example, if no WindowsNetwork element exists, SelectSingleNode
                ' returns Nothing and the InnerXml access throws. The full serialized document is
                ' then returned, including any ArraySize elements already inserted.
                Try
                    'SmbPrinter
                    nodes = document.SelectNodes("//SmbPrinter")
                    ' The count covers every SmbPrinter in the document, but the ArraySize element
                    ' goes only under the parent of the first one; with three printers under one
                    ' list, that parent gets <ArraySize>3</ArraySize> as its new first child,
                    ' ahead of the printers. With no SmbPrinter, nothing is inserted.
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode
                        Dim Indent As XmlElement = document.CreateElement("ArraySize")
                        Indent.InnerText = nodes.Count.ToString()
                        node.InsertBefore(Indent, node.FirstChild)
                    End If

                    'Server
                    nodes = document.SelectNodes("//Server")
                    ' Same step for Server elements; it runs after the SmbPrinter insertion, and
                    ' because the new element is named ArraySize it does not change the Server
                    ' count.
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode
                        Dim Indent As XmlElement = document.CreateElement("ArraySize")
                        Indent.InnerText = nodes.Count.ToString()
                        node.InsertBefore(Indent, node.FirstChild)
                    End If

                    'WindowsNetworkの内側を取得
                    CnvXmlStr = document.SelectSingleNode("//WindowsNetwork").InnerXml

                    ' InnerXml drops the WindowsNetwork tags themselves, so the result is a run of
                    ' child elements rather than a single-rooted document. The rename is a plain
                    ' text replacement over the whole string, so it changes opening and closing
                    ' tags alike, and also any text value containing the same letters.
                    CnvXmlStr = CnvXmlStr.Replace("WinsServerList", "ServerList")

                    ' Applied to the text left by the previous replacement, in this order.
                    CnvXmlStr = CnvXmlStr.Replace("SmbServerSetting", "ServerSetting")

                    ' NtlmSetting tags are renamed to SmbSetting only when IsPKI is True;
                    ' otherwise they keep their serialized name.
                    If IsPKI Then
                        CnvXmlStr = CnvXmlStr.Replace("NtlmSetting", "SmbSetting")
                    End If

                Catch ex As Exception
                    '何もしない
                End Try

                ' Reached both on success and after a swallowed inner failure.
                Return CnvXmlStr

            Catch ex As Exception
                Return Nothing
            Finally
                ' The Finally block runs after the return value has been evaluated, so clearing
                ' these locals does not affect the returned string.
                nodes = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function
#End Region

#Region "AdminSetting¥DeviceNetwork¥3.9.1NS_PROVIDER_WEBDAV_SETTING_UPDATE"
        ''' <summary>
        ''' WebDavSettingメッセージ
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting _
                                                   , ByVal MessageNamespace As String) As String
            Try
                ' Returns the serializer output for the WebDav member unchanged, with no ArraySize
                ' insertion, unwrapping or renaming; any exception, including one caused by a
                ' Nothing target, yields Nothing.
                Return CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
#End Region

#Region "AdminSetting¥NetWork¥3.9.1NS_PROVIDER_LICENSE_REFER"
        ''' <summary>
        ''' ReferLicence要素の配下を生成
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV74.Device.AdminSetting.Permanent.CReferLicenceSetting _
                                                   , ByVal MessageNamespace As String) As String

            ' Follows the same two-level pattern as the WindowsNetwork builder: serialization or
            ' load failures return Nothing, and later failures return the text built so far.
            Dim CnvXmlStr As String = String.Empty
            Dim document As System.Xml.XmlDocument = New XmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode

            Try
                'DomにLoad
                CnvXmlStr = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV74.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
                document.LoadXml(CnvXmlStr)

                Dim manager As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    'ReferLicenceGroup
                    nodes = document.SelectNodes("//ReferLicenceGroup")
                    ' Counts every ReferLicenceGroup element and inserts the count under the
                    ' parent of the first one; for two groups, <ArraySize>2</ArraySize> becomes
                    ' that parent's first child.
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode
                        Dim Indent As XmlElement = document.CreateElement("ArraySize")
                        Indent.InnerText = nodes.Count.ToString()
                        node.InsertBefore(Indent, node.FirstChild)
                    End If

                    'ReferLicenceの内側を取得
                    CnvXmlStr = document.SelectSingleNode("//ReferLicence").InnerXml
                Catch ex As Exception
                    '何もしない
                End Try
                ' If ReferLicence is absent, the inner catch leaves the full serialized XML, with
                ' any inserted ArraySize, as the return value; otherwise only the children of
                ' ReferLicence are returned.
                Return CnvXmlStr

            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function
#End Region

#Region "AdminSetting¥Permanent¥Tsi"
        ''' <summary>
        ''' TsiConfiguration要素の配下を生成
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <remarks></remarks>
        Public Shared Function GetTsi(ByVal target As DataObjectV74.Device.AdminSetting.Permanent.CTsi _
                                                   , ByVal MessageNamespace As String) As String

            Dim CnvXmlStr As String = String.Empty
            Dim document As System.Xml.XmlDocument = New XmlDocument
            Dim nodes As XmlNodeList
            Dim node As XmlNode

            Try
                'DomにLoad
                CnvXmlStr = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV74.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
                document.LoadXml(CnvXmlStr)

                Dim manager As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
                manager.AddNamespace("m", MessageNamespace)

                Try
                    'Tsi
                    nodes = document.SelectNodes("//Tsi")
                    ' Counts all elements named exactly Tsi and puts the count first under the
                    ' parent of the first match.
                    If nodes.Count > 0 Then
                        node = nodes(0).ParentNode
                        Dim Indent As XmlElement = document.CreateElement("ArraySize")
                        Indent.InnerText = nodes.Count.ToString()
                        node.InsertBefore(Indent, node.FirstChild)
                    End If

                    'TsiConfigurationの内側を取得
                    CnvXmlStr = document.SelectSingleNode("//TsiConfiguration").InnerXml
                Catch ex As Exception
                    '何もしない
                End Try
                ' Returns the children of TsiConfiguration, or the whole serialized document when
                ' that element cannot be found.
                Return CnvXmlStr

            Catch ex As Exception
                Return Nothing
            Finally
                nodes = Nothing
                node = Nothing
                document = Nothing
            End Try
        End Function
#End Region

#Region "AdminSetting¥Permanent¥Power"
        ''' <summary>
        ''' PowerSettingメッセージ
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <remarks></remarks>
        Public Shared Function GetPowerSetting(ByVal target As DataObjectV74.Device.AdminSetting.Permanent.CPower _
                                                   , ByVal MessageNamespace As String) As String
            Try
                ' Plain serialization of the whole CPower object, with Nothing returned on any
                ' exception.
                Return CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV74.Device.AdminSetting.Permanent.CPower), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
#End Region

        ''' <summary>
        ''' HTML用に文字列をエスケープする
        ''' </summary>
        ''' <param name="str"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ToSafeHtml(ByVal str As String) As String
            ' The ampersand must be replaced first. Done later, it would also turn the ampersands
            ' of the entities added below into &amp;.
            str = Regex.Replace(str, "&", "&amp;")
            ' Each pattern here is a single literal character with no regex metacharacters, so
            ' these calls act as plain substitutions; a Nothing str makes Regex.Replace throw
            ' ArgumentNullException, which this method does not catch.
            str = Regex.Replace(str, """", "&quot;")
            str = Regex.Replace(str, "<", "&lt;")
            str = Regex.Replace(str, ">", "&gt;")
            ' Only the two-character CR LF pair becomes <br>; a lone CR or LF is left as is.
            ' Running this last keeps the inserted <br> tags from being escaped into &lt;br&gt;,
            ' so "a<b" followed by CR LF and "c" gives "a&lt;b<br>c".
            str = Regex.Replace(str, vbCrLf, "<br>")
            Return str
        End Function

        ''' <summary>
        ''' 無効なヘッダー/フッターを参照しているプログラムのヘッダー/フッター設定を解除する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="Terget"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV74.Device.AdminSetting.Permanent.CHeaderFooterInf _
                                                   , ByRef Terget As DataObjectV74.Device.Address.CProgramKeyCollection) As Boolean
            Try
                ' A Nothing collection counts as nothing to clear and reports success.
                If Terget Is Nothing Then
                    Return True
                End If

                ' Only programs whose stamp is enabled are checked, each against the whole
                ' header/footer list by ID.
                For Each ProgramKey As DataObjectV74.Device.Address.CProgramKey In Terget
                    If ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                        For Each HeaderFooter As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                            ' A match needs the same HeaderFooterID and an Enable value of exactly
                            ' "Off"; String.Equals compares case-sensitively, so an entry whose
                            ' Enable is "On" or "off" leaves the program untouched.
                            If ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(HeaderFooter.HeaderFooterID) AndAlso HeaderFooter.Enable.Equals("Off") Then
                                ' The program is changed in place: its stamp is disabled and its
                                ' ID emptied, so a later call no longer sees it as enabled; Exit
                                ' For stops scanning the list once one matching entry is found.
                                ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                                ProgramKey.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                                Exit For
                            End If
                        Next
                    End If
                Next
            Catch ex As Exception
                ' Any exception, such as a program with no PrintConfiguration, returns False, but
                ' programs already cleared before it stay cleared.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' 小数値をen-Us形式から現在のカルチャの形式に変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV74.Device.Address.CProgramKey) As Boolean
            ' Each numeric string below is parsed as en-US and written back in the current
            ' culture, in place on source; with a German current culture "12.5" becomes "12,5",
            ' and under en-US the value comes back as "12.5".
            Try
                With source.ScanConfiguration
                    With .OriginalSize
                        Dim DimensionX As Double
                        ' Empty or Nothing values are skipped and left exactly as they are.
                        If Not String.IsNullOrEmpty(.Dimension.X) Then
                            ' Commas are read as en-US group separators, so "1,234.5" parses to
                            ' 1234.5 and, in a German culture, is written back as "1234,5". A
                            ' string that cannot be parsed, such as "abc", throws and ends the
                            ' method with False, and fields converted before it stay changed.
                            DimensionX = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.X = Convert.ToString(DimensionX, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim DimensionY As Double
                        If Not String.IsNullOrEmpty(.Dimension.Y) Then
                            DimensionY = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Dimension.Y = Convert.ToString(DimensionY, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    ' Zoom ratios go through the same parse-and-format step as the dimensions
                    ' above.
                    With .Zoom.XYZoom
                        Dim ZoomX As Double
                        If Not String.IsNullOrEmpty(.X) Then
                            ZoomX = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .X = Convert.ToString(ZoomX, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim ZoomY As Double
                        If Not String.IsNullOrEmpty(.Y) Then
                            ZoomY = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Y = Convert.ToString(ZoomY, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    ' The five erase widths are each converted independently, and an empty one
                    ' does not stop the others.
                    With .OriginalErase
                        Dim EraseCenter As Double
                        If Not String.IsNullOrEmpty(.Center) Then
                            EraseCenter = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Center = Convert.ToString(EraseCenter, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim EraseTop As Double
                        If Not String.IsNullOrEmpty(.Top) Then
                            EraseTop = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Top = Convert.ToString(EraseTop, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim EraseBottom As Double
                        If Not String.IsNullOrEmpty(.Bottom) Then
                            EraseBottom = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Bottom = Convert.ToString(EraseBottom, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim EraseLeft As Double
                        If Not String.IsNullOrEmpty(.Left) Then
                            EraseLeft = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Left = Convert.ToString(EraseLeft, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim EraseRight As Double
                        If Not String.IsNullOrEmpty(.Right) Then
                            EraseRight = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Right = Convert.ToString(EraseRight, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    ' The binding margin is a single value converted the same way.
                    With .Bind
                        Dim BindValue As Double
                        If Not String.IsNullOrEmpty(.Value) Then
                            BindValue = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Value = Convert.ToString(BindValue, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                End With

                ' Date, page and general stamp positions on the print side follow the same rule,
                ' horizontal first and then vertical for each.
                With source.PrintConfiguration.TextPrintInfo
                    With .DateStamp.PositionAdjust
                        Dim DateHorizontal As Double
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            DateHorizontal = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(DateHorizontal, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim DateVertical As Double
                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            DateVertical = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(DateVertical, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    With .PageStamp.PositionAdjust
                        Dim PageHorizontal As Double
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            PageHorizontal = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(PageHorizontal, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        Dim PageVertical As Double
                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            PageVertical = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(PageVertical, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With

                    With .Stamp.PositionAdjust
                        If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                            Dim StampHorizontal As Double = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Horizontal.Value = Convert.ToString(StampHorizontal, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                        If Not String.IsNullOrEmpty(.Vertical.Value) Then
                            Dim StampVertical As Double = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                            .Vertical.Value = Convert.ToString(StampVertical, System.Globalization.CultureInfo.CurrentCulture)
                        End If
                    End With
                End With
            Catch ex As Exception
                Return False
            End Try
            ' True only when every non-empty field was converted without an exception.
            Return True
        End Function

#Region "AdminSetting¥Permanent¥3.9.1NS_PROVIDER_PROTECT_STATUS_OPERATION_LEVEL_SETTING_UPDATE"
        ''' <summary>
        ''' 操作レベルのみのAdminメッセージを作成
        ''' </summary>
        ''' <param name="OperationLevelPermanentSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DataObjectV74.Device.AdminSetting.Permanent.COperationLevel, ByVal IsSecurityHigh As Boolean, ByVal DeviceInfo As DataObjectV74.CDevice) As String

            ' The fragment is built as raw text in a fixed element order, and the element order
            ' written here is the order sent. There is no Try block, so a Nothing list or setting
            ' value makes an exception reach the caller.
            Dim Result As New System.Text.StringBuilder

            Const OperationLevel As String = "<OperationLevel>"
            Const OperationLevelEnd As String = "</OperationLevel>"
            Const ProtectCopyProgramListStart As String = "<ProtectCopyProgramList>"
            Const ProtectCopyProgramListEnd As String = "</ProtectCopyProgramList>"
            Const ProtectCopyProgramStart As String = "<ProtectCopyProgram>"
            Const ProtectCopyProgramEnd As String = "</ProtectCopyProgram>"

            Result.Append(OperationLevel)

            Result.Append(ProtectCopyProgramListStart)
            ' ArraySize is always written, as <ArraySize>0</ArraySize> for an empty list; with two
            ' entries it reads 2 and is followed by two ProtectCopyProgram elements.
            Result.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))

            If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
                For i As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                    With OperationLevelPermanentSetting.ProtectCopyProgramList
                        '配列をループしてXML解析
                        Result.Append(ProtectCopyProgramStart)
                        ' KeyNo and Lock are written as stored, without the lower-casing applied
                        ' to the lock flags below.
                        Result.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                        Result.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                        Result.Append(ProtectCopyProgramEnd)
                    End With
                Next
            End If
            Result.Append(ProtectCopyProgramListEnd)

            ' ToLower is applied, so a stored "On" is sent as "on"; a Nothing value throws here.
            Result.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower()))

            ' OverlayLock is left out for Sparrow 1/2 SFP, Sparrow 2 AIO and Deneb devices.
            If (DeviceInfo.IsSparrow_1_2_SFP_Device = False) And (DeviceInfo.IsSparrow_2_AIO_Device = False) AndAlso (DeviceInfo.IsDenebDevice = False) Then
                Result.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower()))
            End If
            '----- topスパロウでのAdressLock項目非表示の変更 START -----
            If (DeviceInfo.IsSparrow_1_2_SFP_Device = False) And (DeviceInfo.IsSparrow_2_AIO_Device = False) AndAlso (IsSecurityHigh = False) Then
                ' AddressLock is written only for devices that are neither Sparrow type, and only
                ' when IsSecurityHigh is False.
                Result.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower()))
            End If
            '----- topスパロウでのAdressLock項目非表示の変更 END -----

            Result.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower()))

            ' DeleteJobLock and PriorityJobChangeLock are sent for every device, both lower-cased.
            Result.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower()))

            ' FromAddressLock2 depends only on the two Sparrow checks, not on the security level,
            ' and its value is not lower-cased.
            If (DeviceInfo.IsSparrow_1_2_SFP_Device = False) AndAlso (DeviceInfo.IsSparrow_2_AIO_Device = False) Then
                Result.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
            End If

            ' Sent for every device and written as stored.
            Result.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))

            ' ProgramFunctionByUser uses the same device condition as FromAddressLock2.
            If (DeviceInfo.IsSparrow_1_2_SFP_Device = False) And (DeviceInfo.IsSparrow_2_AIO_Device = False) Then
                Result.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))
            End If

            Result.Append(OperationLevelEnd)

            ' Returns the whole OperationLevel element with its own wrapper tags, unlike the
            ' serializer-based builders that strip the wrapper.
            Return Result.ToString

        End Function
#End Region

        ''' <summary>
        ''' AppResGetEnableFunctionInfo2メッセージを解析して設定する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="EnableFunctionInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String _
                                                   , ByVal MessageNamespace As String _
                                                   , ByRef EnableFunctionInfo As DataObjectV74.Device.AdminInfo.CEnableFunctionInfo2) As Boolean

            Dim document As System.Xml.XmlDocument = New XmlDocument
            ' LoadXml is outside any Try, so XML that is not well-formed throws to the caller
            ' instead of returning False.
            document.LoadXml(xmlMessage)

            Dim manager As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
            manager.AddNamespace("m", MessageNamespace)

            Dim Index As Integer
            Dim FunctionBitStatus As DataObjectV74.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

            ' The response element is looked up with the m prefix, so it must be in
            ' MessageNamespace; the unprefixed child paths below match only elements in no
            ' namespace, as XPath treats unprefixed names.
            If document.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", manager) Is Nothing Then
                Return False
            Else
                ' The first DeviceSerialNumber text in the document is taken; if there is none,
                ' Value is read from Nothing and the exception reaches the caller.
                EnableFunctionInfo.DeviceSerialNumber = document.SelectSingleNode("//DeviceSerialNumber/text()").Value
                EnableFunctionInfo.FunctionBitStatus = New DataObjectV74.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

                ' Index counts the FunctionBitStatus elements visited so far and picks the
                ' matching child text on each pass.
                Index = 0
                For Each FunctionNode As XmlNode In document.SelectNodes("//FunctionBitStatus")
                    FunctionBitStatus = New DataObjectV74.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
                    ' The path starts with //, so it searches the whole document, not just
                    ' FunctionNode; Item(Index) picks the Index-th FunctionCode overall, which
                    ' lines up only when each FunctionBitStatus has exactly one FunctionCode and
                    ' one WaitReboot. On the second pass Index is 1 and the second FunctionCode in
                    ' document order is read; an index past the end gives Nothing, and reading
                    ' Value throws.
                    FunctionBitStatus.FunctionCode = FunctionNode.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(Index).Value
                    FunctionBitStatus.WaitReboot = FunctionNode.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(Index).Value
                    EnableFunctionInfo.FunctionBitStatus = FunctionBitStatus.Copy()
                    Index += 1
                Next

                ' True means only that the response element was found, not how many statuses were
                ' read.
                Return True
            End If
        End Function

        ''' <summary>
        ''' Ieee8021x設定メッセージを解析して設定する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String _
                                                   , ByVal MessageNamespace As String _
                                                   , ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim document As System.Xml.XmlDocument = New XmlDocument
            ' Parsing happens before the Try, so XML that is not well-formed throws to the caller;
            ' errors after the check below return False instead.
            document.LoadXml(xmlMessage)

            Dim manager As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
            manager.AddNamespace("m", MessageNamespace)

            Try
                ' The Ieee8021x element may appear anywhere in the message.
                If document.SelectSingleNode("//Ieee8021x") Is Nothing Then
                    Return False
                End If

                ' //Enable matches the first Enable element in document order under any parent;
                ' with none, Value is read from Nothing, and the method returns False.
                DeviceNetworkSetting.Ieee8021x.Enable = document.SelectSingleNode("//Enable/text()").Value

                ' Each optional field is assigned only when its text node exists, so a missing or
                ' empty element leaves the value already in DeviceNetworkSetting unchanged.
                If document.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(document.SelectSingleNode("//Supplicant/UserID/text()"))
                End If
                If document.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(document.SelectSingleNode("//Supplicant/Password/text()"))
                End If
                If document.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(document.SelectSingleNode("//Supplicant/EapType/text()"))
                End If
                ' EapTtls fields are matched by the EapTtls parent name alone, wherever that
                ' element sits.
                If document.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(document.SelectSingleNode("//EapTtls/UserID/text()"))
                End If
                If document.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(document.SelectSingleNode("//EapTtls/Protocol/text()"))
                End If
                If document.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(document.SelectSingleNode("//Supplicant/ServerID/text()"))
                End If
                ' ClientCertificate is likewise matched by its parent name anywhere in the
                ' message.
                If document.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(document.SelectSingleNode("//ClientCertificate/Enable/text()"))
                End If
                If document.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(document.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
                End If
                ' ServerCertificate fields follow the same presence rule, matched by the
                ' ServerCertificate parent wherever it appears.
                If document.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(document.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
                End If
                If document.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(document.SelectSingleNode("//ServerCertificate/CN/text()"))
                End If
                If document.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                    DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(document.SelectSingleNode("//ServerCertificate/Chain/text()"))
                End If

                ' LanStop has no presence check, so isNullStr receives Nothing when the element or
                ' its text is missing, and its handling of that case decides the stored value.
                DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(document.SelectSingleNode("//LanStop/text()"))

                Return True
            Catch ex As Exception
                ' Fields assigned before a failure keep their new values, because the object is
                ' changed in place.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 証明書検証設定メッセージを解析して設定する
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="DeviceNetworkSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String _
                                                   , ByVal MessageNamespace As String _
                                                   , ByRef DeviceNetworkSetting As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting) As Boolean

            Dim document As System.Xml.XmlDocument = New XmlDocument
            ' As in the 802.1X parser, XML that is not well-formed throws here before the Try is
            ' entered.
            document.LoadXml(xmlMessage)

            Dim manager As XmlNamespaceManager = New XmlNamespaceManager(document.NameTable)
            manager.AddNamespace("m", MessageNamespace)

            Try
                ' The element may appear anywhere in the message; returning False here leaves
                ' DeviceNetworkSetting unchanged.
                If document.SelectSingleNode("//CertificateVerificationSetting") Is Nothing Then
                    Return False
                End If

                ' This takes the Enable element of CertificateVerificationSetting; a missing one
                ' ends in the catch below with False.
                DeviceNetworkSetting.CertificateVerification.Enable = document.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value

                ' Text nodes that are present overwrite the stored values; absent or empty ones
                ' keep the values already set.
                If document.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(document.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
                End If
                If document.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(document.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
                End If
                ' Proxy paths are not anchored under CertificateVerificationSetting, so the first
                ' Proxy element anywhere in the message supplies these values.
                If document.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(document.SelectSingleNode("//Proxy/ServerAddress/text()"))
                End If
                If document.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(document.SelectSingleNode("//Proxy/PortNo/text()"))
                End If
                If document.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(document.SelectSingleNode("//Proxy/UserName/text()"))
                End If
                If document.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(document.SelectSingleNode("//Proxy/Password/text()"))
                End If
                If document.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                    DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(document.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
                End If

                ' Any fields set before an exception stay set even when the catch below returns
                ' False.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Ieee8021xSettingメッセージ
        ''' </summary>
        ''' <param name="target"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <remarks></remarks>
        Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DataObjectV74.Device.AdminSetting.CDeviceNetworkSetting _
                                                   , ByVal MessageNamespace As String) As String
            Try
                ' Serializes only the Ieee8021x member and returns the result as produced, with
                ' its own root element and no ArraySize insertion; Nothing is returned on any
                ' exception.
                Return CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DataObjectV74.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

    End Class

End Namespace
