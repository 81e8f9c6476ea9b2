' Shared helpers that turn XML messages returned by the device into the SDK's data objects:
' program keys, boxes, abbreviated and group entries, authentication settings and device
' authentication settings. Each one loads the message with XmlResolver set to Nothing, then
' deserializes a subtree with XmlSerializer or copies single text nodes by XPath, or both. Keys,
' abbreviations and authentication settings are then marked with EditFlag Registered.
' SetProgramKeyList calls SetProgramKey once per ProgramKey node and merges the results into an
' existing collection by KeyNo. Only SetProgramKeyList and SetBox catch exceptions; the rest let
' parse errors reach the caller.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility
Partial Public Class CMessageUtility
    ''' <summary>
    ''' Method SetProgramKeyList
    ''' </summary>
    Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                         ByRef ProgramKeyCollection As DataObjectV62.Device.Address.CProgramKeyCollection, _
                                         ByVal isCompactXPS As Boolean, _
                                         ByVal isHdd As Boolean) As Integer

        ' The XML is loaded before the Nothing check below and outside the Try, so malformed input
        ' throws to the caller even when ProgramKeyCollection is Nothing.
        Dim xml As New XmlDocument()
        xml.XmlResolver = Nothing
        xml.PreserveWhitespace = True
        xml.LoadXml(xmlMessage)

        Dim nameSpaceMgr As New XmlNamespaceManager(xml.NameTable)
        nameSpaceMgr.AddNamespace("m", MessageNamespace)
        Dim newNodeListHeader As XmlNode
        Dim ProgramKeynodeList As XmlNodeList
        Dim ProgramKey As DataObjectV62.Device.Address.CProgramKey
        Dim i As Integer

        ' With no collection to merge into, the result is 0, the same value a failure in the Try
        ' returns.
        If ProgramKeyCollection Is Nothing Then
            Return 0
        End If

        Try
            ' Every ProgramKey element is taken, at any depth in the message.
            ProgramKeynodeList = xml.SelectNodes("//ProgramKey")
            For Each n As XmlNode In ProgramKeynodeList
                ProgramKey = New DataObjectV62.Device.Address.CProgramKey()
                ' SetProgramKey replaces the ProgramKey variable ByRef with the deserialized key,
                ' so the instance created just above is discarded. The isCompactXPS and isHdd
                ' flags may rewrite its FileFormat to Pdf.
                SetProgramKey(n.OuterXml, MessageNamespace, ProgramKey, isCompactXPS, isHdd)
                For i = 0 To ProgramKeyCollection.Count - 1

                    ' The first collection item with the same KeyNo is replaced by a copy. A
                    ' parsed key whose KeyNo matches no item is dropped, and items with no
                    ' matching node keep their old value.
                    If ProgramKey.KeyNo = ProgramKeyCollection.Item(i).KeyNo Then
                        ' ChgDecimalpoint runs on the parsed key before it is copied, so the
                        ' stored copy carries whatever it changed.
                        ChgDecimalpoint(ProgramKey)
                        ProgramKeyCollection.Item(i) = ProgramKey.Copy()
                        Exit For
                    End If

                Next
            Next
            ' Counts ProgramKey nodes found, not items replaced: three nodes of which two match
            ' give 3.
            Return ProgramKeynodeList.Count

        Catch ex As Exception
            newNodeListHeader = Nothing
            ' Any exception while reading or merging, including one from SetProgramKey, yields 0.
            ' Items replaced before the failure stay replaced.
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Method SetBox
    ''' </summary>
    Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As DataObjectV62.Device.Box.CBoxInfo) As Boolean
        ' LoadXml sits outside the Try, so malformed XML throws to the caller instead of returning
        ' False.
        Dim xml As New XmlDocument()
        xml.XmlResolver = Nothing
        xml.LoadXml(xmlMessage)

        Dim nameSpaceMgr As New XmlNamespaceManager(xml.NameTable)
        nameSpaceMgr.AddNamespace("m", MessageNamespace)

        Dim newNodeListHeader As XmlNode
        Try

            ' Without a BoxInfo element the method returns False and leaves box untouched.
            newNodeListHeader = xml.SelectSingleNode("//BoxInfo")

            If newNodeListHeader IsNot Nothing Then
                ' BoxID, Attribute, Type, Name and SearchKey are required. If any of these text
                ' nodes is missing, .Value on Nothing throws and the Catch returns False, while
                ' fields assigned before it stay written to box.
                box.BoxID = xml.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                box.ComInf.BoxAttribute.Attribute = xml.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                box.ComInf.BoxAttribute.BoxType = xml.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                box.ComInf.BoxName = xml.SelectSingleNode("//BoxInfo/Name/text()").Value
                box.SearchKey = xml.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                newNodeListHeader = xml.SelectSingleNode("//BoxInfo/UserName")
                If newNodeListHeader IsNot Nothing AndAlso xml.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                    ' An empty UserName element is skipped, as an empty ServerName below is.
                    box.CreateInf.UserName = xml.SelectSingleNode("//BoxInfo/UserName/text()").Value
                End If
                newNodeListHeader = xml.SelectSingleNode("//BoxInfo/ServerName")
                If newNodeListHeader IsNot Nothing Then
                    If xml.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                        box.ServerName = xml.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                    End If
                End If

                newNodeListHeader = xml.SelectSingleNode("//BoxInfo/TrackID")
                If newNodeListHeader IsNot Nothing AndAlso xml.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                    ' An empty TrackID element is skipped.
                    box.TrackID = xml.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                End If
                ' CreatorName, ValidPassword and GenFormatAutoCnv are optional; when a text node
                ' is absent the box keeps its prior value.
                If xml.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                    box.CreateInf.CreatorName = xml.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                End If
                If xml.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                    box.ValidPassword = xml.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                End If

                If xml.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") IsNot Nothing Then
                    box.GenFormatAutoCnv = xml.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                End If
            Else
                Return False
            End If
            Return True

        Catch ex As Exception
            newNodeListHeader = Nothing
            Return False
        Finally
            newNodeListHeader = Nothing
            xml = Nothing
            nameSpaceMgr = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Deserializes the message root into a new CAbbr and hands it back through Abbr, replacing
    ''' whatever the caller passed. There is no Try, so malformed XML or a root the serializer does
    ''' not expect throws to the caller.
    ''' </summary>
    Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As DataObjectV62.Device.Address.CAbbr) As Boolean
        Dim xml As New XmlDocument()

        xml.XmlResolver = Nothing
        xml.PreserveWhitespace = True
        xml.LoadXml(xmlMessage)

        ' Reading from DocumentElement means the root element itself must be the one XmlSerializer
        ' expects for CAbbr, or Deserialize throws InvalidOperationException.
        Dim reader As New XmlNodeReader(xml.DocumentElement)
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV62.Device.Address.CAbbr))
        Dim obj As Object = serializer.Deserialize(reader)

        If obj IsNot Nothing Then
            Abbr = obj
            ' EditFlag is set to Registered after deserialization, overriding any value
            ' deserialization gave it.
            Abbr.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Same pattern as SetAbbr for CGroupAbbr, except the serializer reads the raw string through a
    ''' StringReader without first building an XmlDocument.
    ''' </summary>
    Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As DataObjectV62.Device.Address.CGroupAbbr) As Boolean

        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV62.Device.Address.CGroupAbbr))
        Dim obj As Object = serializer.Deserialize(New System.IO.StringReader(xmlMessage))

        If obj IsNot Nothing Then
            GroupAbbr = obj
            GroupAbbr.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary> 
    ''' Set Method ProgramKey dữ liệu từ máy trả về dữ liệu xml
    ''' </summary>
    Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                         ByRef ProgramKey As DataObjectV62.Device.Address.CProgramKey, _
                                         Optional ByVal isCompactXPS As Boolean = True, _
                                         Optional ByVal IsHdd As Boolean = True) As Boolean
        Dim xml As New XmlDocument()

        xml.XmlResolver = Nothing
        xml.PreserveWhitespace = True
        xml.LoadXml(xmlMessage)

        ' Deserializing from DocumentElement lets SetProgramKeyList pass the OuterXml of a single
        ' ProgramKey element as the whole message.
        Dim reader As New XmlNodeReader(xml.DocumentElement)
        Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV62.Device.Address.CProgramKey))
        Dim obj As Object = serializer.Deserialize(reader)

        If obj IsNot Nothing Then
            ProgramKey = obj

            '256カラー設定にてCompactXps選択出来ないよう制限
            If isCompactXPS = False Then
                With ProgramKey.ScanConfiguration
                    ' Example: with isCompactXPS False, a key read with FileFormat CompactXps is
                    ' stored as Pdf, and other formats are left as read. Both flags default to
                    ' True, so a caller that omits them gets the format exactly as read.
                    If (.FileFormat = "CompactXps") Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If

            'ローカル選択時、Xps選択出来ないよう制限
            If IsHdd = False Then
                With ProgramKey.ScanConfiguration
                    ' The two checks are independent and compare exactly, with case: with both
                    ' flags False, CompactXps and Xps each become Pdf.
                    If (.FileFormat = "Xps") Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If
            ProgramKey.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Method SetAuthentication dữ liệu từ máy trả về dữ liệu xml
    ''' </summary>
    Public Shared Function SetAuthentication(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef AuthSetting As DataObjectV62.Device.UserAuth.CAuthSetting) As Boolean
        ' Nothing in this method is caught, so any failure below throws to the caller instead of
        ' returning False.
        Dim xml As New System.Xml.XmlDocument
        xml.XmlResolver = Nothing
        xml.LoadXml(xmlMessage)
        Dim nameSpaceMgr As New XmlNamespaceManager(xml.NameTable)
        nameSpaceMgr.AddNamespace("m", MessageNamespace)
        Dim headerNode As XmlNode
        Dim ipAddressRangeNodeList As XmlNodeList
        Dim ipAddressRangeNode As XmlNode
        Dim ipAddressRangeXML As XmlDocument
        Dim ipAddressRange As DataObjectV62.Device.UserAuth.Parameter.CAddressRange
        Dim childNode As XmlNode
        Dim i As Integer
        Dim funcNode As XmlNode

        ' Without an AuthSetting element, headerNode is Nothing and the OuterXml access two lines
        ' down throws NullReferenceException.
        headerNode = xml.SelectSingleNode("//AuthSetting")
        Dim serializer As New XmlSerializer(GetType(DataObjectV62.Device.UserAuth.CAuthSetting))
        ' Because only the AuthSetting subtree is deserialized, that element may sit anywhere in
        ' the message, not only at its root.
        Dim obj As Object = serializer.Deserialize(New StringReader(headerNode.OuterXml))
        If obj IsNot Nothing Then
            AuthSetting = obj
            ' All six edit flags, including those of the AuthDataSearch and StrengthenAuthSetting
            ' sub-objects, are set to Registered.
            AuthSetting.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.ServerEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.ExtensionServerEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.JobExecutionEditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.AuthDataSearch.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.StrengthenAuthSetting.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered

            ' The address-range list is rebuilt by hand. Whatever the serializer put in it is
            ' cleared first, then one CAddressRange is made per AddressRange node.
            ipAddressRangeNodeList = xml.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
            With AuthSetting.CommonMode.IPAddressRangeSettings
                .IPAddressRangeList.Clear()
            End With
            For Each ipAddressRangeNode In ipAddressRangeNodeList
                ipAddressRangeXML = New XmlDocument
                ' Each node is loaded into its own document so the //AddressRange XPaths below
                ' only see that range; on the outer document they would always hit the first
                ' range.
                ipAddressRangeXML.LoadXml(ipAddressRangeNode.OuterXml)
                ipAddressRange = New DataObjectV62.Device.UserAuth.Parameter.CAddressRange
                childNode = ipAddressRangeXML.SelectSingleNode("//AddressRange/Index/text()")
                If childNode IsNot Nothing Then
                    ' A missing Index, StartAddress or EndAddress text node leaves that property
                    ' at the value a new CAddressRange has.
                    ipAddressRange.Index = childNode.Value
                End If
                childNode = ipAddressRangeXML.SelectSingleNode("//AddressRange/StartAddress/text()")
                If childNode IsNot Nothing Then
                    ipAddressRange.StartAddress = childNode.Value
                End If
                childNode = ipAddressRangeXML.SelectSingleNode("//AddressRange/EndAddress/text()")
                If childNode IsNot Nothing Then
                    ipAddressRange.EndAddress = childNode.Value
                End If
                'Paste data 
                With AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList
                    .Add(ipAddressRange.Copy)
                End With
            Next
            ' for the list of server, set edit flag
            For i = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).IsEntryInfo = True Then
                    AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            ' for server function limit list
            With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                ' AddressManualInput is the only optional entry in FunctionLimit. Every other read
                ' below throws NullReferenceException if its text node is missing.
                funcNode = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                If funcNode IsNot Nothing Then
                    .EnableAddressManualInput = funcNode.Value
                Else
                    .IsEnableAddressManualInput = False 'Default value of this layout parameter is disable in WC for every model
                End If
                .EnableBox = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                .EnableCopy = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                .EnableFaxSend = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                .EnablePrint = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                .EnablePrintSend = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                .EnableScan = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                ' The properties ending in 2 are read from the same Copy, Fax, Print, PrintSend
                ' and Scan elements as the ones above, so each pair starts out equal.
                .EnableCopy2 = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                .EnableFaxSend2 = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                .EnablePrint2 = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                .EnablePrintSend2 = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                .EnableScan2 = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                .EnableScanToUsb = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                .EnableWebBrowser = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                .EnableMobilePrint = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                .EnableUsbRead = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                .EnableFileUpload = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()").Value
                .EnableFileDownload = xml.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()").Value
                ' Called only after every FunctionLimit value has been set, so it sees this
                ' message's values. It is given the whole ServerSetting.
                SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
            End With
            ' Compared in upper case, so None, none or NONE all become Disable; any other value is
            ' kept.
            If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") Then
                AuthSetting.AuthMode.AuthCasheFunction = "Disable"
            End If
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Method SetAuthDevice dữ liệu từ máy trả về dữ liệu xml
    ''' </summary>
    Public Shared Function SetAuthDevice(ByVal xmlMessage As String, _
                                        ByVal MessageNamespace As String, _
                                        ByRef AuthDeviceSetting As DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting, _
                                        cardType As String) As Boolean
        ' As in SetAuthentication, nothing here is caught. Malformed XML, a missing AuthDevice
        ' element, or a missing CardType or DiscriminationCode text node throws to the caller.
        Dim xml As New System.Xml.XmlDocument
        xml.XmlResolver = Nothing
        xml.LoadXml(xmlMessage)
        Dim nameSpaceMgr As New XmlNamespaceManager(xml.NameTable)
        nameSpaceMgr.AddNamespace("m", MessageNamespace)
        Dim headerNode As XmlNode
        Dim cardNodeList As XmlNodeList
        Dim cardNode As XmlNode
        Dim cardXML As XmlDocument
        Dim cardType2 As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CEnableCardType
        Dim cardNodeListForNSCA As XmlNodeList
        Dim cardNodeForNSCA As XmlNode
        Dim cardXMLForNSCA As XmlDocument
        Dim ssfcDiscriminationCodeinf As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf

        headerNode = xml.SelectSingleNode("//AuthDevice")

        Dim serializer As New XmlSerializer(GetType(DataObjectV62.Device.AdminSetting.Permanent.CAuthDeviceSetting))

        ' On success AuthDeviceSetting is replaced by the deserialized object. The card handling
        ' below runs only when DeviceAuthMethod is exactly CardAuth, and True is returned either
        ' way.
        Dim obj As Object = serializer.Deserialize(New StringReader(headerNode.OuterXml))

        If obj IsNot Nothing Then
            AuthDeviceSetting = obj
            If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                ' A copy of each EnableCardType node's CardType is appended to EnableCardTypeList
                ' as it stands after deserialization.
                cardNodeList = xml.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                For Each cardNode In cardNodeList
                    cardXML = New XmlDocument
                    cardXML.LoadXml(cardNode.OuterXml)
                    cardType2 = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CEnableCardType
                    cardType2.CardType = cardXML.SelectSingleNode("//EnableCardType/CardType/text()").Value
                    'Add card into EnableCardTypeList
                    AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(cardType2.Copy())
                Next

                ' The CardType and CardType2 fill-in below runs only when IsCard() is True and at
                ' least one card type is listed; an empty list leaves both as deserialized.
                If AuthDeviceSetting.IsCard() Then 'Case Device IC card auth is ON
                    If 0 < AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count Then
                        Dim existedAndroid As Boolean = False
                        Dim existedMifare As Boolean = False

                        ' A single pass records whether Mifare and Android are both enabled, which
                        ' decides which fill-in rule applies.
                        For Each tempCardInfo As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If tempCardInfo.CardType = "Mifare" Then
                                existedMifare = True
                            ElseIf tempCardInfo.CardType = "Android" Then
                                existedAndroid = True
                            End If
                        Next

                        If existedMifare AndAlso existedAndroid Then 'Case CardType2 = Android
                            ' Only empty slots are filled. With both types listed and neither slot
                            ' deserialized, the result is CardType Mifare and CardType2 Android,
                            ' while deserialized values are kept.
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                                AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                            End If
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                            End If

                        Else 'Other CardType2 (except Mifare and Android, because CardType2 = Android always has together CardType1 = Mifare)
                            For Each tempCardInfo As DataObjectV62.Device.AdminSetting.Permanent.Parameter.CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                                ' CardType takes the first listed type that is neither Mifare nor
                                ' Android, and only while CardType is still empty.
                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso (tempCardInfo.CardType <> "Mifare") AndAlso (tempCardInfo.CardType <> "Android") Then
                                    AuthDeviceSetting.CardAuthSetting.CardType = tempCardInfo.CardType
                                End If

                                ' Here Mifare and Android are not both listed, so at most one of
                                ' them matches, and it overwrites any deserialized CardType2.
                                ' Example: list Ssfc, Android gives CardType Ssfc and CardType2
                                ' Android.
                                If tempCardInfo.CardType = "Mifare" Then
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                                ElseIf tempCardInfo.CardType = "Android" Then
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                                End If


                                ' Bug #25635 Can't set up in the registration screen.
                                If "Ssfc".Equals(tempCardInfo.CardType) Then
                                    'Trường hợp tìm thấy Ssfc trong list thì set value chines code who
                                    If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
                                        ' A Nothing CompanyCode becomes an empty string, so later
                                        ' code sees an empty string rather than Nothing.
                                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                    End If
                                    ' Every DiscriminationCode node under Ssfc is appended to
                                    ' DiscriminationCodeList as it stands after deserialization.
                                    cardNodeListForNSCA = xml.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                    For Each cardNodeForNSCA In cardNodeListForNSCA
                                        cardXMLForNSCA = New XmlDocument
                                        cardXMLForNSCA.LoadXml(cardNodeForNSCA.OuterXml)
                                        ssfcDiscriminationCodeinf = New DataObjectV62.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf
                                        ssfcDiscriminationCodeinf.DiscriminationCode = cardXMLForNSCA.SelectSingleNode("//DiscriminationCode/text()").Value
                                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(ssfcDiscriminationCodeinf)
                                    Next

                                End If
                            Next
                        End If

                        'repair Bug 26041 - 【ブランド】アップデート後の初期登録時に、NSCA-Mobile設定が保存できない 
                        'do not allow equal between cardType2 and cardType
                        If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            ' Example: a list holding only Mifare leaves CardType empty and
                            ' CardType2 Mifare, so here Mifare moves into CardType and CardType2
                            ' is cleared. The ElseIf clears CardType2 when it repeats CardType, so
                            ' the two never hold the same type.
                            AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        End If
                    End If
                End If

            End If
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
