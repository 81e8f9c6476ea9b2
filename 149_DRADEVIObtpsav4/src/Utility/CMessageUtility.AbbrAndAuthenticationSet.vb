' Turns XML message strings describing address-book group entries, program keys, boxes,
' authentication, card-authentication devices and TSI settings into DataObjectV53 objects passed
' by reference. Most methods load the string into an XmlDocument with no resolver. They then
' either let XmlSerializer build a new object from the root or a selected node, or copy text nodes
' one by one into fields of an object the caller already holds. Several do both: they deserialize
' first, then rebuild lists and derived fields by hand. SetGroupAbbrList and SetProgramKeyList
' call SetGroupAbbr and SetProgramKey once per matching element and store a copy of each result in
' the collection slot with the same number.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV53Lib = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV53LibCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DataObjectV53LibUserAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DataObjectV53LibABCDEx = DRADEVIO.bt.psa.v4.DataObjectV53.ABCD.Extend
Imports DataObjectV53LibSystemParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.SystemParameter.Parameter
Imports DataObjectV341 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV3 = DRADEVIO.bt.psa.v4.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Callback
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Details

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Merges every GroupAbbr element into GroupAbbrCollection by deserializing each through
        ''' SetGroupAbbr and storing a copy in the slot whose GroupAbbrNo matches. It returns how
        ''' many GroupAbbr elements were found, including ones that matched no slot. It returns 0
        ''' when the collection is Nothing or when anything inside the Try throws. Malformed XML
        ''' throws from LoadXml before the Try and so reaches the caller.
        ''' </summary>
        Public Shared Function SetGroupAbbrList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbrCollection As DataObjectV53.Device.Address.CGroupAbbrCollection) As Integer
            Dim i As Integer
            Dim groupAbbr As DataObjectV53.Device.Address.CGroupAbbr

            Dim xmlDoc As New Xml.XmlDocument
            ' With no resolver, no external DTDs or entities are fetched while the message is
            ' loaded.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameTable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameTable.AddNamespace("m", MessageNamespace)

            If GroupAbbrCollection Is Nothing Then
                Return 0
            End If
            Try
                Dim xmlNodeApp As Xml.XmlNode
                Dim xmlNodeList As Xml.XmlNodeList

                ' "//GroupAbbr" matches at any depth, so every GroupAbbr node is counted, and each
                ' node's OuterXml is passed on as a standalone document.
                xmlNodeList = xmlDoc.SelectNodes("//GroupAbbr")
                For Each xmlNodeApp In xmlNodeList
                    groupAbbr = New DataObjectV53.Device.Address.CGroupAbbr
                    SetGroupAbbr(xmlNodeApp.OuterXml, MessageNamespace, groupAbbr)

                    ' The scan runs over the fixed indexes 0 to 1999 instead of Count, so the
                    ' collection must hold at least 2000 slots. Reading past its end throws, the
                    ' catch returns 0 for the whole call, and slots replaced before that stay
                    ' replaced. Only the first equal number is overwritten: an incoming
                    ' GroupAbbrNo 5 replaces the first slot holding 5, and the loop stops.
                    For i = 0 To 1999
                        If groupAbbr.GroupAbbrNo = GroupAbbrCollection.Item(i).GroupAbbrNo Then
                            GroupAbbrCollection.Item(i) = groupAbbr.Copy()
                            Exit For
                        End If
                    Next i
                Next

                Return xmlNodeList.Count

            Catch ex As Exception
                Dim xmlNodeApp As Xml.XmlNode = Nothing

                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Does the same merge as SetGroupAbbrList for ProgramKey elements, matched by KeyNo and
        ''' bounded by Count, so no fixed collection size is assumed. isCompactXPS and isHdd are
        ''' passed through to SetProgramKey to choose format conversions. The return value counts
        ''' every ProgramKey element found, matched or not, and is 0 for a Nothing collection or an
        ''' exception inside the Try.
        ''' </summary>
        Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKeyCollection As DataObjectV53.Device.Address.CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
            Dim i As Integer

            Dim xmlDoc As New Xml.XmlDocument
            ' PreserveWhitespace keeps whitespace-only text nodes, so the OuterXml handed to
            ' SetProgramKey still carries values made only of spaces.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            Dim xmlNameTable As Xml.XmlNamespaceManager = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameTable.AddNamespace("m", MessageNamespace)

            Dim programKey As DataObjectV53.Device.Address.CProgramKey

            If ProgramKeyCollection Is Nothing Then
                Return 0
            End If
            Try
                Dim xmlNodeApp As Xml.XmlNode
                Dim xmlNodeList As Xml.XmlNodeList

                xmlNodeList = xmlDoc.SelectNodes("//ProgramKey")
                For Each xmlNodeApp In xmlNodeList
                    programKey = New DataObjectV53.Device.Address.CProgramKey
                    SetProgramKey(xmlNodeApp.OuterXml, MessageNamespace, programKey, isCompactXPS, isHdd)

                    For i = 0 To ProgramKeyCollection.Count - 1
                        If programKey.KeyNo = ProgramKeyCollection.Item(i).KeyNo Then
                            ' ChgDecimalpoint runs only for keys that found a slot, and before the
                            ' copy is taken, so the stored copy reflects whatever it changes.
                            ChgDecimalpoint(programKey)
                            ProgramKeyCollection.Item(i) = programKey.Copy()
                            Exit For
                        End If
                    Next i
                Next
                Return xmlNodeList.Count
            Catch ex As Exception
                Dim xmlNodeApp As Xml.XmlNode = Nothing

                Return 0
            End Try
        End Function

        ''' <summary>
        ''' Copies BoxInfo fields into the existing box, which must not be Nothing, since no new
        ''' object is created. It returns False when there is no BoxInfo element or when any step
        ''' throws. For example, a missing BoxID text makes .Value throw NullReferenceException, and
        ''' fields assigned before that point stay changed. It returns True once every field has
        ''' been read.
        ''' </summary>
        Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef box As DataObjectV53.Device.Box.CBoxInfo) As Boolean
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameTable As Xml.XmlNamespaceManager
            Dim xmlNodeApp As Xml.XmlNode

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameTable = New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameTable.AddNamespace("m", MessageNamespace)

            Try

                xmlNodeApp = xmlDoc.SelectSingleNode("//BoxInfo")
                If xmlNodeApp IsNot Nothing Then
                    ' BoxID, Attribute, Type, Name and SearchKey are required and read without
                    ' null checks. Every path starts with "//", so with several BoxInfo elements
                    ' each path takes its own first match anywhere in the document.
                    box.BoxID = _
                        xmlDoc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                    box.ComInf.BoxAttribute.Attribute = _
                        xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                    box.ComInf.BoxAttribute.BoxType = _
                        xmlDoc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                    box.ComInf.BoxName = _
                        xmlDoc.SelectSingleNode("//BoxInfo/Name/text()").Value
                    box.SearchKey = _
                        xmlDoc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value

                    ' An empty UserName element has no text node and is skipped, keeping the
                    ' previous value.
                    xmlNodeApp = xmlDoc.SelectSingleNode("//BoxInfo/UserName")
                    If xmlNodeApp IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                        box.CreateInf.UserName = _
                            xmlDoc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                    End If

                    ' ServerName, TrackID, CreatorName, ValidPassword and GenFormatAutoCnv are
                    ' optional: a missing element, or one with no text, leaves the existing value
                    ' in box.
                    xmlNodeApp = xmlDoc.SelectSingleNode("//BoxInfo/ServerName")
                    If xmlNodeApp IsNot Nothing Then
                        If xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()") IsNot Nothing Then
                            box.ServerName = xmlDoc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                        End If
                    End If

                    xmlNodeApp = xmlDoc.SelectSingleNode("//BoxInfo/TrackID")
                    If xmlNodeApp IsNot Nothing AndAlso xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                        box.TrackID = xmlDoc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                    End If

                    If xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()") IsNot Nothing Then
                        box.CreateInf.CreatorName = xmlDoc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value
                    End If

                    If xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()") IsNot Nothing Then
                        box.ValidPassword = xmlDoc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                    End If
                    If xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") IsNot Nothing Then
                        box.GenFormatAutoCnv = xmlDoc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                    End If
                Else
                    Return False
                End If
                'SD-0005 VMは、正常終了として異常終了はBackendで検知＆リトライ、シーケンス中止

                Return True
            Catch ex As Exception
                ' Control leaves the catch with no Return, so the function yields Boolean's
                ' default, False.
                xmlNodeApp = Nothing
            Finally
                ' Finally runs on every path, including the Return True and Return False inside
                ' the Try, and only drops local references.
                xmlNodeApp = Nothing
                xmlDoc = Nothing
                xmlNameTable = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Deserializes the whole message root into a new CAbbr, replaces the caller's reference
        ''' with it, and marks it Modified. Parse and deserialization errors are not caught here. If
        ''' the root element is not the one the serializer maps to CAbbr, Deserialize throws
        ''' InvalidOperationException.
        ''' </summary>
        Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Abbr As DataObjectV53.Device.Address.CAbbr) As Boolean
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNodeApp As Xml.XmlNode
            Dim xmlNodeReader As Xml.XmlNodeReader
            Dim xmlSerializer As XmlSerializer
            Dim xmlObj As Object

            ' Keeping whitespace-only text nodes means an element whose value is only spaces still
            ' has that text when the serializer reads it.
            xmlDoc.PreserveWhitespace = True
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNodeReader = New Xml.XmlNodeReader(xmlDoc.DocumentElement)
            xmlSerializer = New XmlSerializer(GetType(DataObjectV53.Device.Address.CAbbr))
            xmlObj = xmlSerializer.Deserialize(xmlNodeReader)

            If xmlObj IsNot Nothing Then
                Abbr = DirectCast(xmlObj, DataObjectV53.Device.Address.CAbbr)
                Abbr.EditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes straight from the string through a StringReader, so the XmlDocument
        ''' settings used by the other methods are not applied here. The result replaces the
        ''' caller's GroupAbbr and is marked Modified. Exceptions reach the caller; when the caller
        ''' is SetGroupAbbrList, its catch turns them into a return of 0.
        ''' </summary>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef GroupAbbr As DataObjectV53.Device.Address.CGroupAbbr) As Boolean
            Dim xmlSerializer As New XmlSerializer(GetType(DataObjectV53.Device.Address.CGroupAbbr))
            Dim xmlObj = xmlSerializer.Deserialize(New StringReader(xmlMessage))

            If xmlObj IsNot Nothing Then
                GroupAbbr = DirectCast(xmlObj, DataObjectV53.Device.Address.CGroupAbbr)
                GroupAbbr.EditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes the message root into a new CProgramKey, replaces the caller's reference,
        ''' converts file formats when asked, and marks the key Modified. With both flags at their
        ''' default True, the format stays as received. With isCompactXPS = False, "CompactXps"
        ''' becomes "Pdf"; with IsHdd = False, "Xps" becomes "Pdf". The comparisons are
        ''' case-sensitive, so a value such as "xps" is left unchanged.
        ''' </summary>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ProgramKey As DataObjectV53.Device.Address.CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNodeReader As Xml.XmlNodeReader
            Dim xmlSerializer As XmlSerializer
            Dim xmlObj As Object

            xmlDoc.PreserveWhitespace = True
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNodeReader = New Xml.XmlNodeReader(xmlDoc.DocumentElement)
            xmlSerializer = New XmlSerializer(GetType(DataObjectV53.Device.Address.CProgramKey))
            xmlObj = xmlSerializer.Deserialize(xmlNodeReader)

            If xmlObj IsNot Nothing Then
                ProgramKey = DirectCast(xmlObj, DataObjectV53.Device.Address.CProgramKey)
                'Convert the format of Compact XPS from the device to PDF
                If Not isCompactXPS Then
                    Dim scanConfig = ProgramKey.ScanConfiguration
                    If scanConfig.FileFormat = "CompactXps" Then
                        scanConfig.FileFormat = "Pdf"
                    End If
                End If
                'SDL047 Convert the format of XPS from the device to PDF
                If Not IsHdd Then
                    Dim scanConfig = ProgramKey.ScanConfiguration
                    If scanConfig.FileFormat = "Xps" Then
                        scanConfig.FileFormat = "Pdf"
                    End If
                End If
                ProgramKey.EditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes the first AuthSetting element into a new CAuthSetting that replaces the
        ''' caller's reference. It then rebuilds the IP address range list, the FunctionLimit flags
        ''' and the cache-function value by hand. There is no Try, so a missing AuthSetting node
        ''' (xmlNodeApp is Nothing when OuterXml is read) or a missing required FunctionLimit text
        ''' throws to the caller, possibly after AuthSetting has already been replaced.
        ''' </summary>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthSetting As DataObjectV53.Device.UserAuth.CAuthSetting) As Boolean
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameTable As Xml.XmlNamespaceManager
            Dim xmlNodeApp As Xml.XmlNode
            Dim xmlNodeList As Xml.XmlNodeList
            Dim xmlDocAddressRange As Xml.XmlDocument
            Dim retobj As Object
            Dim addressRange As DataObjectV53.Device.UserAuth.Parameter.CAddressRange
            Dim xmlSerializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameTable = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameTable.AddNamespace("m", MessageNamespace)

            xmlNodeApp = xmlDoc.SelectSingleNode("//AuthSetting")
            xmlSerializer = New XmlSerializer(GetType(DataObjectV53.Device.UserAuth.CAuthSetting))
            retobj = xmlSerializer.Deserialize(New StringReader(xmlNodeApp.OuterXml))
            If retobj IsNot Nothing Then
                AuthSetting = DirectCast(retobj, DataObjectV53.Device.UserAuth.CAuthSetting)
                ' The object itself, its server-side flag and its AuthDataSearch part are all
                ' marked Modified, not just the root.
                AuthSetting.EditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified
                AuthSetting.ServerEditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified
                AuthSetting.AuthDataSearch.EditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified

                ' Clearing after deserialization discards whatever the serializer put into
                ' IPAddressRangeList. The list then holds exactly one entry per AddressRange
                ' element, in document order.
                xmlNodeList = xmlDoc.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
                AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Clear()

                For Each xmlNodeApp In xmlNodeList
                    ' Each range is reloaded as its own document so the "//AddressRange/..." paths
                    ' below can match only inside that range; on the full document they would
                    ' return the first range's values every time.
                    xmlDocAddressRange = New Xml.XmlDocument
                    xmlDocAddressRange.LoadXml(xmlNodeApp.OuterXml)
                    addressRange = New DataObjectV53.Device.UserAuth.Parameter.CAddressRange

                    ' Reassigning xmlNodeApp inside the For Each body does not disturb the loop,
                    ' because the enumerator supplies the next AddressRange node on each pass.
                    ' Index, StartAddress and EndAddress keep their CAddressRange defaults when
                    ' their text is absent.
                    xmlNodeApp = xmlDocAddressRange.SelectSingleNode("//AddressRange/Index/text()")
                    If xmlNodeApp IsNot Nothing Then
                        addressRange.Index = xmlNodeApp.Value
                    End If

                    xmlNodeApp = xmlDocAddressRange.SelectSingleNode("//AddressRange/StartAddress/text()")
                    If xmlNodeApp IsNot Nothing Then
                        addressRange.StartAddress = xmlNodeApp.Value
                    End If

                    xmlNodeApp = xmlDocAddressRange.SelectSingleNode("//AddressRange/EndAddress/text()")
                    If xmlNodeApp IsNot Nothing Then
                        addressRange.EndAddress = xmlNodeApp.Value
                    End If

                    AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Add(addressRange.Copy())
                Next

                ' Only server entries whose IsEntryInfo is True are marked Modified; the others
                ' keep the EditFlag the serializer gave them.
                For i As Integer = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).IsEntryInfo Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).EditFlag = DataObjectV53LibCommon.CEnumDefine.EEditFlag.Modified
                    End If
                Next
                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    ' AddressManualInput is optional: if present, its text sets
                    ' EnableAddressManualInput; if absent, IsEnableAddressManualInput is set to
                    ' False instead. Every other FunctionLimit value below is required and read
                    ' without a null check.
                    xmlNodeApp = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    If xmlNodeApp IsNot Nothing Then
                        .EnableAddressManualInput = xmlNodeApp.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    .EnableBox = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    .EnableCopy = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    ' The second set of flags is read from the same Copy, Fax, Print, PrintSend
                    ' and Scan elements as the first, so each "2" property receives the same text
                    ' as its counterpart.
                    .EnableCopy2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan2 = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                    .EnableWebBrowser = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value
                    .EnableMobilePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value
                    .EnableUsbRead = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                    ' This is called only after every FunctionLimit value has been assigned, so it
                    ' works on the full set read from this message.
                    SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
                End With

                ' The comparison ignores case through ToUpper, so "None", "none" and "NONE" all
                ' become "Disable"; any other value stays as deserialized.
                If AuthSetting.AuthMode.AuthCasheFunction.ToUpper().Equals("NONE") Then
                    AuthSetting.AuthMode.AuthCasheFunction = "Disable"
                End If

                'SD-0005 VMは、正常終了として異常終了はBackendで検知＆リトライ、シーケンス中止

                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Deserializes the first AuthDevice element into a new CAuthDeviceSetting that replaces
        ''' the caller's reference. For card authentication it then appends the enabled card types,
        ''' derives the primary CardType and secondary CardType2, and collects the Ssfc
        ''' discrimination codes. No Try is used, so a missing AuthDevice node, CardType text or
        ''' DiscriminationCode text throws to the caller. The cardType parameter is not read.
        ''' </summary>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal cardType As String) As Boolean
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameTable As Xml.XmlNamespaceManager
            Dim xmlNodeApp As Xml.XmlNode
            Dim xmlNodeList As Xml.XmlNodeList
            Dim xmlDocEnableCardType As Xml.XmlDocument
            Dim retobj As Object
            Dim enableCardType As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CEnableCardType
            Dim xmlSerializer As XmlSerializer

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameTable = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameTable.AddNamespace("m", MessageNamespace)
            xmlNodeApp = xmlDoc.SelectSingleNode("//AuthDevice")
            xmlSerializer = New XmlSerializer(GetType(DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting))
            retobj = xmlSerializer.Deserialize(New StringReader(xmlNodeApp.OuterXml))
            If retobj IsNot Nothing Then
                AuthDeviceSetting = DirectCast(retobj, DataObjectV53.Device.AdminSetting.Permanent.CAuthDeviceSetting)

                ' Only the exact, case-sensitive value "CardAuth" triggers the card handling; any
                ' other method returns True with just the deserialized object.
                If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then
                    'Card

                    xmlNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                    ' Entries are appended to EnableCardTypeList as the serializer left it,
                    ' without clearing it first. Each EnableCardType is reloaded on its own so
                    ' that "//EnableCardType/CardType" reads that entry's own type.
                    For Each xmlNodeApp In xmlNodeList
                        xmlDocEnableCardType = New Xml.XmlDocument
                        xmlDocEnableCardType.LoadXml(xmlNodeApp.OuterXml)
                        enableCardType = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CEnableCardType
                        enableCardType.CardType = xmlDocEnableCardType.SelectSingleNode("//EnableCardType/CardType/text()").Value

                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(enableCardType.Copy())
                    Next

                    'EnableCardTypeList‚Ì‚·‚×‚Ä‚ÌCardType‚Ìó‹µ‚ð”»’f
                    If AuthDeviceSetting.IsCard() AndAlso _
                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                        ' Worked example with an empty CardType: for types [Ssfc, Mifare],
                        ' CardType becomes "Ssfc" and CardType2 becomes "Mifare". For [Mifare]
                        ' alone, CardType stays empty and CardType2 becomes "Mifare", and the step
                        ' after the loop then moves it up to CardType. The first non-Mifare type
                        ' wins and later types don't overwrite it.
                        For Each enableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            'Primary‚ÆSecondary‚ð”»’f
                            '1–Ú
                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso _
                                Not enableCardType.CardType = "Mifare" Then
                                AuthDeviceSetting.CardAuthSetting.CardType = enableCardType.CardType
                            End If

                            'Mifare‚Ì”»’f
                            If enableCardType.CardType = "Mifare" Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                            End If

                            'SSFC‚Ìì‹Æ
                            If "Ssfc".Equals(enableCardType.CardType) Then
                                ' A Nothing or empty CompanyCode is normalised to String.Empty; a
                                ' non-empty code is kept.
                                If (String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode)) Then
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                End If

                                ' This search runs each time an Ssfc entry is met in the loop.
                                ' Each run appends every DiscriminationCode in the message to
                                ' DiscriminationCodeList without clearing the list.
                                xmlNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                Dim discriminationCodeInf As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf = Nothing
                                For Each xmlNodeApp In xmlNodeList
                                    xmlDocEnableCardType = New Xml.XmlDocument
                                    xmlDocEnableCardType.LoadXml(xmlNodeApp.OuterXml)
                                    discriminationCodeInf = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf
                                    discriminationCodeInf.DiscriminationCode = xmlDocEnableCardType.SelectSingleNode("//DiscriminationCode/text()").Value
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(discriminationCodeInf)
                                Next
                            End If
                        Next

                        'CardType2‚ÌÛˆø‚«‚©‚¦‚é
                        If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            ' If only CardType2 is set, for example "Mifare", it moves to CardType
                            ' and CardType2 is emptied. The ElseIf empties CardType2 when it just
                            ' repeats CardType, for example when the deserialized CardType was
                            ' already "Mifare" and the list also contained Mifare.
                            AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                        End If
                    End If
                End If

                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>
        ''' Fills the existing Tsi, which must not be Nothing, from a TsiConfiguration element. It
        ''' reads the flags, an optional nested TsiConfiguration2 block and both TSI lists,
        ''' replacing each list with a fresh collection. It returns True, leaving Tsi untouched,
        ''' when no TsiConfiguration exists. Any exception returns False, and fields assigned before
        ''' the failure keep their new values.
        ''' </summary>
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As DataObjectV53.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim xmlDoc As New Xml.XmlDocument
            Dim xmlNameTable As Xml.XmlNamespaceManager
            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNameTable = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            xmlNameTable.AddNamespace("m", MessageNamespace)

            Dim xmlNodeApp As Xml.XmlNode
            Dim TsiSetting As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting
            Dim xmlNodeList As Xml.XmlNodeList
            Dim xmlSerializer As XmlSerializer
            Dim retobj As Object
            Try
                xmlNodeApp = xmlDoc.SelectSingleNode("//TsiConfiguration")
                'Root ‚Ìì¬
                If xmlNodeApp IsNot Nothing Then
                    'ƒm[ƒh‚ª‘¶Ý‚·‚é‚©–â‚¢‡‚í‚»
                    Tsi.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlNameTable).Value
                    Tsi.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlNameTable).Value
                    ' PrintAfterReceived is optional and read from InnerText, so an empty element
                    ' yields an empty string instead of being skipped as the text() checks
                    ' elsewhere would.
                    xmlNodeApp = xmlDoc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", xmlNameTable)
                    If xmlNodeApp IsNot Nothing Then
                        Tsi.PrintAfterReceived = xmlNodeApp.InnerText
                    End If
                    ' bizhub PRESS C1070/C1070P/C80HC/C70hc/C60hc/literamSC+ ‚Ì“ú¬•ÊÝ’è‚ðŽæ“¾‚·‚é

                    xmlNodeApp = xmlDoc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", xmlNameTable)
                    ' TsiConfiguration2 is looked for as a direct child of TsiConfiguration. When
                    ' it is present, its Enable, NotExistSpecifiedBox and PrintAfterReceived
                    ' values are required, and they are read through "//TsiConfiguration2/..."
                    ' paths that search the whole document.
                    If xmlNodeApp IsNot Nothing Then
                        Tsi.TsiConfiguration2.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration2/Enable/text()", xmlNameTable).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", xmlNameTable).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = xmlDoc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", xmlNameTable).Value

                        'List‚ðƒNƒŠƒA‚·‚é
                        xmlNodeList = xmlDoc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")
                        ' Installing a new collection drops all earlier entries, so the list ends
                        ' with one entry per Tsi element, in document order.
                        Tsi.TsiConfiguration2.TsiList = Nothing
                        Tsi.TsiConfiguration2.TsiList = New DataObjectV53Lib.Device.AdminSetting.Permanent.Parameter.CTsiCollection()
                        Dim count As Integer = 0
                        For Each xmlNodeAppInner As Xml.XmlNode In xmlNodeList
                            TsiSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting

                            ' Destination and Index are required and looked up relative to the
                            ' current Tsi element, while TsiInfo is optional. These hand-read
                            ' values survive only if the deserializer below returns Nothing,
                            ' because a returned object replaces TsiSetting entirely.
                            TsiSetting.Destination = xmlNodeAppInner.SelectSingleNode("Destination", xmlNameTable).InnerText
                            TsiSetting.Index = xmlNodeAppInner.SelectSingleNode("Index", xmlNameTable).InnerText
                            xmlNodeApp = xmlNodeAppInner.SelectSingleNode("TsiInfo/text()", xmlNameTable)
                            If xmlNodeApp IsNot Nothing Then
                                TsiSetting.TsiInfo = xmlNodeApp.Value
                            End If
                            xmlSerializer = New XmlSerializer(GetType(DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            ' The Tsi element's children are rewrapped under a CTsiSetting root
                            ' before deserializing. For example, <Tsi><Index>1</Index></Tsi>
                            ' becomes <CTsiSetting><Index>1</Index></CTsiSetting>.
                            retobj = xmlSerializer.Deserialize(New StringReader("<CTsiSetting>" + xmlNodeAppInner.InnerXml + "</CTsiSetting>"))

                            If retobj IsNot Nothing Then
                                TsiSetting = DirectCast(retobj, DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            End If

                            Tsi.TsiConfiguration2.TsiList.Add(TsiSetting.Copy())
                            count = count + 1
                        Next
                    End If

                    'List‚ðƒNƒŠƒA‚·‚é
                    xmlNodeList = xmlDoc.SelectNodes("//TsiConfiguration/TsiList/Tsi")
                    ' "//TsiConfiguration/TsiList/Tsi" needs a TsiList whose parent is named
                    ' TsiConfiguration, so the entries under TsiConfiguration2's own TsiList are
                    ' not picked up again here.
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DataObjectV53Lib.Device.AdminSetting.Permanent.Parameter.CTsiCollection()

                    Dim count1 As Integer = 0
                    For Each xmlNodeAppInner As Xml.XmlNode In xmlNodeList
                        TsiSetting = New DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting

                        ' Each entry gets the same handling as in the TsiConfiguration2 list:
                        ' required Destination and Index, optional TsiInfo, then replacement by
                        ' the deserialized object when one is returned.
                        TsiSetting.Destination = xmlNodeAppInner.SelectSingleNode("Destination", xmlNameTable).InnerText
                        TsiSetting.Index = xmlNodeAppInner.SelectSingleNode("Index", xmlNameTable).InnerText
                        xmlNodeApp = xmlNodeAppInner.SelectSingleNode("TsiInfo/text()", xmlNameTable)
                        If xmlNodeApp IsNot Nothing Then
                            TsiSetting.TsiInfo = xmlNodeApp.Value
                        End If
                        xmlSerializer = New XmlSerializer(GetType(DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        retobj = xmlSerializer.Deserialize(New StringReader("<CTsiSetting>" + xmlNodeAppInner.InnerXml + "</CTsiSetting>"))

                        If retobj IsNot Nothing Then
                            TsiSetting = DirectCast(retobj, DataObjectV53.Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If

                        Tsi.TsiList.Add(TsiSetting.Copy())
                        count1 = count1 + 1
                    Next
                End If

                Return True
            Catch ex As Exception
                ' Any failure ends here, including a missing required value. Tsi keeps what was
                ' assigned before the exception, and a list replaced earlier may be only partly
                ' filled.
                xmlNodeApp = Nothing
                Return False
            End Try
        End Function
    End Class
End Namespace
