' Fills SDK data objects from device XML replies: each Set function loads the message,
' deserializes the relevant element with XmlSerializer or reads single values with XPath, and
' hands the result back through a ByRef argument. Successful reads stamp the objects' EditFlag
' fields as Registered. SetProgramKeyList drives SetProgramKey once per ProgramKey element and
' merges the results into a caller-owned collection by KeyNo. SetAuthentication and SetAuthDevice
' deserialize first and then rebuild or normalize parts of the result from the raw XML, so their
' post-processing depends on the deserialized object already being filled.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Box
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.SameSettingMode
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserCustom
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserCustom.Parameter
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility



    Partial Public Class CMessageUtility


        ''' <summary>
        ''' Returns the number of ProgramKey elements found anywhere in the message, not the number
        ''' merged. A Nothing collection returns 0 before any search, and any exception also yields
        ''' 0. The collection is updated in place: its entries keep their positions, and only those
        ''' whose KeyNo appears in the message are replaced.
        ''' </summary>
        Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
            Dim xmlDocument As New XmlDocument()
            xmlDocument.PreserveWhitespace = True
            ' With no resolver, loading the message fetches no external resources that it might
            ' reference.
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlnsManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)
            If ProgramKeyCollection Is Nothing Then
                Return 0
            End If

            ' ProgramKeyCollectionにないProgramKeyは無視する
            Try
                ' ProgramKeyの個数を得る

                ' ProgramKeyの列を検索する
                Dim listProgramKey As XmlNodeList = xmlDocument.SelectNodes("//ProgramKey")
                ' This count is taken before the loop, so the return value includes keys that
                ' match no collection entry. Example: three ProgramKey elements, two of whose
                ' KeyNo values are in the collection, replace two entries and return 3.
                Dim totalProgramKey As Integer = listProgramKey.Count

                For Each node As XmlNode In listProgramKey
                    Dim programKey As New CProgramKey()
                    ' Each element is re-parsed on its own and given the caller's flags, so
                    ' CompactXps and Xps formats are rewritten to Pdf here exactly as
                    ' SetProgramKey does for a single key; SetProgramKey's Boolean result is not
                    ' checked.
                    SetProgramKey(node.OuterXml, MessageNamespace, programKey, isCompactXPS, isHdd)
                    For i As Integer = 0 To ProgramKeyCollection.Count - 1
                        ' Only the first entry with an equal KeyNo is replaced; Exit For ends the
                        ' search, so a later entry with the same KeyNo keeps its old value.
                        If programKey.KeyNo = ProgramKeyCollection.Item(i).KeyNo Then
                            ChgDecimalpoint(programKey)
                            ProgramKeyCollection.Item(i) = programKey.Copy()
                            Exit For
                        End If
                    Next
                Next


                Return totalProgramKey
            Catch ex As Exception
                Dim node As XmlNode = Nothing
                Return 0
            End Try


        End Function

        ''' <summary>
        ''' Returns True only after every required BoxInfo field has been read, and False when the
        ''' message has no BoxInfo element. If a required element is missing, the exception is
        ''' caught, the Catch block has no Return, and the function yields the default False with
        ''' box already partly updated. The Finally block runs on every path.
        ''' </summary>
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As CBoxInfo) As Boolean
            Dim xmlDocument As New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlnsManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)
            Dim node As XmlNode

            Try
                'BoxInfoがある場合
                node = xmlDocument.SelectSingleNode("//BoxInfo")
                If Not node Is Nothing Then

                    ' BoxID, Attribute, Type, Name and SearchKey are read through
                    ' SelectSingleNode(...).Value with no null check, so each must have a text
                    ' node; an empty element such as <BoxID/> has none and ends in the Catch.
                    box.BoxID = xmlDocument.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    'ComInf
                    box.ComInf.BoxAttribute.Attribute = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = xmlDocument.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = xmlDocument.SelectSingleNode("//BoxInfo/Name/text()").Value
                    'CeateInf

                    ''Add function GenFormatAutoCnv() as common attribute in hard disck box  - start
                    box.SearchKey = xmlDocument.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                    ' An empty UserName or TrackID element has no text node and is skipped, as an
                    ' empty ServerName is, keeping the previous value in box.
                    node = xmlDocument.SelectSingleNode("//BoxInfo/UserName")
                    If Not node Is Nothing AndAlso xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = xmlDocument.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If

                    node = xmlDocument.SelectSingleNode("//BoxInfo/ServerName")
                    If Not node Is Nothing Then
                        If Not xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()") Is Nothing Then
                            box.ServerName = xmlDocument.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If

                    node = xmlDocument.SelectSingleNode("//BoxInfo/TrackID")
                    If Not node Is Nothing AndAlso xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = xmlDocument.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If

                    ' The remaining optional fields check only the text node. That node is Nothing
                    ' both when the element is absent and when it is empty, and in either case the
                    ' field in box keeps its previous value.
                    If Not xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()") Is Nothing Then
                        box.CreateInf.CreatorName = xmlDocument.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If

                    If Not xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()") Is Nothing Then
                        box.ValidPassword = xmlDocument.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If

                    If Not xmlDocument.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") Is Nothing Then
                        box.GenFormatAutoCnv = xmlDocument.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If

                    ''Add function GenFormatAutoCnv() as common attribute in hard disck box  - End
                Else
                    Return False
                End If


                Return True

            Catch ex As Exception
                node = Nothing
            Finally
                node = Nothing
                xmlDocument = Nothing
                xmlnsManager = Nothing
            End Try

        End Function


        ''' <summary>
        ''' Deserializes the whole message, using its document element as the CAbbr root, and
        ''' replaces the caller's variable with the new instance marked Registered.
        ''' PreserveWhitespace keeps whitespace-only text nodes in the document passed to the
        ''' serializer. Returns False only if Deserialize yields Nothing; parse and serialization
        ''' errors propagate to the caller.
        ''' </summary>
        Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As CAbbr) As Boolean
            Dim xmlDocument As New XmlDocument
            xmlDocument.PreserveWhitespace = True
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim reader As XmlNodeReader = New XmlNodeReader(xmlDocument.DocumentElement)
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(CAbbr))
            Dim info As Object = serializer.Deserialize(reader)

            If info IsNot Nothing Then
                Abbr = DirectCast(info, CAbbr)
                Abbr.EditFlag = EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Unlike SetAbbr, this deserializes the raw string through a StringReader rather than an
        ''' XmlDocument, replaces the caller's GroupAbbr and marks it Registered; exceptions are not
        ''' caught here.
        ''' </summary>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As CGroupAbbr) As Boolean
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(CGroupAbbr))
            Dim info As Object = serializer.Deserialize(New StringReader(xmlMessage))

            If info IsNot Nothing Then
                GroupAbbr = DirectCast(info, CGroupAbbr)
                GroupAbbr.EditFlag = EEditFlag.Registered
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Both flags default to True, meaning no format rewriting. The two checks run in sequence
        ''' on the same ScanConfiguration: with isCompactXPS False a CompactXps format becomes Pdf,
        ''' and with IsHdd False an Xps format becomes Pdf. Example: FileFormat Xps with both flags
        ''' False skips the first check, because it is not CompactXps, and becomes Pdf in the
        ''' second. Other formats are never changed. ScanConfiguration must be non-Nothing whenever
        ''' either flag is False.
        ''' </summary>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean

            Dim xmlDocument As New XmlDocument()
            xmlDocument.PreserveWhitespace = True
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)

            Dim reader As XmlNodeReader = New XmlNodeReader(xmlDocument.DocumentElement)
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(CProgramKey))
            Dim info As Object = serializer.Deserialize(reader)

            If info IsNot Nothing Then
                ProgramKey = DirectCast(info, CProgramKey)
                If Not isCompactXPS Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                If Not IsHdd Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ProgramKey.EditFlag = EEditFlag.Registered
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Requires an AuthSetting element somewhere in the message; without one, node is Nothing,
        ''' reading OuterXml throws, and the exception reaches the caller because there is no Try
        ''' here. After deserializing, the routine stamps the top-level and sub-setting edit flags
        ''' Registered, rebuilds the common IP address range list from the XML, and marks entered
        ''' authentication servers. It then re-reads the server function limits and maps the cache
        ''' setting NONE to Disable. Returns False only when Deserialize gives Nothing.
        ''' </summary>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As CAuthSetting) As Boolean

            Dim xmlDocument As New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlnsManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode = Nothing
            Dim nodes As XmlNode = Nothing

            node = xmlDocument.SelectSingleNode("//AuthSetting")
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(CAuthSetting))
            Dim info As Object = serializer.Deserialize(New StringReader(node.OuterXml))

            If info IsNot Nothing Then
                AuthSetting = DirectCast(info, CAuthSetting)
                AuthSetting.EditFlag = EEditFlag.Registered
                AuthSetting.ServerEditFlag = EEditFlag.Registered
                AuthSetting.ExtensionServerEditFlag = EEditFlag.Registered
                AuthSetting.JobExecutionEditFlag = EEditFlag.Registered
                AuthSetting.AuthDataSearch.EditFlag = EEditFlag.Registered
                AuthSetting.StrengthenAuthSetting.EditFlag = EEditFlag.Registered

                ' Add IPAddressRangeof common settings for new IP version
                Dim listAddressRange As XmlNodeList = xmlDocument.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
                With AuthSetting.CommonMode.IPAddressRangeSettings
                    .IPAddressRangeList.Clear()
                End With
                For Each node In listAddressRange
                    Dim xmlDoc As New XmlDocument
                    ' Each range is loaded into its own document so that the // queries below can
                    ' match only inside that range, never in a sibling range.
                    xmlDoc.LoadXml(node.OuterXml)
                    Dim addressSpace As New CAddressRange()
                    nodes = xmlDoc.SelectSingleNode("//AddressRange/Index/text()")
                    If nodes IsNot Nothing Then addressSpace.Index = nodes.Value
                    nodes = xmlDoc.SelectSingleNode("//AddressRange/StartAddress/text()")
                    If nodes IsNot Nothing Then addressSpace.StartAddress = nodes.Value
                    nodes = xmlDoc.SelectSingleNode("//AddressRange/EndAddress/text()")
                    If nodes IsNot Nothing Then addressSpace.EndAddress = nodes.Value
                    With AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList
                        .Add(addressSpace.Copy())
                    End With
                Next
                'End
                Dim k As Integer
                ' Only entries flagged IsEntryInfo are marked Registered; the others keep whatever
                ' EditFlag deserialization gave them.
                For k = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(k).IsEntryInfo Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList(k).EditFlag = EEditFlag.Registered
                    End If
                Next


                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    ' AddressManualInput is the one optional limit: when it is absent,
                    ' IsEnableAddressManualInput is set False instead of reading a value. Every
                    ' other limit below must be present, or its missing text node throws.
                    node = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    If Not node Is Nothing Then
                        .EnableAddressManualInput = node.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    .EnableBox = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    .EnableCopy = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value

                    ' issueFixNo.607
                    .EnablePrintSend = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    ' The second set of fields receives the same element values as the first, so
                    ' Copy, Fax, Print, PrintSend and Scan each fill both EnableX and EnableX2.
                    .EnableCopy2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    ' issueFixNo.607
                    .EnablePrintSend2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan2 = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                    .EnableWebBrowser = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                    .EnableMobilePrint = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                    .EnableUsbRead = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                    .EnableFileUpload = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()").Value
                    .EnableFileDownload = xmlDocument.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()").Value


                    ' Runs after every limit has been assigned, so it sees the values just read
                    ' from the XML.
                    SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
                End With

                ' The comparison ignores letter case, so None and none also become Disable.
                ' AuthCasheFunction must be non-Nothing here because ToUpper is called on it.
                If AuthSetting.AuthMode.AuthCasheFunction.ToUpper().Equals("NONE") Then
                    AuthSetting.AuthMode.AuthCasheFunction = "Disable"
                End If

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes the AuthDevice element. For card authentication only, it then fills the
        ''' enabled card type list from the XML and settles CardType and CardType2. Without an
        ''' AuthDevice element, OuterXml is read on Nothing and the exception reaches the caller.
        ''' </summary>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As CAuthDeviceSetting, ByVal cardType As String) As Boolean

            Dim xmlDocument As New XmlDocument()
            xmlDocument.XmlResolver = Nothing
            xmlDocument.LoadXml(xmlMessage)
            Dim xmlnsManager As New XmlNamespaceManager(xmlDocument.NameTable)
            xmlnsManager.AddNamespace("m", MessageNamespace)

            Dim node As XmlNode = Nothing
            Dim nodes As XmlNodeList = Nothing

            node = xmlDocument.SelectSingleNode("//AuthDevice")
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(CAuthDeviceSetting))
            Dim info As Object = serializer.Deserialize(New StringReader(node.OuterXml))

            If info IsNot Nothing Then
                AuthDeviceSetting = DirectCast(info, CAuthDeviceSetting)
                If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    ' Each EnableCardType element is appended to EnableCardTypeList. A CardType
                    ' child is required, since its text node is read without a check.
                    nodes = xmlDocument.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                    For Each nodeTemp As XmlNode In nodes
                        Dim xmlDocTemp As New XmlDocument
                        xmlDocTemp.LoadXml(nodeTemp.OuterXml)

                        Dim enableCardType As New CEnableCardType()
                        enableCardType.CardType = xmlDocTemp.SelectSingleNode("//EnableCardType/CardType/text()").Value

                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(enableCardType.Copy())
                    Next nodeTemp
                    If AuthDeviceSetting.IsCard() Then
                        ' Card types are settled only when the list is non-empty; otherwise
                        ' CardType and CardType2 keep their deserialized values.
                        If AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                            Dim checkIsHasSANWA As Boolean = False
                            Dim checkIsHasMifare As Boolean = False

                            For Each itemCardType As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                                If itemCardType.CardType = "Mifare" Then
                                    checkIsHasMifare = True
                                ElseIf itemCardType.CardType = "Android" Then
                                    checkIsHasSANWA = True
                                End If
                            Next

                            ' When both Mifare and Android are enabled, an empty CardType gets
                            ' Mifare and an empty CardType2 gets Android; slots that are already
                            ' set are kept.
                            If checkIsHasMifare = True AndAlso checkIsHasSANWA = True Then

                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                                    AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                                End If

                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                                End If


                            Else

                                ' Otherwise, the first enabled type other than Mifare and Android
                                ' fills an empty CardType, and Mifare or Android, whichever is
                                ' present, goes into CardType2. Example: the list Ssfc, Android
                                ' with both slots empty gives CardType Ssfc and CardType2 Android.
                                For Each itemCardType As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList

                                    If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                                        If ((itemCardType.CardType <> "Mifare") And (itemCardType.CardType <> "Android")) Then
                                            AuthDeviceSetting.CardAuthSetting.CardType = itemCardType.CardType
                                        End If
                                    End If

                                    If itemCardType.CardType = "Mifare" Then
                                        AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                                    ElseIf itemCardType.CardType = "Android" Then
                                        AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                                    End If

                                    ' For Ssfc, a Nothing or empty CompanyCode becomes
                                    ' String.Empty, and every DiscriminationCode element in the
                                    ' message is appended to the Ssfc list.
                                    If ("Ssfc".Equals(itemCardType.CardType)) Then
                                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
                                            AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                        End If
                                        nodes = xmlDocument.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                        For Each nodeTemp As XmlNode In nodes
                                            Dim xmlDocTemp As New XmlDocument()
                                            xmlDocTemp.LoadXml(nodeTemp.OuterXml)
                                            Dim discriminationCode As New CDiscriminationCodeinf()
                                            discriminationCode.DiscriminationCode = xmlDocTemp.SelectSingleNode("//DiscriminationCode/text()").Value
                                            AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(discriminationCode)
                                        Next nodeTemp
                                    End If
                                Next
                            End If
                            ' Final normalization: a CardType2 with no CardType moves into
                            ' CardType, and a CardType2 equal to CardType is cleared. Example: the
                            ' list Mifare alone gives CardType2 Mifare with CardType empty, so the
                            ' result is CardType Mifare and CardType2 empty.
                            If (Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType)) Then
                                AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                                AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                            ElseIf (Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2)) Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                            End If

                        End If
                    End If

                End If
                ' Returns True for every setting that deserialized, whether or not the card
                ' handling ran.
                Return True
            Else
                Return False
            End If

        End Function


    End Class

End Namespace
