' Turns XML messages from a device into the SDK's data objects: program keys, boxes, abbreviated
' and group addresses, error info, authentication settings and authentication-device settings.
' Each function parses the message string, fills or replaces the ByRef object, and returns True,
' or a count, on success. Most hand the message root, or a selected element, to an XmlSerializer
' and then set EditFlag fields to Registered. SetBox, the address ranges, the function limits and
' the card types are read node by node with XPath instead, which lets optional elements be
' skipped. SetProgramKeyList calls SetProgramKey once for each ProgramKey node.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box


Imports M = DRADEVIO.bt.psa.v4.DataObjectV613.Msg
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Merges program keys from a message into an existing collection by key number. It returns how
    ''' many ProgramKey elements the message held, whether or not they matched. Keys whose KeyNo is
    ''' not already in the collection are dropped, and the collection never grows. A Nothing
    ''' collection returns 0, but only after the XML is loaded, so malformed XML still throws.
    ''' Errors inside the Try also give 0. Example: merging keys 1, 2 and 5 into a collection
    ''' holding 1 and 2 replaces those two entries and returns 3.
    ''' </summary>
    Public Shared Function SetProgramKeyList(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                   ByRef ProgramKeyCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKeyCollection, ByVal isCompactXPS As Boolean, ByVal isHdd As Boolean) As Integer
        Dim __doc As XmlDocument = New XmlDocument()
        'define the documents
        __doc.PreserveWhitespace = True
        ' With no resolver set, external DTDs and entities named in the message are not fetched.
        ' The other document-based functions below use the same setting.
        __doc.XmlResolver = Nothing

        __doc.LoadXml(xmlMessage)
        Dim __nsmgr As XmlNamespaceManager = New XmlNamespaceManager(__doc.NameTable)
        __nsmgr.AddNamespace("m", MessageNamespace)
        If ProgramKeyCollection Is Nothing Then
            Return 0
        End If
        Try
            Dim xnList As XmlNodeList = __doc.SelectNodes("//ProgramKey")

            ' Each ProgramKey node is deserialized on its own from its OuterXml. The CompactXPS
            ' and HDD flags are passed through, so the format fallbacks apply to each key.
            For Each __xnode As XmlNode In xnList
                Dim tempImage As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey()
                SetProgramKey(__xnode.OuterXml, MessageNamespace, tempImage, isCompactXPS, isHdd)

                For i As Integer = 0 To ProgramKeyCollection.Count - 1
                    ' Only the first slot with a matching KeyNo is replaced. ChgDecimalpoint runs
                    ' on matched keys only, and the slot receives the result of Copy(), not
                    ' tempImage itself.
                    If tempImage.KeyNo = ProgramKeyCollection.Item(i).KeyNo Then
                        ChgDecimalpoint(tempImage)
                        ProgramKeyCollection.Item(i) = tempImage.Copy()
                        Exit For
                    End If
                Next
            Next
            Return xnList.Count
        Catch ex As Exception
            Dim node As XmlNode = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fills an existing CBoxInfo from the first BoxInfo element and returns True, or returns False
    ''' when there is no such element. BoxID, attribute, type, name and search key are required. If
    ''' one of their text nodes is missing, the exception is caught and the function ends with the
    ''' default Boolean, False. Fields assigned before the failure stay set. The remaining elements
    ''' are optional and leave their fields untouched when absent. box must already be non-Nothing,
    ''' because its members are written rather than the reference replaced.
    ''' </summary>
    Public Shared Function SetBox(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef box As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Box.CBoxInfo) As Boolean

        Dim doc As XmlDocument = New XmlDocument()
        doc.XmlResolver = Nothing
        ' Parsing happens outside the Try, so malformed XML throws to the caller instead of
        ' returning False.
        doc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode
        Try
            node = doc.SelectSingleNode("//BoxInfo")
            If Not (node Is Nothing) Then
                box.BoxID = doc.SelectSingleNode("//BoxInfo/BoxID/text()").Value
                box.ComInf.BoxAttribute.Attribute = doc.SelectSingleNode("//BoxInfo/BoxAttribute/Attribute/text()").Value
                box.ComInf.BoxAttribute.BoxType = doc.SelectSingleNode("//BoxInfo/BoxAttribute/Type/text()").Value
                box.ComInf.BoxName = doc.SelectSingleNode("//BoxInfo/Name/text()").Value
                box.SearchKey = doc.SelectSingleNode("//BoxInfo/SearchKey/text()").Value
                node = doc.SelectSingleNode("//BoxInfo/UserName")
                ' These two check the element and its text, so an empty element is skipped.
                If Not (node Is Nothing) AndAlso doc.SelectSingleNode("//BoxInfo/UserName/text()") IsNot Nothing Then
                    box.CreateInf.UserName = doc.SelectSingleNode("//BoxInfo/UserName/text()").Value
                End If
                node = doc.SelectSingleNode("//BoxInfo/ServerName")
                If Not (node Is Nothing) AndAlso Not doc.SelectSingleNode("//BoxInfo/ServerName/text()") Is Nothing Then
                    box.ServerName = doc.SelectSingleNode("//BoxInfo/ServerName/text()").Value
                End If
                node = doc.SelectSingleNode("//BoxInfo/TrackID")
                If Not (node Is Nothing) AndAlso doc.SelectSingleNode("//BoxInfo/TrackID/text()") IsNot Nothing Then
                    box.TrackID = doc.SelectSingleNode("//BoxInfo/TrackID/text()").Value
                End If
                ' From here on only the text node is tested, so an element that is present but
                ' empty is treated like a missing one.
                If Not doc.SelectSingleNode("//BoxInfo/CreatorName/text()") Is Nothing Then

                    box.CreateInf.CreatorName = doc.SelectSingleNode("//BoxInfo/CreatorName/text()").Value

                End If
                If Not doc.SelectSingleNode("//BoxInfo/ValidPassword/text()") Is Nothing Then
                    box.ValidPassword = doc.SelectSingleNode("//BoxInfo/ValidPassword/text()").Value
                End If
                If Not doc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()") Is Nothing Then
                    box.GenFormatAutoCnv = doc.SelectSingleNode("//BoxInfo/GenFormatAutoCnv/text()").Value
                End If
                If Not doc.SelectSingleNode("//BoxInfo/SmbEncryption/text()") Is Nothing Then
                    box.SmbEncryption = doc.SelectSingleNode("//BoxInfo/SmbEncryption/text()").Value
                End If

            Else
                Return False
            End If
            Return True
        Catch ex As Exception
            node = Nothing
        Finally
            node = Nothing
            doc = Nothing
            nsmgr = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Deserializes the whole message root as a CAbbr, replaces the caller's reference with it, and
    ''' marks it Registered. Parse and deserialization errors are not caught. A root element that
    ''' CAbbr does not map to throws rather than returning False.
    ''' </summary>
    Public Shared Function SetAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef Abbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr) As Boolean
        Dim abbrDocument As XmlDocument = New XmlDocument()
        Dim abbrXmlNodeReader As XmlNodeReader
        Dim abbrSerializer As XmlSerializer
        Dim tempabbr As Object
        'define the documents
        abbrDocument.PreserveWhitespace = True
        abbrDocument.XmlResolver = Nothing

        'load xml string into document
        abbrDocument.LoadXml(xmlMessage)

        'convert document to xml node reader
        abbrXmlNodeReader = New XmlNodeReader(abbrDocument.DocumentElement)
        'create serializer of CAbbr type
        abbrSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr))
        tempabbr = abbrSerializer.Deserialize(abbrXmlNodeReader)
        If Not tempabbr Is Nothing Then
            Abbr = CType(tempabbr, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CAbbr)
            Abbr.EditFlag = CEnumDefine.EEditFlag.Registered

            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Follows the same pattern as SetAbbr for CSetErrorInfo, but sets no edit flag. Errors
    ''' propagate to the caller.
    ''' </summary>
    Public Shared Function SetErrorInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef ErrorInfo As DRADEVIO.bt.psa.v4.Data.CSetErrorInfo) As Boolean
        Dim doc As XmlDocument = New XmlDocument()
        Dim reader As XmlNodeReader
        Dim serializer As XmlSerializer
        Dim obj As Object
        'define the documents
        doc.PreserveWhitespace = True
        doc.XmlResolver = Nothing

        'load xml string into document
        doc.LoadXml(xmlMessage)

        'convert document to xml node reader
        reader = New XmlNodeReader(doc.DocumentElement)
        'create serializer of CSetErrorInfo type
        serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.Data.CSetErrorInfo))
        obj = serializer.Deserialize(reader)
        If Not obj Is Nothing Then
            ErrorInfo = CType(obj, DRADEVIO.bt.psa.v4.Data.CSetErrorInfo)
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Deserializes straight from the string without an XmlDocument, so no XmlResolver or
    ''' PreserveWhitespace setting is made here. The result replaces the caller's CGroupAbbr and is
    ''' marked Registered.
    ''' </summary>
    Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                           ByRef GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr) As Boolean
        Dim serializer As XmlSerializer
        Dim obj As Object

        'create serializer of CGroupAbbr type
        serializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr))
        obj = serializer.Deserialize(New StringReader(xmlMessage))
        If Not obj Is Nothing Then
            GroupAbbr = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CGroupAbbr)
            GroupAbbr.EditFlag = CEnumDefine.EEditFlag.Registered
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Deserializes one program key, then replaces scan file formats the target cannot use. With
    ''' isCompactXPS False, "CompactXps" becomes "Pdf"; with IsHdd False, "Xps" becomes "Pdf". Both
    ''' checks run in order on the same field. A CompactXps key with both flags False becomes Pdf at
    ''' the first check, and the second check leaves it as Pdf. Both flags default to True, which
    ''' changes nothing.
    ''' </summary>
    Public Shared Function SetProgramKey(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                               ByRef ProgramKey As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey, Optional ByVal isCompactXPS As Boolean = True,
                                         Optional ByVal IsHdd As Boolean = True) As Boolean
        Dim prgDoc As XmlDocument = New XmlDocument()
        Dim prgReader As XmlNodeReader
        Dim prgSerializer As XmlSerializer
        Dim obj As Object
        'define the documents
        prgDoc.PreserveWhitespace = True
        prgDoc.XmlResolver = Nothing

        'load xml string into document
        prgDoc.LoadXml(xmlMessage)

        'convert document to xml node reader
        prgReader = New XmlNodeReader(prgDoc.DocumentElement)

        'create serializer of CProgramKey type
        prgSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey))
        obj = prgSerializer.Deserialize(prgReader)
        If Not obj Is Nothing Then
            ProgramKey = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.CProgramKey)
            If isCompactXPS = False Then
                With ProgramKey.ScanConfiguration
                    If .FileFormat = "CompactXps" Then
                        .FileFormat = "Pdf"
                    End If

                End With
            End If
            If IsHdd = False Then
                With ProgramKey.ScanConfiguration
                    If .FileFormat = "Xps" Then
                        .FileFormat = "Pdf"
                    End If
                End With
            End If
            ProgramKey.EditFlag = CEnumDefine.EEditFlag.Registered

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a CAuthSetting from the first AuthSetting element and marks it and its sub-settings
    ''' Registered. It then rebuilds the address ranges and function limits by hand from the XML.
    ''' The message must contain AuthSetting, because its OuterXml is read without a check, and
    ''' deserialization errors are not caught. Returns True when the serializer yields an object.
    ''' </summary>
    Public Shared Function SetAuthentication(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                              ByRef AuthSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting) As Boolean
        Dim doc As XmlDocument = New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//AuthSetting")
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting))
        Dim obj As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If Not obj Is Nothing Then
            AuthSetting = CType(obj, DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting)
            AuthSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.ServerEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.ExtensionServerEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.JobExecutionEditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.AuthDataSearch.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.StrengthenAuthSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            AuthSetting.ServerGroupSetting.EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
            ' The deserialized address-range list is cleared and rebuilt from the raw AddressRange
            ' elements. It ends with one entry per element, in document order.
            Dim childNodes As XmlNodeList = doc.SelectNodes("//AuthSetting/CommonMode/IPAddressRangeSettings/IPAddressRangeList/AddressRange")
            AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Clear()
            Dim childNode As XmlNode
            Dim tempDoc As XmlDocument
            Dim tempAddressRange As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAddressRange
            Dim tempAddressRangeNode As XmlNode
            For Each childNode In childNodes
                ' Loading each range into its own document makes the //AddressRange paths below
                ' see only this range. A missing Index, StartAddress or EndAddress keeps the new
                ' object's default.
                tempDoc = New XmlDocument()
                tempDoc.LoadXml(childNode.OuterXml)
                tempAddressRange = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAddressRange()
                tempAddressRangeNode = tempDoc.SelectSingleNode("//AddressRange/Index/text()")
                If Not tempAddressRangeNode Is Nothing Then
                    tempAddressRange.Index = tempAddressRangeNode.Value
                End If
                tempAddressRangeNode = tempDoc.SelectSingleNode("//AddressRange/StartAddress/text()")
                If Not tempAddressRangeNode Is Nothing Then
                    tempAddressRange.StartAddress = tempAddressRangeNode.Value
                End If
                tempAddressRangeNode = tempDoc.SelectSingleNode("//AddressRange/EndAddress/text()")
                If Not tempAddressRangeNode Is Nothing Then
                    tempAddressRange.EndAddress = tempAddressRangeNode.Value
                End If
                AuthSetting.CommonMode.IPAddressRangeSettings.IPAddressRangeList.Add(tempAddressRange.Copy())
            Next

            ' In each server-group list, only entries whose IsEntryInfo is True are marked
            ' Registered. The others keep the flag the serializer gave them.
            For index As Integer = 0 To AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Count - 1
                If AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Item(index).IsEntryInfo Then
                    AuthSetting.ServerGroupSetting.AuthenticationServerInfoList.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For index As Integer = 0 To AuthSetting.ServerGroupSetting.ServerGroupInfoList.Count - 1
                If AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(index).IsEntryInfo Then
                    AuthSetting.ServerGroupSetting.ServerGroupInfoList.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For index As Integer = 0 To AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Count - 1
                If AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Item(index).IsEntryInfo Then
                    AuthSetting.ServerGroupSetting.IccServerGroupInfoList.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For index As Integer = 0 To AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Count - 1
                If AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(index).IsEntryInfo Then
                    AuthSetting.ServerGroupSetting.IccServerGroupServerInfoList.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For index As Integer = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Count - 1
                If AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Item(index).IsEntryInfo Then
                    AuthSetting.ServerGroupSetting.SimpleServerGroupInfoList.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next

            For index As Integer = 0 To AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Count - 1
                If AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Item(index).IsEntryInfo Then
                    AuthSetting.ServerGroupSetting.SimpleServerGroupServerInfoList.Item(index).EditFlag = DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                End If
            Next
            ' Function limits are read node by node. AddressManualInput is optional; when it is
            ' absent, IsEnableAddressManualInput is set to False. Every other element here is
            ' required, and a missing text node throws because no Try surrounds these reads.
            With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                Dim enableAddressManualInput As XmlNode = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                If Not enableAddressManualInput Is Nothing Then
                    .EnableAddressManualInput = enableAddressManualInput.Value
                Else
                    .IsEnableAddressManualInput = False
                End If
                .EnableBox = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                .EnableCopy = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                .EnableFaxSend = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                .EnablePrint = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                .EnablePrintSend = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                .EnableScan = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value

                ' The second set of flags is read from the same Copy, Fax, Print, PrintSend and
                ' Scan nodes, so both sets start with equal values.
                .EnableCopy2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                .EnableFaxSend2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                .EnablePrint2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                .EnablePrintSend2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                .EnableScan2 = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value

                .EnableScanToUsb = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                .EnableWebBrowser = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/WebBrowser/text()").Value

                .EnableMobilePrint = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/MobilePrint/text()").Value

                .EnableUsbRead = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/UsbRead/text()").Value
                .EnableFileUpload = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileUpload/text()").Value
                .EnableFileDownload = doc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/FileDownload/text()").Value

                ' Runs only after all the limit fields are filled, because it receives the
                ' ServerSetting that holds them.
                CMessageUtility.SetConvertToServerFunctionSetting(AuthSetting.AuthMode.ServerSetting)
            End With

            ' A cache function of "NONE" in any letter case, such as "none", is stored as
            ' "Disable". Other values are kept.
            If AuthSetting.AuthMode.AuthCasheFunction.ToUpper.Equals("NONE") Then
                AuthSetting.AuthMode.AuthCasheFunction = "Disable"
            End If

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a CAuthDeviceSetting from the first AuthDevice element. For card authentication, it
    ''' also fills the card type list and derives CardType and CardType2 from it. The message must
    ''' contain AuthDevice, because its OuterXml is read unchecked, and errors are not caught.
    ''' Returns True when the serializer yields an object.
    ''' </summary>
    Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
                                                            ByRef AuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal cardType As String) As Boolean
        Dim doc As XmlDocument = New XmlDocument()
        doc.XmlResolver = Nothing
        doc.LoadXml(xmlMessage)
        Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
        nsmgr.AddNamespace("m", MessageNamespace)
        Dim node As XmlNode = doc.SelectSingleNode("//AuthDevice")
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.CAuthDeviceSetting))
        Dim obj As Object = serializer.Deserialize(New StringReader(node.OuterXml))
        If Not obj Is Nothing Then
            AuthDeviceSetting = CType(obj, CAuthDeviceSetting)
            ' The card handling below runs only when the method is exactly "CardAuth". Otherwise
            ' the deserialized object is returned as it is.
            If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then

                Dim childNodes As XmlNodeList = doc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                Dim childNode As XmlNode
                Dim tempDoc As XmlDocument
                Dim tempEnableCardType As CEnableCardType
                ' Each EnableCardType is read from its own document and appended to
                ' EnableCardTypeList. A CardType element without text throws.
                For Each childNode In childNodes
                    tempDoc = New XmlDocument()
                    tempDoc.LoadXml(childNode.OuterXml)
                    tempEnableCardType = New CEnableCardType()
                    tempEnableCardType.CardType = tempDoc.SelectSingleNode("//EnableCardType/CardType/text()").Value
                    AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(tempEnableCardType.Copy())
                Next
                ' The slot rules below apply only when IsCard holds and at least one card type is
                ' in the list.
                If AuthDeviceSetting.IsCard AndAlso AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0 Then
                    Dim android As Boolean = False
                    Dim mifare As Boolean = False
                    For Each cardTypeTemp As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                        If cardTypeTemp.CardType = "Mifare" Then
                            mifare = True
                        ElseIf cardTypeTemp.CardType = "Android" Then
                            android = True
                        End If
                    Next
                    ' When both Mifare and Android are enabled, Mifare fills CardType and Android
                    ' fills CardType2, each only if that slot is still empty.
                    If mifare AndAlso android Then
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                            AuthDeviceSetting.CardAuthSetting.CardType = "Mifare"
                        End If
                        If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                            AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                        End If
                    Else
                        ' Otherwise, the first type other than Mifare and Android fills an empty
                        ' CardType, and Mifare or Android goes to CardType2. Example: types Ssfc
                        ' then Android, with both slots empty, give CardType "Ssfc" and CardType2
                        ' "Android".
                        For Each cardTypeTemp As CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList

                            If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso cardTypeTemp.CardType <> "Mifare" AndAlso cardTypeTemp.CardType <> "Android" Then
                                AuthDeviceSetting.CardAuthSetting.CardType = cardTypeTemp.CardType
                            End If
                            If cardTypeTemp.CardType = "Mifare" Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                            ElseIf cardTypeTemp.CardType = "Android" Then
                                AuthDeviceSetting.CardAuthSetting.CardType2 = "Android"
                            End If
                            ' For an Ssfc card, an empty or Nothing CompanyCode becomes an empty
                            ' string, and every DiscriminationCode element is appended to the
                            ' list.
                            If "Ssfc".Equals(cardTypeTemp.CardType) Then
                                If String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode) Then
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.CompanyCode = String.Empty
                                End If
                                childNodes = doc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                                For Each childNode In childNodes
                                    tempDoc = New XmlDocument()
                                    tempDoc.LoadXml(childNode.OuterXml)
                                    Dim tempDiscriminationCodeinf As New CDiscriminationCodeinf()
                                    tempDiscriminationCodeinf.DiscriminationCode = tempDoc.SelectSingleNode("//DiscriminationCode/text()").Value
                                    AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(tempDiscriminationCodeinf)
                                Next
                            End If
                        Next
                    End If
                    ' A lone CardType2 moves into CardType, and a CardType2 equal to CardType is
                    ' cleared. Example: with only Mifare enabled and CardType empty, CardType2 is
                    ' set to "Mifare" above and ends here as CardType "Mifare" with CardType2
                    ' empty. The ElseIf is reached with CardType2 set only when CardType is
                    ' non-empty, so Equals is never called on Nothing.
                    If Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) Then
                        AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    ElseIf Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso AuthDeviceSetting.CardAuthSetting.CardType.Equals(AuthDeviceSetting.CardAuthSetting.CardType2) Then
                        AuthDeviceSetting.CardAuthSetting.CardType2 = String.Empty
                    End If
                End If

            End If
            Return True
        End If
        Return False
    End Function

End Class

End Namespace
