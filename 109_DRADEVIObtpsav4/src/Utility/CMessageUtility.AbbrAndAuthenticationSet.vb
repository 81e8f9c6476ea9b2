' Turns XML responses from the device interface into the shared data objects for group
' abbreviations, program keys, boxes, CAbbr entries, authentication settings, authentication
' devices and TSI configuration. Each method parses the message into an XmlDocument with no
' resolver. It then either reads values through descendant XPath text() queries or hands an
' element to XmlSerializer, and writes the result into a ByRef argument. SetGroupAbbrList and
' SetProgramKeyList deserialize each matched element through SetGroupAbbr or SetProgramKey, then
' overwrite the collection entry with the same number with a copy. SetAbbr, SetGroupAbbr,
' SetProgramKey and SetAuthentication mark the new object's EditFlag as Modified. Some methods
' catch exceptions and return 0 or False, while others let parser, serializer and null-reference
' errors reach the caller.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV54


Namespace Utility
Partial Public Class CMessageUtility


    ''' <summary>
    ''' GroupAbbrListの情報に変更があり書き込みを行う場合に使用しする
    ''' </summary>
    Public Shared Function SetGroupAbbrList( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef GroupAbbrCollection As DataObjectV54.Device.Address.CGroupAbbrCollection _
            ) As Integer

        ' Parsing runs before the Try block, so malformed XML raises an exception to the caller
        ' instead of returning 0; with XmlResolver set to Nothing, no external DTDs or entities
        ' are fetched while loading.
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlnsManager = _
            New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        ' The queries below use unprefixed names and are not given this manager, so they match
        ' only GroupAbbr elements in no namespace.
        xmlnsManager.AddNamespace("m", MessageNamespace)

        ' A missing target collection returns 0 before any node is read, the same value as a
        ' failure or a message with no GroupAbbr elements, so the result alone cannot tell these
        ' cases apart.
        If GroupAbbrCollection Is Nothing Then
            Return 0
        End If

        Dim GroupAbbrList As DataObjectV54.Device.Address.CGroupAbbr
        Dim xmlNode As System.Xml.XmlNode = Nothing
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim i As Integer
        Dim Ret As Integer

        Try
            ' '//GroupAbbr' finds every GroupAbbr element at any depth, and each one is
            ' deserialized on its own from its OuterXml.
            xmlNodeList = xmlDocument.SelectNodes("//GroupAbbr")
            For Each xmlNode In xmlNodeList
                GroupAbbrList = New DataObjectV54.Device.Address.CGroupAbbr
                ' SetGroupAbbr's Boolean result is ignored; if it throws, control jumps to the
                ' Catch and the call returns 0, while entries replaced for earlier nodes stay
                ' replaced.
                Call SetGroupAbbr(xmlNode.OuterXml, MessageNamespace, GroupAbbrList)

                ' The scan covers the fixed index range 0 to 1999 rather than the collection's
                ' Count and stops at the first slot with the same GroupAbbrNo; a parsed entry
                ' whose number matches no slot is dropped without notice.
                For i = 0 To 1999

                    If GroupAbbrList.GroupAbbrNo = _
                            GroupAbbrCollection.Item(i).GroupAbbrNo Then

                        ' A copy is stored, so the collection does not share the instance built
                        ' for this node.
                        GroupAbbrCollection.Item(i) = GroupAbbrList.Copy()
                        Exit For
                    End If
                Next

            Next

            ' The result counts GroupAbbr elements found, not slots replaced: three elements of
            ' which only two match a slot still return 3.
            Ret = xmlNodeList.Count

        Catch ex As System.Exception
            xmlNode = Nothing
            Ret = 0
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' キーのプログラム情報の情報に変更があり書き込みを行う場合に使用する
    ''' </summary>
    Public Shared Function SetProgramKeyList( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef ProgramKeyCollection As DataObjectV54.Device.Address.CProgramKeyCollection _
            , ByVal isCompactXPS As Boolean _
            , ByVal isHdd As Boolean) As Integer

        ' PreserveWhitespace keeps whitespace-only text nodes, so they stay in each element's
        ' OuterXml that is passed to SetProgramKey.
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.PreserveWhitespace = True
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlnsManager = _
            New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        If ProgramKeyCollection Is Nothing Then
            Return 0
        End If

        Dim ProgramKey As DataObjectV54.Device.Address.CProgramKey
        Dim xmlNode As System.Xml.XmlNode = Nothing
        Dim xmlNodeList As System.Xml.XmlNodeList
        Dim i As Integer
        Dim Ret As Integer

        Try
            xmlNodeList = xmlDocument.SelectNodes("//ProgramKey")
            For Each xmlNode In xmlNodeList
                ProgramKey = New DataObjectV54.Device.Address.CProgramKey
                ' isCompactXPS and isHdd are forwarded, so SetProgramKey can rewrite a CompactXps
                ' or Xps file format to Pdf before the key is stored.
                Call SetProgramKey(xmlNode.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)

                ' Unlike SetGroupAbbrList, this search is bounded by the collection's Count; only
                ' the first entry with the same KeyNo is replaced.
                For i = 0 To ProgramKeyCollection.Count - 1

                    If ProgramKey.KeyNo = _
                            ProgramKeyCollection.Item(i).KeyNo Then
                        ' ChgDecimalpoint runs on the parsed key only when a matching slot exists,
                        ' and it runs before Copy, so the stored copy carries its changes.
                        ChgDecimalpoint(ProgramKey)
                        ProgramKeyCollection.Item(i) = ProgramKey.Copy()
                        Exit For
                    End If
                Next

            Next

            ' As with group abbreviations, this counts ProgramKey elements rather than
            ' replacements, and any exception gives 0 while earlier replacements remain.
            Ret = xmlNodeList.Count

        Catch ex As System.Exception
            xmlNode = Nothing
            Ret = 0
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Boxの情報を書き込む場合に使用する
    ''' </summary>
    Public Shared Function SetBox( _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef box As DataObjectV54.Device.Box.CBoxInfo) As Boolean

        ' This method updates fields of the existing box in place and never replaces the caller's
        ' reference.
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlnsManager =
            New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        Dim xmlNode As System.Xml.XmlNode = Nothing

        Try
            ' Without a BoxInfo element the method returns False and the box is left untouched.
            xmlNode = xmlDocument.SelectSingleNode("//BoxInfo")

            If Not xmlNode Is Nothing Then
                ' BoxID, attribute, type, name and search key are required: a missing or empty
                ' element has no text node, so .Value throws and the Catch ends with False, but
                ' fields assigned before the failure keep their new values.
                box.BoxID = xmlDocument.SelectSingleNode("//BoxInfo/BoxID/text()").Value               'BoxID
                box.ComInf.BoxAttribute.Attribute = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value     '属性
                box.ComInf.BoxAttribute.BoxType = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value           'BOXタイプ
                box.ComInf.BoxName = xmlDocument.SelectSingleNode("//BoxInfo/Name/text()").Value                          'BOX名称
                box.SearchKey = xmlDocument.SelectSingleNode("//BoxInfo/SearchKey/text()").Value                      '検索キー
                ' The optional fields are overwritten only when a text node exists; an element
                ' that is present but empty, such as <UserName/>, leaves the previous value.
                xmlNode = xmlDocument.SelectSingleNode("//BoxInfo/UserName")
                If Not xmlNode Is Nothing AndAlso Not xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()") Is Nothing Then
                    box.CreateInf.UserName = xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()").Value                  '指定ユーザー名
                End If
                xmlNode = xmlDocument.SelectSingleNode("//BoxInfo/ServerName")
                If Not xmlNode Is Nothing AndAlso Not xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()") Is Nothing Then
                    box.ServerName = xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()").Value   'ホスト名
                End If
                xmlNode = xmlDocument.SelectSingleNode("//BoxInfo/TrackID")
                If Not xmlNode Is Nothing AndAlso Not xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()") Is Nothing Then
                    box.TrackID = xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()").Value        'TrackID
                End If
                ' These three check only the text() query, which also covers a missing element,
                ' because the query then returns Nothing.
                If Not xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()") Is Nothing Then
                    box.CreateInf.CreatorName = xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()").Value            '指定者
                End If
                If Not xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()") Is Nothing Then
                    box.ValidPassword = xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value            '有効パスワード
                End If
                If Not xmlDocument.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") Is Nothing Then
                    box.GenFormatAutoCnv = xmlDocument.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value            '汎用フォーマットの自動変換
                End If
            Else
                Return False
            End If
            ' Return inside Try still runs the Finally block; the trailing Return False is reached
            ' only after an exception.
            Return True

        Catch ex As System.Exception
            xmlNode = Nothing
        Finally
            xmlNode = Nothing
            xmlDocument = Nothing
            xmlnsManager = Nothing
        End Try
        'エラー終端
        Return False
    End Function

    ''' <summary>
    ''' Abbr 個人短縮(宛先)/追加/詳細/変更時
    ''' </summary>
    Public Shared Function SetAbbr( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef Abbr As DataObjectV54.Device.Address.CAbbr) As Boolean

        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        ' Whitespace-only text nodes, including a value made only of spaces, are kept for the
        ' deserializer.
        xmlDocument.PreserveWhitespace = True
        xmlDocument.LoadXml(xmlMessage)

        Dim xmlNodeReader As New System.Xml.XmlNodeReader(xmlDocument.DocumentElement)

        ' The message root must be the element XmlSerializer maps to CAbbr; a different root makes
        ' Deserialize throw InvalidOperationException, which nothing here catches.
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.Address.CAbbr))

        Dim obj = xs.Deserialize(xmlNodeReader)
        If Not obj Is Nothing Then
            ' The caller's reference is replaced by the new object rather than filled in, and
            ' EditFlag Modified makes later processing treat it as changed.
            Abbr = CType(obj, DataObjectV54.Device.Address.CAbbr)
            Abbr.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' GroupAbbr 個人短縮(宛先)/追加/詳細/変更時
    ''' </summary>
    Public Shared Function SetGroupAbbr( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef GroupAbbr As DataObjectV54.Device.Address.CGroupAbbr) As Boolean

        ' This deserializes straight from the string with no XmlDocument step; SetGroupAbbrList
        ' passes each GroupAbbr element's OuterXml here, and any exception raised here reaches
        ' that method's Catch.
        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.Address.CGroupAbbr))
        Dim obj = xs.Deserialize(New System.IO.StringReader(xmlMessage))
        If Not obj Is Nothing Then
            ' As in SetAbbr, the caller's reference is replaced rather than updated.
            GroupAbbr = CType(obj, DataObjectV54.Device.Address.CGroupAbbr)
            GroupAbbr.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' CProgramKey 短縮Ｋ
    ''' </summary>
    Public Shared Function SetProgramKey( _
            ByVal xmlMessage As String _
            , ByVal MessageNamespace As String _
            , ByRef ProgramKey As DataObjectV54.Device.Address.CProgramKey _
            , Optional ByVal isCompactXPS As Boolean = True _
            , Optional ByVal IsHdd As Boolean = True) As Boolean

        ' Parsing follows SetAbbr: the document element is read through an XmlNodeReader, so the
        ' message root must map to CProgramKey.
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.PreserveWhitespace = True
        xmlDocument.LoadXml(xmlMessage)

        Dim xmlNodeReader As New System.Xml.XmlNodeReader(xmlDocument.DocumentElement)

        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.Address.CProgramKey))

        Dim obj = xs.Deserialize(xmlNodeReader)
        If Not obj Is Nothing Then
            ProgramKey = CType(obj, DataObjectV54.Device.Address.CProgramKey)
            ' With the default True values both checks are skipped. For example, isCompactXPS
            ' False turns "CompactXps" into "Pdf", and IsHdd False turns "Xps" into "Pdf"; no
            ' other format value is changed.
            If isCompactXPS = False Then
                With ProgramKey.ScanConfiguration
                    If .FileFormat = "CompactXps" Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If

            ' This check is independent of the one above, so with both flags False either format
            ' ends as "Pdf".
            If IsHdd = False Then
                With ProgramKey.ScanConfiguration
                    If .FileFormat = "Xps" Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If

            ' The flag is set after any format rewrite, so the rewritten key is the one marked as
            ' changed.
            ProgramKey.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' CAuthSetting 認証運用設定
    ''' </summary>
    Public Shared Function SetAuthentication(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef AuthSetting As DataObjectV54.Device.UserAuth.CAuthSetting) As Boolean

        ' No Try block guards this method, so XML, deserialization and null-reference errors all
        ' reach the caller.
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlnsManager = _
            New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        ' If the message has no AuthSetting element, xmlNode is Nothing and reading its OuterXml
        ' below throws NullReferenceException.
        Dim xmlNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//AuthSetting")

        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.UserAuth.CAuthSetting))
        Dim obj = xs.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        'オブジェクトにデータがある場合
        If Not obj Is Nothing Then
            AuthSetting = CType(obj, DataObjectV54.Device.UserAuth.CAuthSetting)
            ' The setting, its server part and its AuthDataSearch part are each marked Modified,
            ' whatever flags the message carried for them.
            AuthSetting.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            AuthSetting.ServerEditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
            AuthSetting.AuthDataSearch.EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified

            Dim AddressRange As DataObjectV54.Device.UserAuth.Parameter.CAddressRange
            Dim xmlChildDocument As System.Xml.XmlDocument
            Dim objChildNode As System.Xml.XmlNode
            Dim xmlChildNodeCollection As System.Xml.XmlNodeList = _
                        xmlDocument.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
            ' The address range list is emptied and rebuilt by hand, so whatever the serializer
            ' put there is discarded; a message without AddressRange elements leaves the list
            ' empty.
            With AuthSetting.CommonMode.IPAddressRangeSettings
                .IPAddressRangeList.Clear()
            End With

            For Each xmlChildNode As System.Xml.XmlNode In xmlChildNodeCollection
                ' Each AddressRange is loaded into its own document, so the '//AddressRange/...'
                ' queries below see only this range and not the first one in the full message.
                xmlChildDocument = New System.Xml.XmlDocument
                xmlChildDocument.LoadXml(xmlChildNode.OuterXml)
                'Address 
                AddressRange = New DataObjectV54.Device.UserAuth.Parameter.CAddressRange
                ' Index, StartAddress and EndAddress are each optional; a missing or empty element
                ' leaves the new object's default.
                objChildNode = xmlChildDocument.SelectSingleNode("//AddressRange/Index/text()")
                If Not objChildNode Is Nothing Then
                    AddressRange.Index = objChildNode.Value
                End If
                objChildNode = xmlChildDocument.SelectSingleNode("//AddressRange/StartAddress/text()")
                If Not objChildNode Is Nothing Then
                    AddressRange.StartAddress = objChildNode.Value
                End If
                objChildNode = xmlChildDocument.SelectSingleNode("//AddressRange/EndAddress/text()")
                If Not objChildNode Is Nothing Then
                    AddressRange.EndAddress = objChildNode.Value
                End If
                With AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList
                    .Add(AddressRange.Copy)
                End With
            Next

            ' Only entries whose IsEntryInfo is True get EditFlag Modified; the others keep the
            ' flag deserialization gave them.
            For i As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).IsEntryInfo Then
                    AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                End If
            Next

            With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                ' AddressManualInput is the only optional FunctionLimit value; when it is absent,
                ' IsEnableAddressManualInput is set to False instead.
                xmlNode = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                If Not xmlNode Is Nothing Then
                    .EnableAddressManualInput = xmlNode.Value
                Else
                    .IsEnableAddressManualInput = False
                End If
                ' The remaining FunctionLimit values are required: a missing text node throws
                ' NullReferenceException out of the method after AuthSetting has already been
                ' replaced.
                .EnableBox = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                .EnableCopy = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                .EnableFaxSend = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                .EnablePrint = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                .EnablePrintSend = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                .EnableScan = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                ' Copy, Fax, Print, PrintSend and Scan are each read a second time into the
                ' properties ending in 2, so each pair receives the same text.
                .EnableCopy2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                .EnableFaxSend2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                .EnablePrint2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                .EnablePrintSend2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                .EnableScan2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value

                .EnableScanToUsb = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                .EnableWebBrowser = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                .EnableMobilePrint = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                .EnableUsbRead = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value

                ' This conversion runs only after every FunctionLimit value is assigned, so it
                ' works on the values just read from the message.
                SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
            End With

            ' ToUpper makes the match ignore case: "None", "none" and "NONE" all become "Disable",
            ' and any other value is kept.
            If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") Then
                AuthSetting.AuthMode.AuthCasheFunction = "Disable"
            End If

            ' False is returned only when Deserialize yields Nothing.
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' 認証装置情報を設定する
    ''' </summary>
    ''' <param name="xmlMessage">[in]デバイスI/Fから取得した応答</param>
    ''' <param name="MessageNamespace">[in]デバイスI/Fから取得した応答のネームスペース</param>
    ''' <param name="AuthDeviceSetting">[out]認証装置情報</param>
    ''' <returns> true:正常 / false:値なし</returns>
    ''' <remarks>認証装置情報を設定する</remarks>
    Public Shared Function SetAuthDevice(ByVal xmlMessage As String, _
        ByVal MessageNamespace As String, _
        ByRef AuthDeviceSetting As DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal cardType As String) As Boolean

        'XMLドキュメントを作成します。
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlnsManager = _
            New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)

        ' As in SetAuthentication nothing is caught, and a message without an AuthDevice element
        ' makes the OuterXml read below throw.
        Dim xmlNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//AuthDevice")

        Dim xs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting))
        Dim obj = xs.Deserialize(New System.IO.StringReader(xmlNode.OuterXml))
        'オブジェクトにデータがある場合
        If Not obj Is Nothing Then
            AuthDeviceSetting = CType(obj, DataObjectV54.Device.AdminSetting.Permanent.CAuthDeviceSetting)
            ' All card handling below runs only when DeviceAuthMethod is exactly "CardAuth"; any
            ' other method returns True with the deserialized object as it is.
            If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                Dim xmlChildDocument As System.Xml.XmlDocument
                Dim xmlChildNodeCollection As System.Xml.XmlNodeList = _
                    xmlDocument.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                ' EnableCardType entries are appended to the list the deserializer produced,
                ' without clearing it first. Each entry is parsed in its own document, so
                ' '//EnableCardType/CardType' reads only that entry, and a missing CardType text
                ' throws.
                For Each xmlChildNode As System.Xml.XmlNode In xmlChildNodeCollection
                    xmlChildDocument = New System.Xml.XmlDocument
                    xmlChildDocument.LoadXml(xmlChildNode.OuterXml)

                    Dim EnableCardType As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CEnableCardType
                    EnableCardType = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CEnableCardType
                    EnableCardType.CardType = xmlChildDocument.SelectSingleNode("//EnableCardType/CardType/text()").Value
                    AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(EnableCardType.Copy)
                Next

                ' Card type selection runs only when IsCard is True and at least one enabled card
                ' type exists.
                If AuthDeviceSetting.IsCard AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                    For Each enableCardTypeData As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        ' CardType takes the first non-Mifare type in list order, and only if it
                        ' was still empty after deserialization; a Mifare entry anywhere sets
                        ' CardType2 instead.
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) _
                            AndAlso Not enableCardTypeData.CardType = "Mifare" Then
                            AuthDeviceSetting.CardAuthSetting.CardType = enableCardTypeData.CardType
                        End If

                        If enableCardTypeData.CardType = "Mifare" Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                        End If

                        ' For each Ssfc entry, an empty or Nothing CompanyCode becomes
                        ' String.Empty, and every DiscriminationCode in the message is appended,
                        ' so a list naming Ssfc twice appends the codes twice.
                        If "Ssfc".Equals(enableCardTypeData.CardType) Then
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
                                AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                            End If

                            Dim discriminationCodeinf As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf
                            Dim xmlChildNodeColl = xmlDocument.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                            For Each xmlChildNode As System.Xml.XmlNode In xmlChildNodeColl
                                xmlChildDocument = New System.Xml.XmlDocument
                                xmlChildDocument.LoadXml(xmlChildNode.OuterXml)

                                discriminationCodeinf = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf

                                ' The code's text is read without a check, so an empty
                                ' DiscriminationCode element throws here.
                                discriminationCodeinf.DiscriminationCode = xmlChildDocument.SelectSingleNode("//DiscriminationCode/text()").Value

                                AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(discriminationCodeinf)
                            Next
                        End If
                    Next

                    ' Traced: the list [Mifare] leaves CardType empty and CardType2 "Mifare", so
                    ' Mifare moves into CardType and CardType2 is cleared. The list [Ssfc, Mifare]
                    ' keeps CardType "Ssfc" and CardType2 "Mifare". If CardType already held
                    ' "Mifare" from the message, the ElseIf clears the duplicate CardType2.
                    If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) _
                        AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                        AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) _
                        AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    End If

                End If
            End If
            ' True is returned whenever deserialization produced an object, whether or not card
            ' processing ran.
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Tsi
    ''' </summary>
    ''' <param name="xmlMessage">[in]デバイスI/Fから取得した応答</param>
    ''' <param name="MessageNamespace">[in]デバイスI/Fから取得した応答のネームスペース</param>
    ''' <param name="Tsi">[out]TSI設定情報/param>
    ''' <returns> true:正常 / false:値なし</returns>
    ''' <remarks>TSI設定情報を設定する</remarks>
    Public Shared Function SetTsi( _
                        ByVal xmlMessage As String _
                        , ByVal MessageNamespace As String _
                        , ByRef Tsi As DataObjectV54.Device.AdminSetting.Permanent.CTsi) As Boolean
        Dim xmlDocument As New System.Xml.XmlDocument
        xmlDocument.XmlResolver = Nothing
        xmlDocument.LoadXml(xmlMessage)
        Dim xmlnsManager = _
            New System.Xml.XmlNamespaceManager(xmlDocument.NameTable)
        xmlnsManager.AddNamespace("m", MessageNamespace)
        Dim xmlNode As System.Xml.XmlNode = xmlDocument.SelectSingleNode("//TsiConfiguration")

        Dim TsiSetting As DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiSetting
        Dim xmlChildNodeCollection As System.Xml.XmlNodeList
        Dim xmlChildNodeCollection2 As System.Xml.XmlNodeList
        Dim CTsiSettingObject As Object
        Dim xmlChildNode As System.Xml.XmlNode
        Dim xmlChildNode2 As System.Xml.XmlNode
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim xmlTsi2SubNode As Xml.XmlNode

        Try
            ' Unlike the other parsers, a missing TsiConfiguration element is not an error: the
            ' body is skipped and the method still returns True with Tsi unchanged.
            If Not xmlNode Is Nothing Then
                ' Enable and NotExistSpecifiedBox are required. A missing text node throws, the
                ' Catch returns False, and values assigned before that point stay assigned; the
                ' unprefixed names match only elements in no namespace.
                Tsi.Enable = xmlDocument.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlnsManager).Value                               '転送メモリーボックス使用の有無
                Tsi.NotExistSpecifiedBox = xmlDocument.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlnsManager).Value  '指定されたボックスが存在しない場合
                ' PrintAfterReceived is optional at this level and read through InnerText, so an
                ' empty element gives an empty string rather than being skipped.
                xmlTsi2SubNode = xmlDocument.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", xmlnsManager)
                If Not xmlTsi2SubNode Is Nothing Then
                    Tsi.PrintAfterReceived = xmlTsi2SubNode.InnerText
                End If

                ' TsiConfiguration2 is optional, but once it is present its Enable,
                ' NotExistSpecifiedBox and PrintAfterReceived text nodes are required.
                xmlTsi2SubNode = xmlDocument.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", xmlnsManager)
                If Not xmlTsi2SubNode Is Nothing Then
                    Tsi.TsiConfiguration2.Enable = xmlDocument.SelectSingleNode("//TsiConfiguration2/Enable/text()", xmlnsManager).Value
                    Tsi.TsiConfiguration2.NotExistSpecifiedBox = xmlDocument.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", xmlnsManager).Value
                    Tsi.TsiConfiguration2.PrintAfterReceived = xmlDocument.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", xmlnsManager).Value

                    ' Name tests are exact, so '//TsiConfiguration2/TsiList/Tsi' here and
                    ' '//TsiConfiguration/TsiList/Tsi' below select separate sets, and neither
                    ' list receives the other's entries.
                    xmlChildNodeCollection2 = xmlDocument.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                    ' The list is replaced by a new empty collection, so its old contents are
                    ' discarded even when no Tsi elements follow.
                    Tsi.TsiConfiguration2.TsiList = Nothing
                    Tsi.TsiConfiguration2.TsiList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiCollection
                    For Each xmlChildNode2 In xmlChildNodeCollection2
                        TsiSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                        ' Destination and Index are required children of each Tsi; if one is
                        ' missing, SelectSingleNode returns Nothing and InnerText throws.
                        TsiSetting.Destination = xmlChildNode2.SelectSingleNode("Destination", xmlnsManager).InnerText  '転送先種別
                        TsiSetting.Index = xmlChildNode2.SelectSingleNode("Index", xmlnsManager).InnerText              'Index

                        'Index以降
                        xmlTsi2SubNode = xmlChildNode2.SelectSingleNode("TsiInfo/text()", xmlnsManager)
                        If Not xmlTsi2SubNode Is Nothing Then
                            TsiSetting.TsiInfo = xmlTsi2SubNode.Value
                        End If

                        Dim otxs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiSetting))

                        ' The Tsi's children are wrapped in a CTsiSetting root and deserialized;
                        ' when that yields an object, it replaces the one built by hand, so the
                        ' manual values above remain only if Deserialize returns Nothing.
                        CTsiSettingObject = otxs.Deserialize(New System.IO.StringReader("<CTsiSetting>" & xmlChildNode2.InnerXml & "</CTsiSetting>"))
                        If Not CTsiSettingObject Is Nothing Then
                            TsiSetting = CTsiSettingObject
                        End If

                        ' A copy is added, so the collection holds its own instance.
                        Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())
                        j = j + 1
                    Next
                End If

                ' The top-level list follows the same steps as the TsiConfiguration2 list above.
                xmlChildNodeCollection = xmlDocument.SelectNodes("//TsiConfiguration/TsiList/Tsi")

                Tsi.TsiList = Nothing
                Tsi.TsiList = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiCollection
                For Each xmlChildNode In xmlChildNodeCollection
                    TsiSetting = New DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                    TsiSetting.Destination = xmlChildNode.SelectSingleNode("Destination", xmlnsManager).InnerText  '転送先種別
                    TsiSetting.Index = xmlChildNode.SelectSingleNode("Index", xmlnsManager).InnerText              'Index

                    'Index以降
                    xmlTsi2SubNode = xmlChildNode.SelectSingleNode("TsiInfo/text()", xmlnsManager)
                    If Not xmlTsi2SubNode Is Nothing Then
                        TsiSetting.TsiInfo = xmlTsi2SubNode.Value
                    End If

                    Dim otxs As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV54.Device.AdminSetting.Permanent.Parameter.CTsiSetting))

                    CTsiSettingObject = otxs.Deserialize(New System.IO.StringReader("<CTsiSetting>" & xmlChildNode.InnerXml & "</CTsiSetting>"))
                    If Not CTsiSettingObject Is Nothing Then
                        TsiSetting = CTsiSettingObject
                    End If

                    Tsi.TsiList.Add(TsiSetting.Copy())
                    i = i + 1
                Next
            End If

            ' True also covers the case where TsiConfiguration was absent.
            Return True

        Catch ex As System.Exception
            ' Any failure, including a Deserialize error on a single Tsi, ends with False, while
            ' entries already added to either list remain.
            xmlNode = Nothing
        End Try
        Return False
    End Function

End Class
End Namespace
