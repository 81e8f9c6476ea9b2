' Converts between the device's permanent and network setting objects and the XML messages
' exchanged with the device, and holds a few helper routines. The Get methods serialize an object
' through CXmlSerializeUtility.GetSerializedXml and return Nothing on failure. The ReferLicence
' and Tsi variants reload that output to insert an ArraySize count and then strip the wrapper
' element. The OperationLevel message is assembled by hand. The Set methods parse a device
' response and copy its values into a ByRef object, returning False when the expected root is
' missing. Every method is Shared and keeps no state between calls, so they can be called in any
' order.
Option Strict Off
Option Explicit On

Imports System.Xml
Imports System.Text
Imports System.Text.RegularExpressions

Imports System.Globalization

Imports DRADEVIO.bt.psa.v4.DataObjectV65

Namespace Utility
''' <summary>
''' メッセージユーティル
''' </summary>
''' <remarks></remarks>
Partial Public Class CMessageUtility

    ''' <summary>
    ''' [XML]入力機器設定の設定XMLの生成を行う(web dav)
    ''' </summary>
    ''' <param name="target">設定XMLの生成元のCExternalDeviceSettingオブジェクト</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>生成した設定XML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_WebDav(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        ' Only the WebDav member of the network setting is serialized, with its layout fixed by
        ' CWebDavSetting. Any exception, including one from a Nothing target, returns Nothing
        ' instead of reaching the caller.
        Try
            Dim WebDav As String
            WebDav = CXmlSerializeUtility.GetSerializedXml(target.WebDav, GetType(DataObjectV65.Device.AdminSetting.Network.CWebDavSetting), MessageNamespace)
            Return WebDav

        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' [XML]シリアル番号の再生XMLを生成する
    ''' </summary>
    ''' <param name="target">対象オブジェクト(CReferLicenceSetting)</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>再生XML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDevicePermanentSetting_ReferLicence(ByVal target As DataObjectV65.Device.AdminSetting.Permanent.CReferLicenceSetting, ByVal MessageNamespace As String) As String
        ' The serialized object is reloaded as a DOM so an ArraySize element can be put ahead of
        ' the repeated groups before the wrapper is removed. For example, with three
        ' ReferLicenceGroup elements their parent gets <ArraySize>3</ArraySize> as its first
        ' child, and the result is the inner XML of ReferLicence, meaning its children without the
        ' ReferLicence tag itself.
        Dim xml As XmlDocument
        Dim xmlGroupsList As XmlNodeList
        Dim xmlNameSpaceMgr As XmlNamespaceManager
        Dim xmlGroupRoot As XmlNode
        Dim xmlSizeElem As XmlElement
        Dim ret As String
        xml = New XmlDocument
        Try
            ret = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV65.Device.AdminSetting.Permanent.CReferLicenceSetting), MessageNamespace)
            ' A serialization or parse failure here goes to the outer Catch, and the method
            ' returns Nothing.
            xml.LoadXml(ret)
            xmlNameSpaceMgr = New XmlNamespaceManager(xml.NameTable)
            xmlNameSpaceMgr.AddNamespace("m", MessageNamespace)
            ' A failure inside this block is swallowed, and ret keeps the full serialized text
            ' from above, still wrapped and without ArraySize. For instance, when no ReferLicence
            ' element exists, SelectSingleNode returns Nothing and reading InnerXml throws.
            Try
                ' The unprefixed path matches ReferLicenceGroup elements in no namespace at any
                ' depth. The count covers every match in the document, but ArraySize goes only
                ' under the parent of the first match.
                xmlGroupsList = xml.SelectNodes("//ReferLicenceGroup")
                ' With zero groups no ArraySize element is added at all, rather than one holding
                ' 0.
                If xmlGroupsList.Count > 0 Then
                    xmlGroupRoot = xmlGroupsList.Item(0).ParentNode
                    xmlSizeElem = xml.CreateElement("ArraySize")
                    xmlSizeElem.InnerText = xmlGroupsList.Count.ToString
                    ' Inserting before the first child puts ArraySize ahead of every existing
                    ' child, so the count precedes the groups it describes.
                    xmlGroupRoot.InsertBefore(xmlSizeElem, xmlGroupRoot.FirstChild)
                End If
                ' InnerXml is read after the insertion, so the returned text includes the new
                ' ArraySize element.
                ret = xml.SelectSingleNode("//ReferLicence").InnerXml
            Catch ex As Exception
            End Try
            Return ret
        Catch ex As Exception
            Return Nothing
        Finally
            xmlGroupsList = Nothing
            xmlGroupRoot = Nothing
            xml = Nothing
        End Try
    End Function
    ''' <summary>
    ''' [XML]TSI送信の再生XMLを生成する
    ''' </summary>
    ''' <param name="target">対象オブジェクト(CTsi)</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>再生XML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsi(ByVal target As DataObjectV65.Device.AdminSetting.Permanent.CTsi, ByVal MessageNamespace As String) As String
        ' Follows the same steps as the ReferLicence method. Each Tsi element is counted, an
        ' ArraySize with that count becomes the first child of the first Tsi's parent, and the
        ' inner XML of TsiConfiguration is returned. For example, two Tsi entries give a parent
        ' whose first child is <ArraySize>2</ArraySize>.
        Dim xml As XmlDocument
        Dim xmlGroupsList As XmlNodeList
        Dim xmlNameSpaceMgr As XmlNamespaceManager
        Dim xmlGroupRoot As XmlNode
        Dim xmlSizeElem As XmlElement
        Dim ret As String
        xml = New XmlDocument
        Try
            ret = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV65.Device.AdminSetting.Permanent.CTsi), MessageNamespace)
            xml.LoadXml(ret)
            xmlNameSpaceMgr = New XmlNamespaceManager(xml.NameTable)
            xmlNameSpaceMgr.AddNamespace("m", MessageNamespace)
            Try
                xmlGroupsList = xml.SelectNodes("//Tsi")
                If xmlGroupsList.Count > 0 Then
                    xmlGroupRoot = xmlGroupsList.Item(0).ParentNode
                    xmlSizeElem = xml.CreateElement("ArraySize")
                    xmlSizeElem.InnerText = xmlGroupsList.Count.ToString
                    xmlGroupRoot.InsertBefore(xmlSizeElem, xmlGroupRoot.FirstChild)
                End If
                ' If TsiConfiguration is absent, reading InnerXml on Nothing throws. The inner
                ' Catch swallows it, and the full serialized text without ArraySize is returned.
                ret = xml.SelectSingleNode("//TsiConfiguration").InnerXml
            Catch ex As Exception
            End Try
            Return ret
        Catch ex As Exception
            Return Nothing
        Finally
            xmlGroupsList = Nothing
            xmlGroupRoot = Nothing
            xml = Nothing
        End Try
    End Function
    ''' <summary>
    ''' [XML]インプリンタの設定XMLの生成を行う
    ''' </summary>
    ''' <param name="target">設定XMLの生成元のCPowerオブジェクト</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>生成した設定XML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPowerSetting(ByVal target As DataObjectV65.Device.AdminSetting.Permanent.CPower, ByVal MessageNamespace As String) As String

        ' Serializes the whole CPower object rather than one member of it, and returns Nothing on
        ' any exception.
        Try
            Dim PermanentXml As String
            PermanentXml = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV65.Device.AdminSetting.Permanent.CPower), MessageNamespace)
            Return PermanentXml

        Catch ex As Exception
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' [コンバートユーティル]HTMLセーフメッセージへのコンバート
    ''' </summary>
    ''' <param name="str">対象テキスト</param>
    ''' <returns>コンバートしたテキスト</returns>
    ''' <remarks>
    ''' 以下の循環参照を避けるためにConvertUtilityから移動してきました。
    ''' CMessageUtility->CNetworkTransferOptions->CConvertUtility->CMessageUtility
    ''' </remarks>
    Public Shared Function ToSafeHtml(ByVal str As String) As String
        'すべてのアンパサンド(&)を"&amp;"に変換
        str = Regex.Replace(str, "&", "&amp;")
        'すべてのダブルクォート(")を"&quot;"に変換
        str = Regex.Replace(str, """", "&quot;")
        'すべての半角小なり記号(<)を"&lt;"に変換
        str = Regex.Replace(str, "<", "&lt;")
        'すべての半角大なり記号(>)を"&gt;"に変換
        str = Regex.Replace(str, ">", "&gt;")

        '改行コードをbrタグに変換
        str = Regex.Replace(str, vbCrLf, "<br>")

        ' The ampersand is replaced first so that the entities added by the later steps are not
        ' escaped a second time. The <br> tags are added last so they survive the < and >
        ' escaping. For example, "a<b" + CR LF + "c" becomes "a&lt;b<br>c". Only CR LF pairs are
        ' converted; a lone LF is left as it is.
        Return str

    End Function
    ''' <summary>
    ''' [XML]プログラムキーでのHeader/Hooterの有効判定
    ''' </summary>
    ''' <param name="source">Hooter/Hooter判定の為の現在設定値</param>
    ''' <param name="Terget">各種プログラムキー変数</param>
    ''' <returns>判定がされた場合はTrue/失敗場合はFalse</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckHeaderHooterEnable(ByVal source As DataObjectV65.Device.AdminSetting.Permanent.CHeaderFooterInf, _
                                                    ByRef Terget As DataObjectV65.Device.Address.CProgramKeyCollection _
                                                    ) As Boolean
        ' Switches off the header/footer stamp of each program key whose stamp ID points at an
        ' entry that the current settings have set to Off. The edits are made on the items of the
        ' passed collection, so the caller sees them.
        Try

            ' A Nothing collection is treated as nothing to check and counts as success.
            If Terget Is Nothing Then Return True
            For i = 0 To Terget.Count - 1
                ' Only keys whose stamp is enabled are compared, so a disabled key is never looked
                ' up in the source list.
                If Terget.Item(i).PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then
                    For j = 0 To source.HeaderFooterStampList.Count - 1
                        ' A match needs both the same HeaderFooterID and an Enable value equal to
                        ' "Off". Equals is case-sensitive, so "off" leaves the key untouched.
                        ' Example: a key with ID "2" and a source entry with ID "2" and Enable
                        ' "Off" ends with IsEnable False and an empty ID.
                        If Terget.Item(i).PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals( _
                            source.HeaderFooterStampList.Item(j).HeaderFooterID) AndAlso _
                           source.HeaderFooterStampList.Item(j).Enable.Equals("Off") Then
                            Terget.Item(i).PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                            Terget.Item(i).PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                            ' Exit For leaves only the inner loop, so the next program key is
                            ' still checked. Source entries after the first match are not
                            ' examined.
                            Exit For
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            ' An exception part-way, such as a key without PrintConfiguration, returns False. Keys
            ' processed before it keep their changes.
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' [Decimal変換]小数点を数値にコンバートする
    ''' </summary>
    ''' <param name="source">プログラムキー数</param>
    ''' <remarks></remarks>
    Private Shared Function ChgDecimalpoint(ByRef source As DataObjectV65.Device.Address.CProgramKey) As Boolean
        ' Rewrites the decimal strings of one program key in place, from en-US form into the
        ' current culture's form. Each value is parsed with en-US rules, where the period is the
        ' decimal separator, and written back with CultureInfo.CurrentCulture. For example, "12.5"
        ' becomes "12,5" under a culture that uses a comma and stays "12.5" under en-US. Nothing
        ' or empty strings are skipped.
        Try
            '-------------------------------------------------------------------------
            '［001）スキャン設定］
            '-------------------------------------------------------------------------
            With source.ScanConfiguration
                '［原稿サイズ設定］
                With .OriginalSize
                    If Not String.IsNullOrEmpty(.Dimension.X) Then
                        Dim a_dX As Double = Convert.ToDouble(.Dimension.X, CultureInfo.GetCultureInfo("en-US"))
                        ' Going through Double normalizes the text as well as the separator:
                        ' "12.50" comes back as "12.5", because the default numeric format drops
                        ' trailing zeros.
                        .Dimension.X = Convert.ToString(a_dX, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Dimension.Y) Then
                        Dim a_dY As Double = Convert.ToDouble(.Dimension.Y, CultureInfo.GetCultureInfo("en-US"))
                        .Dimension.Y = Convert.ToString(a_dY, CultureInfo.CurrentCulture)
                    End If
                End With
                '［倍率設定］
                With .Zoom.XYZoom
                    If Not String.IsNullOrEmpty(.X) Then
                        Dim a_dX As Double = Convert.ToDouble(.X, CultureInfo.GetCultureInfo("en-US"))
                        .X = Convert.ToString(a_dX, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Y) Then
                        Dim a_dY As Double = Convert.ToDouble(.Y, CultureInfo.GetCultureInfo("en-US"))
                        .Y = Convert.ToString(a_dY, CultureInfo.CurrentCulture)
                    End If
                End With
                '［原稿消し設定］
                With .OriginalErase
                    If Not String.IsNullOrEmpty(.Center) Then
                        Dim a_dCenter As Double = Convert.ToDouble(.Center, CultureInfo.GetCultureInfo("en-US"))
                        .Center = Convert.ToString(a_dCenter, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Top) Then
                        Dim a_dTop As Double = Convert.ToDouble(.Top, CultureInfo.GetCultureInfo("en-US"))
                        .Top = Convert.ToString(a_dTop, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Bottom) Then
                        Dim a_dBottom As Double = Convert.ToDouble(.Bottom, CultureInfo.GetCultureInfo("en-US"))
                        .Bottom = Convert.ToString(a_dBottom, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Left) Then
                        Dim a_dLeft As Double = Convert.ToDouble(.Left, CultureInfo.GetCultureInfo("en-US"))
                        .Left = Convert.ToString(a_dLeft, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Right) Then
                        Dim a_dRight As Double = Convert.ToDouble(.Right, CultureInfo.GetCultureInfo("en-US"))
                        .Right = Convert.ToString(a_dRight, CultureInfo.CurrentCulture)
                    End If
                End With
                '［製本設定］
                With .Bind
                    If Not String.IsNullOrEmpty(.Value) Then
                        Dim a_dValue As Double = Convert.ToDouble(.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Value = Convert.ToString(a_dValue, CultureInfo.CurrentCulture)
                    End If
                End With
            End With

            '-------------------------------------------------------------------------
            '［002）プリント設定］
            '-------------------------------------------------------------------------
            With source.PrintConfiguration.TextPrintInfo
                '［DateStampが設定されている場合］
                With .DateStamp.PositionAdjust
                    ' Only the Value of each Horizontal and Vertical adjustment is converted. The
                    ' DateStamp, PageStamp and Stamp objects must exist even when no stamp is set;
                    ' otherwise the member access throws and the method returns False.
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        Dim a_dHorizontal As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Horizontal.Value = Convert.ToString(a_dHorizontal, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        Dim a_dVertical As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Vertical.Value = Convert.ToString(a_dVertical, CultureInfo.CurrentCulture)
                    End If
                End With
                '［PageStampが設定されている場合］
                With .PageStamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        Dim a_dHorizontal As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Horizontal.Value = Convert.ToString(a_dHorizontal, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        Dim a_dVertical As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Vertical.Value = Convert.ToString(a_dVertical, CultureInfo.CurrentCulture)
                    End If
                End With
                '［Stampが設定されている場合］
                With .Stamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        Dim a_dHorizontal As Double = Convert.ToDouble(.Horizontal.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Horizontal.Value = Convert.ToString(a_dHorizontal, CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        Dim a_dVertical As Double = Convert.ToDouble(.Vertical.Value, CultureInfo.GetCultureInfo("en-US"))
                        .Vertical.Value = Convert.ToString(a_dVertical, CultureInfo.CurrentCulture)
                    End If
                End With
            End With

        Catch ex As Exception
            ' Text that does not parse as a number under en-US rules, or a missing sub-object,
            ' returns False. Fields converted before the failure stay converted, so the key can
            ' end up holding a mix of both forms.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' [XML]操作レベル制限の設定XMLの生成を行う
    ''' </summary>
    ''' <param name="OperationLevelPermanentSetting">設定XMLの生成元のCOperationLevelオブジェクト</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>生成した設定XML</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DataObjectV65.Device.AdminSetting.Permanent.COperationLevel, ByVal MessageNamespace As String, ByVal IsSecurityHigh As Boolean) As String

        ' Builds the OperationLevel XML by string concatenation, so the element order written here
        ' is the order sent. There is no Try, so a Nothing list or a Nothing lock flag raises an
        ' exception to the caller.
        Dim ReturnXml As New StringBuilder
        ReturnXml.Append("<OperationLevel>")
        ReturnXml.Append("<ProtectCopyProgramList>")
        ' ArraySize is written before the entries even for an empty list. An empty list therefore
        ' yields <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>.
        ReturnXml.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString))
        If Not OperationLevelPermanentSetting.ProtectCopyProgramList.Count <= 0 Then
            For i As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                With OperationLevelPermanentSetting.ProtectCopyProgramList
                    ReturnXml.Append("<ProtectCopyProgram>")
                    ReturnXml.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(i).KeyNo))
                    ReturnXml.Append(String.Format("<Lock>{0}</Lock>", .Item(i).Lock))
                    ReturnXml.Append("</ProtectCopyProgram>")
                End With
            Next
        End If
        ReturnXml.Append("</ProtectCopyProgramList>")
        ' These lock flags are lowercased, so "True" is sent as "true". Calling ToLower on a
        ' Nothing flag throws.
        ReturnXml.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower))
        ReturnXml.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower))
        ' When IsSecurityHigh is True, the AddressLock element is left out entirely rather than
        ' sent with a value.
        If IsSecurityHigh = False Then
            ReturnXml.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower))
        End If
        ReturnXml.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower))
        ReturnXml.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower))
        '2011/03/08追記 c8->c60
        ReturnXml.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
        ' This value, like FromAddressLock2 before it and ProgramFunctionByUser after it, is
        ' written exactly as held, without the lowercasing used for the locks above.
        ReturnXml.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))
        ReturnXml.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))
        ReturnXml.Append("</OperationLevel>")
        Return ReturnXml.ToString
    End Function

    ''' <summary>
    ''' [XML]機能制限設定情報に情報をセットする
    ''' </summary>
    ''' <param name="xmlMessage">デバイスのレスポンスであるところのXML</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <param name="EnableFunctionInfo">改定済み機能制限設定情報</param>
    ''' <returns>成否</returns>
    ''' <remarks></remarks>

    Public Shared Function SetEnableFunctionInfo2(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                            ByRef EnableFunctionInfo As DataObjectV65.Device.AdminInfo.CEnableFunctionInfo2) As Boolean
        ' Reads a device response into the ByRef CEnableFunctionInfo2. LoadXml runs outside any
        ' Try, so malformed XML throws to the caller. Only a missing root element returns False.
        Dim i As Integer
        Dim xml As XmlDocument
        Dim xmlNameSpaceMgr As XmlNamespaceManager

        xml = New XmlDocument
        xml.LoadXml(xmlMessage)
        xmlNameSpaceMgr = New XmlNamespaceManager(xml.NameTable)
        xmlNameSpaceMgr.AddNamespace("m", MessageNamespace)

        '応答の基本階層（ルート）が取得不可だと復帰
        Dim xmlElem As XmlNode
        ' This is the only lookup that uses the m prefix, so the root must be in MessageNamespace.
        ' The later unprefixed paths match only elements in no namespace.
        xmlElem = xml.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", xmlNameSpaceMgr)

        If xmlElem Is Nothing Then
            Return False
        End If
        ' The first DeviceSerialNumber text in the document is taken. If there is none, .Value on
        ' Nothing throws, and the exception reaches the caller.
        EnableFunctionInfo.DeviceSerialNumber = xml.SelectSingleNode("//DeviceSerialNumber/text()").Value
        '不許可のみ取得なので該当件数でも対処する
        Dim FunctionBitStatus As DataObjectV65.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

        ' The property gets a fresh object first, so a response with no FunctionBitStatus elements
        ' still replaces whatever value was there before the call.
        EnableFunctionInfo.FunctionBitStatus = New DataObjectV65.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()

        i = 0
        ' i counts FunctionBitStatus elements in document order and serves as the index into the
        ' document-wide text lists below.
        For Each n As XmlNode In xml.SelectNodes("//FunctionBitStatus")
            FunctionBitStatus = New DataObjectV65.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus()
            ' Although the query is made on n, the leading // searches the whole document, so
            ' Item(i) takes the i-th FunctionCode text across all entries. This pairs each code
            ' with its own entry only when every entry has exactly one FunctionCode and one
            ' WaitReboot text. With fewer text nodes than entries, Item(i) returns Nothing and
            ' .Value throws.
            FunctionBitStatus.FunctionCode = n.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(i).Value
            FunctionBitStatus.WaitReboot = n.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(i).Value
            EnableFunctionInfo.FunctionBitStatus = FunctionBitStatus.Copy
            i = i + 1
        Next

        Return True
    End Function

    ''' <summary>
    ''' Ieee8021x設定が有効ならtrueを返す
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetIeee8021xSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                        ByRef DeviceNetworkSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting _
                                        ) As Boolean
        ' Copies the IEEE 802.1X values of a device response into DeviceNetworkSetting.Ieee8021x.
        ' True means the Ieee8021x element was found and an Enable text was read, whatever that
        ' value is. False means the element or that text was missing, or a later step threw.
        ' LanStop is the one field assigned without a presence check, so a missing node reaches
        ' isNullStr as Nothing.
        Dim xml As XmlDocument
        Dim xmlNameSpaceMgr As XmlNamespaceManager

        xml = New XmlDocument
        xml.LoadXml(xmlMessage)
        xmlNameSpaceMgr = New XmlNamespaceManager(xml.NameTable)
        xmlNameSpaceMgr.AddNamespace("m", MessageNamespace)

        'ルートエレメントの存在確認
        Dim xmlElem As XmlNode


        Try
            ' The path has no prefix, so only an Ieee8021x element in no namespace counts as
            ' present.
            xmlElem = xml.SelectSingleNode("//Ieee8021x")

            If xmlElem Is Nothing Then
                Return False
            End If

            ' //Enable/text() takes the first Enable text in document order anywhere in the
            ' message, not one scoped under Ieee8021x, so ClientCertificate/Enable qualifies as
            ' well. With no Enable text, .Value on Nothing throws and False is returned before any
            ' other field is set.
            DeviceNetworkSetting.Ieee8021x.Enable = xml.SelectSingleNode("//Enable/text()").Value
            ' Each optional field is assigned only when its text node exists. A missing or empty
            ' element leaves the value already in the object unchanged.
            If xml.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xml.SelectSingleNode("//Supplicant/UserID/text()"))
            End If
            If xml.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xml.SelectSingleNode("//Supplicant/Password/text()"))
            End If
            If xml.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xml.SelectSingleNode("//Supplicant/EapType/text()"))
            End If
            If xml.SelectSingleNode("//EapTtls/UserID/text()") IsNot Nothing Then
                ' The EapTtls, ClientCertificate and ServerCertificate paths are anchored on their
                ' own element names rather than on Supplicant, yet the values are stored in the
                ' Supplicant sub-objects.
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.UserID = isNullStr(xml.SelectSingleNode("//EapTtls/UserID/text()"))
            End If
            If xml.SelectSingleNode("//EapTtls/Protocol/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapTtls.Protocol = isNullStr(xml.SelectSingleNode("//EapTtls/Protocol/text()"))
            End If
            If xml.SelectSingleNode("//Supplicant/ServerID/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerID = isNullStr(xml.SelectSingleNode("//Supplicant/ServerID/text()"))
            End If
            If xml.SelectSingleNode("//ClientCertificate/Enable/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ClientCertificate.Enable = isNullStr(xml.SelectSingleNode("//ClientCertificate/Enable/text()"))
            End If
            If xml.SelectSingleNode("//Supplicant/EncryptionStrength/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EncryptionStrength = isNullStr(xml.SelectSingleNode("//Supplicant/EncryptionStrength/text()"))
            End If
            If xml.SelectSingleNode("//ServerCertificate/ExpirationDate/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.ExpirationDate = isNullStr(xml.SelectSingleNode("//ServerCertificate/ExpirationDate/text()"))
            End If
            If xml.SelectSingleNode("//ServerCertificate/CN/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.CN = isNullStr(xml.SelectSingleNode("//ServerCertificate/CN/text()"))
            End If
            If xml.SelectSingleNode("//ServerCertificate/Chain/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.ServerCertificate.Chain = isNullStr(xml.SelectSingleNode("//ServerCertificate/Chain/text()"))
            End If

            '2017/05/30 Start GCCS-260
            DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xml.SelectSingleNode("//LanStop/text()"))
            '2017/05/30 End

            Return True
        Catch ex As Exception
            ' Fields assigned before the exception stay assigned, and the caller only sees False.
            xmlElem = Nothing
        End Try

        Return False
    End Function


    ''' <summary>
    ''' CertificateVerificatio設定が有効ならtrueを返す
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetCertificateVerificationSettingEnable(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                             ByRef DeviceNetworkSetting As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting _
                                             ) As Boolean
        ' Copies certificate-verification values from a device response into
        ' DeviceNetworkSetting.CertificateVerification, using the same steps as the IEEE 802.1X
        ' reader. It returns False for a missing root or Enable text, or for any exception, and
        ' True once Enable is read. Optional fields are left unchanged when their text is absent.
        ' Malformed XML throws from LoadXml before the Try is entered.
        Dim xml As XmlDocument
        Dim xmlNameSpaceMgr As XmlNamespaceManager

        xml = New XmlDocument
        xml.LoadXml(xmlMessage)
        xmlNameSpaceMgr = New XmlNamespaceManager(xml.NameTable)
        xmlNameSpaceMgr.AddNamespace("m", MessageNamespace)

        'ルートエレメントの存在確認
        Dim xmlElem As XmlNode

        Try
            xmlElem = xml.SelectSingleNode("//CertificateVerificationSetting")

            If xmlElem Is Nothing Then
                Return False
            End If

            ' This takes the Enable text node of CertificateVerificationSetting. If there is none,
            ' the method returns False before any other field is set.
            DeviceNetworkSetting.CertificateVerification.Enable = xml.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
            If xml.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xml.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
            End If
            If xml.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xml.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
            End If
            ' The Proxy paths are not anchored under CertificateVerificationSetting, so the first
            ' Proxy element anywhere in the response supplies these values.
            If xml.SelectSingleNode("//Proxy/ServerAddress/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.ServerAddress = isNullStr(xml.SelectSingleNode("//Proxy/ServerAddress/text()"))
            End If
            If xml.SelectSingleNode("//Proxy/PortNo/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.PortNo = isNullStr(xml.SelectSingleNode("//Proxy/PortNo/text()"))
            End If
            If xml.SelectSingleNode("//Proxy/UserName/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.UserName = isNullStr(xml.SelectSingleNode("//Proxy/UserName/text()"))
            End If
            If xml.SelectSingleNode("//Proxy/Password/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.Password = isNullStr(xml.SelectSingleNode("//Proxy/Password/text()"))
            End If
            If xml.SelectSingleNode("//Proxy/AddressNotUsed/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.Proxy.AddressNotUsed = isNullStr(xml.SelectSingleNode("//Proxy/AddressNotUsed/text()"))
            End If

            Return True
        Catch ex As Exception
            ' Values set before the failure remain in the object even though False is returned.
            xmlElem = Nothing
        End Try

        Return False
    End Function

    ''' <summary>
    ''' [XML]再生用XMLからオブジェクトを生成する(Ieee8021x)
    ''' </summary>
    ''' <param name="target">ターゲットオブジェクト</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>生成した設定XML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Ieee8021x(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        ' Serializes only the Ieee8021x member, the same member that SetIeee8021xSettingEnable
        ' fills from a response. A Nothing target or any serialization error returns Nothing.
        Try
            Dim Ieee8021x As String
            Ieee8021x = CXmlSerializeUtility.GetSerializedXml(target.Ieee8021x, GetType(DataObjectV65.Device.AdminSetting.Network.CIeee8021x), MessageNamespace)
            Return Ieee8021x

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' [XML]再生用XMLからオブジェクトを生成する
    ''' </summary>
    ''' <param name="target">ターゲットオブジェクト</param>
    ''' <param name="MessageNamespace">名前空間</param>
    ''' <returns>生成した設定XML</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_CertificateVerification(ByVal target As DataObjectV65.Device.AdminSetting.CDeviceNetworkSetting, ByVal MessageNamespace As String) As String

        ' Serializes only the CertificateVerification member, the one
        ' SetCertificateVerificationSettingEnable fills. Any exception, including one from a
        ' Nothing target, returns Nothing.
        Try
            Dim CertificateVerification As String
            CertificateVerification = CXmlSerializeUtility.GetSerializedXml(target.CertificateVerification, GetType(DataObjectV65.Device.AdminSetting.Network.CCertificateVerification), MessageNamespace)
            Return CertificateVerification

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' [XML]設定をオブジェクトに格納
    ''' </summary>
    ''' <param name="xmlMessage">格納先オブジェクトのXML。</param>
    ''' <param name="MessageNamespace">メッセージの名前空間。</param>
    ''' <param name="Box">格納先オブジェクト。</param>
    ''' <returns>成否。</returns>
    ''' <remarks></remarks>
    Public Shared Function SetBoxPermanentSetting(ByVal xmlMessage As String, ByVal MessageNamespace As String,
                                            ByRef Box As DataObjectV65.Device.AdminSetting.Permanent.CBox) As Boolean


        ' Fills the UsbList part of the ByRef CBox from a device response. LoadXml is outside the
        ' Try, so malformed XML throws to the caller. A missing Box element returns False, and so
        ' does any later exception.
        Dim xml As XmlDocument
        Dim xmlNameSpaceMgr As XmlNamespaceManager

        xml = New XmlDocument
        xml.LoadXml(xmlMessage)
        xmlNameSpaceMgr = New XmlNamespaceManager(xml.NameTable)
        xmlNameSpaceMgr.AddNamespace("m", MessageNamespace)

        'ルートエレメントの存在確認
        Dim xmlElem As XmlNode
        Try
            xmlElem = xml.SelectSingleNode("//Box")

            If xmlElem Is Nothing Then
                Return False
            End If
            ' Each flag is checked at element level, not text level. An empty ScanToUsb element
            ' passes this check, and the text query then hands isNullStr a Nothing node. A missing
            ' element leaves the existing value as it was.
            xmlElem = xml.SelectSingleNode("//UsbList/ScanToUsb")
            If xmlElem IsNot Nothing Then
                ' The namespace manager is passed, but with no prefix in the path it has no
                ' effect, so the element must be in no namespace to match.
                Box.UsbList.ScanToUsb = isNullStr(xml.SelectSingleNode("//UsbList/ScanToUsb/text()", xmlNameSpaceMgr))
            End If
            xmlElem = xml.SelectSingleNode("//UsbList/UsbPrint")
            If xmlElem IsNot Nothing Then
                Box.UsbList.UsbPrint = isNullStr(xml.SelectSingleNode("//UsbList/UsbPrint/text()", xmlNameSpaceMgr))
            End If
            xmlElem = xml.SelectSingleNode("//UsbList/UsbToBox")
            If xmlElem IsNot Nothing Then
                Box.UsbList.UsbToBox = isNullStr(xml.SelectSingleNode("//UsbList/UsbToBox/text()", xmlNameSpaceMgr))
            End If


            ' True is returned once Box exists, even if none of the three USB flags were present.
            Return True
        Catch ex As Exception
            xmlElem = Nothing
        End Try

        Return False
    End Function


End Class
End Namespace
