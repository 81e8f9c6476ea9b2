' Converts device setting objects into XML message strings and fills setting objects back from
' received XML, alongside helpers for HTML escaping, header/footer reconciliation and
' decimal-format conversion. Every Get method passes an object to
' CXmlSerializeUtility.GetSerializedXml and returns the string, or Nothing if an exception is
' caught; the licence and Tsi variants then add an ArraySize count and strip the outer element.
' The Set methods load an XML string into a fresh XmlDocument, locate values by XPath and copy
' them into the ByRef object, returning a Boolean. Fields whose text node is absent keep their
' previous values. No state is shared between calls, since each method builds its own XmlDocument
' and namespace manager.
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.IO.Compression

Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV32
Namespace Utility
Partial Public Class CMessageUtility
#Region "UI関連"
    ''' <summary>
    ''' デバイス情報-本体-ネットワーク-WebDav設定-を文字列でもらう
    ''' </summary>
    ''' <param name="target">デバイス情報-本体-ネットワーク-WebDav設定-</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>デバイス情報-本体-ネットワーク-WebDav設定-</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_WebDav( _
        ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
        , ByVal MessageNamespace As String _
        ) As String

        ' Any exception raised here, including the NullReferenceException from reading
        ' target.WebDav when target is Nothing, makes the method return Nothing, so callers must
        ' test for Nothing rather than catch.
        Try
            ' Only the WebDav sub-object is serialized, typed as CWebDavSetting, so the string
            ' holds that element alone and not the whole network setting.
            Dim rtnXml As String = CXmlSerializeUtility.GetSerializedXml( _
                            target.WebDav _
                            , GetType( _
                                            DataObjectV67.Device.AdminSetting.Network.CWebDavSetting _
                                        ) _
                            , MessageNamespace _
                            )

            Return rtnXml
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' デバイス情報-本体-恒久設定-参照ライセンス-を文字列でもらう
    ''' </summary>
    ''' <param name="target">デバイス情報-本体-恒久設定-参照ライセンス-</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>デバイス情報-本体-恒久設定-参照ライセンス-</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDevicePermanentSetting_ReferLicence( _
        ByVal target As  _
                DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting _
        , ByVal MessageNamespace As String _
    ) As String

        ' Serializes the licence setting, then post-processes the XML. It counts the
        ' ReferLicenceGroup elements, puts an ArraySize element with that count ahead of them in
        ' their parent, and returns the inner XML of the first ReferLicence element so that its
        ' own start and end tags are dropped.
        Dim xmlDoc As New XmlDocument
        Dim resultStr As String
        Dim nsMgr As XmlNamespaceManager
        Dim nodes As XmlNodeList
        Dim addElem As XmlElement
        Dim parent As XmlNode

        ' Failures in serializing or in LoadXml reach the outer Catch and return Nothing; failures
        ' in the post-processing are swallowed by the inner Catch instead.
        Try
            resultStr = CXmlSerializeUtility.GetSerializedXml(target _
                    , GetType( _
                                     DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CReferLicenceSetting _
                               ) _
                    , MessageNamespace _
             )


            xmlDoc.LoadXml(resultStr)
            nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The m prefix is registered but nsMgr is not passed to the queries below; unprefixed
            ' XPath names match only elements that have no namespace.
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' The // axis searches the whole document, so groups at any depth are counted, and
                ' the parent used below belongs to the first match in document order.
                nodes = (xmlDoc.SelectNodes("//ReferLicenceGroup"))

                ''アレイサイズノード追加
                If nodes.Count > 0 Then

                    parent = nodes(0).ParentNode

                    ''アレイサイズ追加
                    addElem = xmlDoc.CreateElement("ArraySize")
                    ' Example: three ReferLicenceGroup elements give <ArraySize>3</ArraySize>;
                    ' with no groups the If is skipped and no ArraySize element is written at all.
                    addElem.InnerText = nodes.Count.ToString()
                    ' Inserting before the parent's current first child makes ArraySize precede
                    ' every existing child, including the groups it counts.
                    parent.InsertBefore(addElem, parent.FirstChild)
                End If

                ''Itemノード削除
                resultStr = (xmlDoc.SelectSingleNode("//ReferLicence")).InnerXml

            Catch ex As Exception

            End Try

            ' If no ReferLicence element exists, SelectSingleNode returns Nothing and reading
            ' InnerXml throws; the inner Catch swallows that, so resultStr still holds the plain
            ' serialized XML without ArraySize and that string is returned.
            Return resultStr

        Catch ex As Exception
            Return Nothing
        Finally
            ' The Finally runs after the return value has already been taken, so clearing these
            ' locals does not affect what the caller receives.
            nodes = Nothing
            parent = Nothing
            xmlDoc = Nothing
        End Try


    End Function

    ''' <summary>
    ''' デバイス情報-本体-恒久設定-Tsi-を文字列でもらう
    ''' </summary>
    ''' <param name="target">デバイス情報-本体-恒久設定-Tsi-</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>デバイス情報-本体-恒久設定-Tsi-</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTsi( _
        ByVal target As  _
                DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CTsi _
        , ByVal MessageNamespace As String _
    ) As String

        ' Same two-step process as the licence method: serialize CTsi, put an ArraySize count of
        ' the Tsi elements ahead of them in their parent, then return the inner XML of the first
        ' TsiConfiguration element.
        Dim xmlDoc As New XmlDocument
        Dim resultStr As String
        Dim nsMgr As XmlNamespaceManager
        Dim nodes As XmlNodeList
        Dim addElem As XmlElement
        Dim parent As XmlNode

        Try
            resultStr = CXmlSerializeUtility.GetSerializedXml(target _
                    , GetType( _
                                     DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CTsi _
                               ) _
                    , MessageNamespace _
             )


            xmlDoc.LoadXml(resultStr)
            nsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            nsMgr.AddNamespace("m", MessageNamespace)

            Try
                ' Example: two Tsi elements under one parent make that parent begin with
                ' <ArraySize>2</ArraySize> followed by both Tsi elements.
                nodes = (xmlDoc.SelectNodes("//Tsi"))

                ''アレイサイズノード追加
                If nodes.Count > 0 Then

                    parent = nodes(0).ParentNode

                    ''アレイサイズ追加
                    addElem = xmlDoc.CreateElement("ArraySize")
                    addElem.InnerText = nodes.Count.ToString()
                    parent.InsertBefore(addElem, parent.FirstChild)
                End If

                ''Itemノード削除
                resultStr = (xmlDoc.SelectSingleNode("//TsiConfiguration")).InnerXml

            Catch ex As Exception

            End Try

            ' When TsiConfiguration is missing, the swallowed exception leaves resultStr as the
            ' unmodified serialized XML, so the result can come back with or without its outer
            ' element depending on the input.
            Return resultStr

        Catch ex As Exception
            Return Nothing
        Finally
            nodes = Nothing
            parent = Nothing
            xmlDoc = Nothing
        End Try


    End Function

    ''' <summary>
    ''' Power
    ''' </summary>
    ''' <param name="target"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetPowerSetting( _
             ByVal target As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CPower _
             , ByVal MessageNamespace As String _
         ) As String

        ' Unlike the licence and Tsi methods, the power setting is returned exactly as serialized,
        ' with no ArraySize node and no element stripped.
        Try
            Dim rtnXml As String = CXmlSerializeUtility.GetSerializedXml( _
                   target _
                   , GetType( _
                                   DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CPower _
                               ) _
                   , MessageNamespace _
                   )


            Return rtnXml
        Catch ex As Exception
            ' Any serializer exception is turned into Nothing.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' 文字列をViewで表示するためにHTMLSAFLに文字列を作成する
    ''' </summary>
    ''' <param name="str">変換する文字列</param>
    ''' <returns>HTMLSAFLな文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function ToSafeHtml(ByVal str As String) As String

        ' The ampersand must be escaped first. If it ran after the other replacements, it would
        ' turn the "&" inside "&quot;", "&lt;" and "&gt;" into "&amp;" and double-escape them. A
        ' Nothing argument makes Regex.Replace throw ArgumentNullException.
        str = Regex.Replace(str, "&", "&amp;")
        ' None of the replaced characters is a regular-expression metacharacter, so each pattern
        ' matches literally, as String.Replace would.
        str = Regex.Replace(str, """", "&quot;")
        str = Regex.Replace(str, "<", "&lt;")
        str = Regex.Replace(str, ">", "&gt;")
        ' Only the two-character CR LF pair becomes <br>; a lone LF or CR stays as it is. Because
        ' this step runs after the < and > replacements, the inserted tag itself is not escaped.
        str = Regex.Replace(str, vbCrLf, "<br>")

        ' Example: the input a<b & "c" returns a&lt;b &amp; &quot;c&quot;, and "x" CR LF "y"
        ' returns x<br>y.
        Return str

    End Function


    ''' <summary>
    ''' 機能設定機能のヘッダーフッダーチェック
    ''' </summary>
    ''' <param name="source">機能設定機能-恒久設定-HEADER/FOOTER一覧</param>
    ''' <param name="Terget">アドレスデータリスト</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Public Shared Function CheckHeaderHooterEnable( _
            ByVal source As  _
                        DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CHeaderFooterInf _
            , ByRef Terget As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKeyCollection _
        ) As Boolean
        ' For each program key with a header/footer stamp enabled, looks up the stamp's ID in the
        ' permanent header/footer list and, if that entry's Enable is "Off", switches the stamp
        ' off on the key.
        Try
            ' No collection means nothing to reconcile, which counts as success.
            If Terget Is Nothing Then
                Return True
            End If

            ' The keys are changed in place through the objects the collection holds, so the
            ' caller sees the changes whether or not Terget is reassigned.
            For Each data As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey In Terget

                'ヘッダー・フッター'
                If data.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable Then

                    ' source is only read once a key has the stamp enabled, so a Nothing source
                    ' with no enabled keys still returns True.
                    For Each headerfoot As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp In source.HeaderFooterStampList
                        ' Equals("Off") is ordinal and case-sensitive, so "off" leaves the key
                        ' unchanged. Example: a key with ID "2" and a list entry with ID "2" and
                        ' Enable "Off" ends with IsEnable False and ID "".
                        If data.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID.Equals(headerfoot.HeaderFooterID) AndAlso headerfoot.Enable.Equals("Off") Then
                            data.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.IsEnable = False
                            data.PrintConfiguration.TextPrintInfo.HeaderFooterStamp.HeaderFooterID = ""
                            ' Exit For leaves only the inner scan once the key is switched off;
                            ' the outer loop continues with the next program key.
                            Exit For
                        End If
                    Next

                End If


            Next

            ' True means the whole collection was walked, whether or not any key was changed.
            Return True
        Catch ex As Exception
            ' An exception returns False, and keys already processed stay changed because nothing
            ' is rolled back.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 単位変換処理
    ''' </summary>
    ''' <param name="source">変換するデータ</param>
    ''' <returns>結果</returns>
    ''' <remarks></remarks>
    Private Shared Function ChgDecimalpoint( _
            ByRef source As  _
                                  DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CProgramKey _
        ) As Boolean

        ' Rewrites numeric strings in the scan and stamp settings from en-US form to the current
        ' culture's form, field by field. Empty or Nothing values are skipped and left unchanged.
        Try
            Dim Dscale As Double
            Dim scan As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter.CScanConfiguration = source.ScanConfiguration
            With scan

                '原稿サイズ形式変換
                With .OriginalSize
                    If Not String.IsNullOrEmpty(.Dimension.X) Then
                        Dscale = Convert.ToDouble(.Dimension.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        ' The conversion is one-way: running it again on values already converted
                        ' reparses them as en-US, so "12,5" would be read as 125.
                        .Dimension.X = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Dimension.Y) Then
                        Dscale = Convert.ToDouble(.Dimension.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Dimension.Y = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With
                '指定ズーム設定値形式変換
                With .Zoom.XYZoom
                    If Not String.IsNullOrEmpty(.X) Then
                        ' The zoom X and Y factors follow the same en-US-to-current-culture
                        ' rewrite as the original size dimensions.
                        Dscale = Convert.ToDouble(.X, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .X = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Y) Then
                        Dscale = Convert.ToDouble(.Y, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Y = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

                '消去形式変換
                With .OriginalErase
                    ' All five erase margins are converted independently, so a blank margin does
                    ' not stop the others from being converted.
                    If Not String.IsNullOrEmpty(.Center) Then
                        Dscale = Convert.ToDouble(.Center, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Center = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Top) Then
                        Dscale = Convert.ToDouble(.Top, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Top = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Bottom) Then
                        Dscale = Convert.ToDouble(.Bottom, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Bottom = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Left) Then
                        Dscale = Convert.ToDouble(.Left, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Left = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                    If Not String.IsNullOrEmpty(.Right) Then
                        Dscale = Convert.ToDouble(.Right, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Right = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

                '綴じ代形式変換
                With .Bind
                    If Not String.IsNullOrEmpty(.Value) Then
                        Dscale = Convert.ToDouble(.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

            End With

            ' The three stamp blocks below each convert the horizontal and vertical
            ' position-adjust values in the same way as the scan fields.
            Dim print As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.Parameter.CTextPrintInfo = source.PrintConfiguration.TextPrintInfo

            With print
                'DateStamp
                With .DateStamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        Dscale = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If

                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        Dscale = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If

                End With

                'PageStamp
                With .PageStamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        Dscale = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If

                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        Dscale = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

                'Stamp
                With .Stamp.PositionAdjust
                    If Not String.IsNullOrEmpty(.Horizontal.Value) Then
                        Dscale = Convert.ToDouble(.Horizontal.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Horizontal.Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If

                    If Not String.IsNullOrEmpty(.Vertical.Value) Then
                        Dscale = Convert.ToDouble(.Vertical.Value, System.Globalization.CultureInfo.GetCultureInfo("en-Us"))
                        .Vertical.Value = Convert.ToString(Dscale, System.Globalization.CultureInfo.CurrentCulture)
                    End If
                End With

            End With


            ' True means every non-empty field parsed; nothing signals which fields were empty and
            ' skipped.
            Return True
        Catch ex As Exception
            ' A value that is not an en-US number, or a Nothing sub-object, throws and returns
            ' False, and fields converted before the failure stay converted.
            Return False
        End Try
    End Function


    ''' <summary>
    ''' パーミッションレベル設定をもらう
    ''' </summary>
    ''' <param name="OperationLevelPermanentSetting">パーミッションレベル設定</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="IsSecurityHigh">高度なセキュリティか否か</param>
    ''' <returns>パーミッションレベル設定</returns>
    ''' <remarks></remarks>
    Public Shared Function GetPermanentSettingOperationLevelMessage(ByVal OperationLevelPermanentSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.COperationLevel _
                , ByVal MessageNamespace As String _
                , ByVal IsSecurityHigh As Boolean) As String
        ' Builds the OperationLevel XML by hand in a fixed element order instead of serializing.
        ' With no Try, a Nothing list or a Nothing property used with ToLower throws to the
        ' caller.
        Dim builder As New System.Text.StringBuilder
        builder.Append("<OperationLevel>")
        builder.Append("<ProtectCopyProgramList>")
        ' ArraySize is always written, so an empty list yields
        ' <ProtectCopyProgramList><ArraySize>0</ArraySize></ProtectCopyProgramList>.
        builder.Append(String.Format("<ArraySize>{0}</ArraySize>", OperationLevelPermanentSetting.ProtectCopyProgramList.Count.ToString()))
        If OperationLevelPermanentSetting.ProtectCopyProgramList.Count > 0 Then
            ' Example: two entries give ArraySize 2 followed by two ProtectCopyProgram elements,
            ' in list order.
            For cnt As Integer = 0 To OperationLevelPermanentSetting.ProtectCopyProgramList.Count - 1
                With OperationLevelPermanentSetting.ProtectCopyProgramList
                    builder.Append("<ProtectCopyProgram>")
                    builder.Append(String.Format("<KeyNo>{0}</KeyNo>", .Item(cnt).KeyNo))
                    builder.Append(String.Format("<Lock>{0}</Lock>", .Item(cnt).Lock))
                    builder.Append("</ProtectCopyProgram>")
                End With
            Next
        End If
        builder.Append("</ProtectCopyProgramList>")
        ' These lock values are lowercased, so a value such as "True" is written as "true".
        builder.Append(String.Format("<MagnificationLock>{0}</MagnificationLock>", OperationLevelPermanentSetting.MagnificationLock.ToLower()))
        builder.Append(String.Format("<OverlayLock>{0}</OverlayLock>", OperationLevelPermanentSetting.OverlayLock.ToLower()))
        ' With high security AddressLock is left out of the message entirely, not written with a
        ' default value.
        If Not IsSecurityHigh Then
            builder.Append(String.Format("<AddressLock>{0}</AddressLock>", OperationLevelPermanentSetting.AddressLock.ToLower()))
        End If

        builder.Append(String.Format("<DeleteJobLock>{0}</DeleteJobLock>", OperationLevelPermanentSetting.DeleteJobLock.ToLower()))
        builder.Append(String.Format("<PriorityJobChangeLock>{0}</PriorityJobChangeLock>", OperationLevelPermanentSetting.PriorityJobChangeLock.ToLower()))
        ' The remaining values are written without lowercasing, exactly as stored.
        builder.Append(String.Format("<FromAddressLock2>{0}</FromAddressLock2>", OperationLevelPermanentSetting.FromAddressLock2))
        builder.Append(String.Format("<AuthDataRegisterLock>{0}</AuthDataRegisterLock>", OperationLevelPermanentSetting.AuthDataRegisterLock))

        builder.Append(String.Format("<ProgramFunctionByUser>{0}</ProgramFunctionByUser>", OperationLevelPermanentSetting.ProgramFunctionByUser))

        builder.Append("</OperationLevel>")
        Return builder.ToString()
    End Function

    ''' <summary>
    ''' XmlMessageからCEnableFunctionInfo2オブジェクトに設定します
    ''' </summary>
    ''' <param name="xmlMessage">解析対象XmlMessage</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="EnableFunctionInfo">CEnableFunctionInfo2オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetEnableFunctionInfo2( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef EnableFunctionInfo As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.CEnableFunctionInfo2 _
        ) As Boolean

        ' LoadXml sits outside any Try, so malformed XML throws to the caller instead of returning
        ' False.
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        ' 属性・XmlNodeの存在確認 // タイプデータのXmlNode
        Dim temp As XmlNode
        Dim temp2 As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus
        ' This check is the only query that uses the m prefix, so the response root must be in
        ' MessageNamespace; the queries after it are unprefixed.
        temp = xmlDoc.SelectSingleNode("//m:AppResGetEnableFunctionInfo2", nsMgr)
        If temp Is Nothing Then
            Return False
        End If

        ' A missing DeviceSerialNumber text node makes .Value throw NullReferenceException, and
        ' with no Try that reaches the caller.
        EnableFunctionInfo.DeviceSerialNumber = xmlDoc.SelectSingleNode("//DeviceSerialNumber/text()").Value

        EnableFunctionInfo.FunctionBitStatus = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

        ' i pairs each FunctionBitStatus element with its children by position; the XPath starts
        ' with //, so it searches the whole document even though it is called on node.
        Dim i As Integer = 0
        'FunctionBitStatus群を処理
        For Each node As XmlNode In xmlDoc.SelectNodes("//FunctionBitStatus")
            temp2 = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminInfo.EnableFunctionInfo.CFunctionBitStatus

            ' Example: on the second pass, i = 1 picks the second FunctionCode text in the
            ' document. A FunctionBitStatus without FunctionCode or WaitReboot text shifts this
            ' pairing, and an index past the end gives Nothing, so .Value throws.
            temp2.FunctionCode = node.SelectNodes("//FunctionBitStatus/FunctionCode/text()").Item(i).Value
            temp2.WaitReboot = node.SelectNodes("//FunctionBitStatus/WaitReboot/text()").Item(i).Value

            EnableFunctionInfo.FunctionBitStatus = temp2.Copy
            i = i + 1
        Next
        ' True is returned once the root check passes and no exception escapes.
        Return True

    End Function

    ''' <summary>
    ''' Ieee8021Xをセットする
    ''' </summary>
    ''' <param name="xmlMessage">relayXmlMessage</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="DeviceNetworkSetting">Ieee8021X情報</param>
    ''' <returns>取得成否</returns>
    ''' <remarks></remarks>
    Public Shared Function SetIeee8021xSettingEnable( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
        ) As Boolean

        ' LoadXml is outside the Try, so malformed XML throws to the caller; only failures after
        ' the presence check become False.
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        ' Ieee8021xの取得
        Dim xNode As XmlNode
        Try
            ' The Ieee8021x element must exist somewhere in the document, or the object is left
            ' untouched and False is returned.
            xNode = xmlDoc.SelectSingleNode("//Ieee8021x")
            ' //Enable/text() is not scoped under Ieee8021x: it takes the first Enable text in
            ' document order, and if none exists .Value throws, so False is returned.
            If xNode Is Nothing Then
                Return False
            End If

            '
            '  Ieee8021x
            '
            DeviceNetworkSetting.Ieee8021x.Enable = xmlDoc.SelectSingleNode("//Enable/text()").Value
            ' Each optional field is assigned only when its text node exists, so fields absent
            ' from the message keep their previous values in DeviceNetworkSetting.
            If xmlDoc.SelectSingleNode("//Supplicant/UserID/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.UserID = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/UserID/text()"))
            End If
            If xmlDoc.SelectSingleNode("//Supplicant/Password/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.Password = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/Password/text()"))
            End If
            If xmlDoc.SelectSingleNode("//Supplicant/EapType/text()") IsNot Nothing Then
                DeviceNetworkSetting.Ieee8021x.Supplicant.EapType = isNullStr(xmlDoc.SelectSingleNode("//Supplicant/EapType/text()"))
            End If
            ' The EapTtls and certificate paths begin with // rather than with Supplicant, so they
            ' match those elements wherever they appear in the document.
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
            ' LanStop is assigned without a presence check, so it is always overwritten with
            ' whatever isNullStr returns for the query result, including when the node is missing.
            DeviceNetworkSetting.Ieee8021x.LanStop = isNullStr(xmlDoc.SelectSingleNode("//LanStop/text()"))

            Return True
        Catch ex As Exception
            ' Fields assigned before the exception stay set, so on False the object may be partly
            ' updated.
            xNode = Nothing
            Return False
        End Try

    End Function


    ''' <summary>
    ''' ネットワークの証明書操作をセットする
    ''' </summary>
    ''' <param name="xmlMessage">relayXmlMessage</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="DeviceNetworkSetting">ネットワーク設定</param>
    ''' <returns>取得成否</returns>
    ''' <remarks></remarks>
    Public Shared Function SetCertificateVerificationSettingEnable( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef DeviceNetworkSetting As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
        ) As Boolean

        ' As with the IEEE 802.1X reader, malformed XML throws from LoadXml before the Try is
        ' entered.
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        ' CertificateVerificationSettingの取得
        Dim xNode As XmlNode
        Try
            ' Enable below is read under CertificateVerificationSetting. The Proxy paths are not
            ' scoped under it.
            xNode = xmlDoc.SelectSingleNode("//CertificateVerificationSetting")
            ' Without a CertificateVerificationSetting element the object is not touched and False
            ' is returned; without its Enable text, .Value throws and the Catch also returns
            ' False.
            If xNode Is Nothing Then
                Return False
            End If

            '
            '  ネットワークの証明書操作
            '
            DeviceNetworkSetting.CertificateVerification.Enable = xmlDoc.SelectSingleNode("//CertificateVerificationSetting/Enable/text()").Value
            ' TimeOut and ServiceAddress are copied only when present, keeping earlier values
            ' otherwise.
            If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.TimeOut = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/TimeOut/text()"))
            End If
            If xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()") IsNot Nothing Then
                DeviceNetworkSetting.CertificateVerification.ServiceAddress = isNullStr(xmlDoc.SelectSingleNode("//CertificateVerificationSetting/ServiceAddress/text()"))
            End If
            ' Each Proxy field is copied only when its text node exists, so absent proxy values
            ' keep what the object already held.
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

            ' True means the Enable text was found; the optional fields may or may not have been
            ' updated.
            Return True
        Catch ex As Exception
            ' On failure, values copied before the exception remain in the object.
            xNode = Nothing
            Return False
        End Try

    End Function

    ''' <summary>
    ''' デバイス情報-本体-ネットワーク-Ieee8021x-を文字列でもらう
    ''' </summary>
    ''' <param name="target">デバイス情報-本体-ネットワーク-Ieee8021x-</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>デバイス情報-本体-ネットワーク-Ieee8021x-</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_Ieee8021x( _
        ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
        , ByVal MessageNamespace As String _
        ) As String

        ' Serializes only the Ieee8021x sub-object as CIeee8021x; a Nothing target or any
        ' serializer exception yields Nothing.
        Try
            ' The result is the single element string that SetIeee8021xSettingEnable can later
            ' read back.
            Dim rtnXml As String = CXmlSerializeUtility.GetSerializedXml( _
                            target.Ieee8021x _
                            , GetType( _
                                            DataObjectV67.Device.AdminSetting.Network.CIeee8021x _
                                        ) _
                            , MessageNamespace _
                            )

            Return rtnXml
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' デバイス情報-本体-ネットワーク-CertificateVerification-を文字列でもらう
    ''' </summary>
    ''' <param name="target">デバイス情報-本体-ネットワーク-CertificateVerification-</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <returns>デバイス情報-本体-ネットワーク-CertificateVerification-</returns>
    ''' <remarks></remarks>
    Public Shared Function GetDeviceNetworkSetting_CertificateVerification( _
        ByVal target As DataObjectV67.Device.AdminSetting.CDeviceNetworkSetting _
        , ByVal MessageNamespace As String _
        ) As String


        ' Same pattern as the other network getters: only CertificateVerification is serialized,
        ' and any exception becomes Nothing.
        Try
            Dim rtnXml As String = CXmlSerializeUtility.GetSerializedXml( _
                            target.CertificateVerification _
                            , GetType( _
                                            DataObjectV67.Device.AdminSetting.Network.CCertificateVerification _
                                        ) _
                            , MessageNamespace _
                            )

            Return rtnXml
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Boxをセットする
    ''' </summary>
    ''' <param name="xmlMessage">relayXmlMessage</param>
    ''' <param name="MessageNamespace">Namespace</param>
    ''' <param name="Box">Box設定</param>
    ''' <returns>取得成否</returns>
    ''' <remarks></remarks>
    Public Shared Function SetBoxPermanentSetting( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef Box As DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Permanent.CBox _
        ) As Boolean

        ' result starts as False, so every path except full success through the Try returns False.
        Dim result As Boolean
        Dim xmlDoc As New XmlDocument
        xmlDoc.LoadXml(xmlMessage)
        Dim nsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
        nsMgr.AddNamespace("m", MessageNamespace)

        ' Boxの取得
        Dim xNode As XmlNode
        Try
            ' The Box element must exist anywhere in the document; otherwise Box is left
            ' untouched.
            xNode = xmlDoc.SelectSingleNode("//Box")
            If xNode Is Nothing Then
                Return False
            End If
            ' Each USB entry is checked by element rather than by text node, so an existing but
            ' empty element still reaches isNullStr with a Nothing node.
            xNode = xmlDoc.SelectSingleNode("//UsbList/ScanToUsb")
            If xNode IsNot Nothing Then
                ' nsMgr only resolves prefixes, and this path has none, so passing it does not
                ' change which nodes match.
                Box.UsbList.ScanToUsb = isNullStr(xmlDoc.SelectSingleNode("//UsbList/ScanToUsb/text()", nsMgr))
            End If
            xNode = xmlDoc.SelectSingleNode("//UsbList/UsbPrint")
            If xNode IsNot Nothing Then
                Box.UsbList.UsbPrint = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbPrint/text()", nsMgr))
            End If
            xNode = xmlDoc.SelectSingleNode("//UsbList/UsbToBox")
            If xNode IsNot Nothing Then
                Box.UsbList.UsbToBox = isNullStr(xmlDoc.SelectSingleNode("//UsbList/UsbToBox/text()", nsMgr))
            End If

            ' Success is set only after all three optional entries are processed, even if none was
            ' present.
            result = True
        Catch ex As Exception
            ' An exception leaves result False, and entries assigned before the failure stay in
            ' Box.
            xNode = Nothing
        End Try

        ' The single return point after the Try means both the success and exception paths report
        ' through result.
        Return result

    End Function
#End Region

End Class
End Namespace
