' Turns XML messages received from a device into the setting objects handed back through ByRef
' parameters. Most functions find one element, deserialize its markup with XmlSerializer, and then
' refill fields or lists from XPath queries on the same document. Each function returns True on
' success and False when deserialization yields Nothing or a checked node is absent. Only SetTsi,
' SetFileListStamp and SetHeaderFooterInf catch exceptions; in the others, parse errors and
' missing required nodes propagate to the caller. The SDKLIBV401 symbol chooses between the V401
' and V40 namespaces, which supply the same type names and the MFP alias.
Imports System.Xml.Serialization
Imports System.Xml
Imports System.IO

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Converter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV401
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Converter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports MFP = DRADEVIO.bt.psa.v4.DataObjectV40
#End If
Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' Deserializes the whole message as a CGroupAbbr, so the root element must be the one the
        ''' serializer expects for that type; otherwise Deserialize throws rather than returning
        ''' False. MessageNamespace is accepted but not read. On success the result's EditFlag is
        ''' set to Registered.
        ''' </summary>
        Public Shared Function SetGroupAbbr(ByVal xmlMessage As String, _
              ByVal MessageNamespace As String, ByRef GroupAbbr As MFP.Device.Address.CGroupAbbr) As Boolean

            ' A new serializer is built on every call; nothing is cached between calls.
            Dim SerialzedObject As New XmlSerializer(GetType(CGroupAbbr))
            Dim obj As Object
            obj = SerialzedObject.Deserialize(New StringReader(xmlMessage))

            If Not (obj Is Nothing) Then
                GroupAbbr = DirectCast(obj, MFP.Device.Address.CGroupAbbr)
                GroupAbbr.EditFlag = MFP.Device.Common.CEnumDefine.EEditFlag.Registered

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Loads the message into an XmlDocument and deserializes its root element as a
        ''' CProgramKey. It then rewrites the scan file format according to the two flags and marks
        ''' the key Registered. Both flags default to True, and in that case the format is left as
        ''' received.
        ''' </summary>
        Public Shared Function SetProgramKey(ByVal xmlMessage As String, _
             ByVal MessageNamespace As String, ByRef ProgramKey As CProgramKey, Optional ByVal isCompactXPS As Boolean = True, Optional ByVal IsHdd As Boolean = True) As Boolean
            Dim xmldoc As New System.Xml.XmlDocument
            Dim nodereader As XmlNodeReader

            ' With no resolver, external DTDs and entities referenced by the message are not
            ' fetched while loading.
            xmldoc.XmlResolver = Nothing
            ' Keeps whitespace-only text nodes in the document, so they reach the serializer
            ' through the node reader instead of being dropped at load time.
            xmldoc.PreserveWhitespace = True
            xmldoc.LoadXml(xmlMessage)
            ' The reader starts at DocumentElement, so the message root itself must be the
            ' CProgramKey element.
            nodereader = New XmlNodeReader(xmldoc.DocumentElement)

            Dim SerialzedObject As New XmlSerializer(GetType(CProgramKey))
            Dim obj As Object
            obj = SerialzedObject.Deserialize(nodereader)
            If Not (obj Is Nothing) Then
                ProgramKey = DirectCast(obj, CProgramKey)

                ' Example: when isCompactXPS is False and FileFormat is "CompactXps", FileFormat
                ' becomes "Pdf". The comparison is exact and case-sensitive, so "compactxps" is
                ' left unchanged.
                If isCompactXPS = False Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "CompactXps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If

                ' Runs after the CompactXps check and is independent of it. When IsHdd is False,
                ' only "Xps" becomes "Pdf"; a "CompactXps" value that was kept by the previous
                ' step stays as it is.
                If IsHdd = False Then
                    With ProgramKey.ScanConfiguration
                        If .FileFormat = "Xps" Then
                            .FileFormat = "Pdf"
                        End If
                    End With
                End If
                ProgramKey.EditFlag = MFP.Device.Common.CEnumDefine.EEditFlag.Registered

                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Deserializes the first AuthSetting element found anywhere in the message, marks it and
        ''' its entry-info servers Registered, and then reads the FunctionLimit switches directly
        ''' from the XML text. AuthMode, ServerSetting and its server list must be present on the
        ''' deserialized object for the loop to run.
        ''' </summary>
        Public Shared Function SetAuthentication(ByVal xmlMessage As String, _
              ByVal MessageNamespace As String, ByRef AuthSetting As MFP.Device.UserAuth.CAuthSetting) As Boolean

            Dim IneditingAuthServerNode As XmlNode
            Dim i As Integer
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlAuthSetting As XmlNode
            Dim obj As Object

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)
            ' "//AuthSetting" returns the first match in document order. If there is no match, the
            ' OuterXml call below throws a NullReferenceException, which is not caught here.
            xmlAuthSetting = xmlDoc.SelectSingleNode("//AuthSetting")


            Dim SerialzedObject As New XmlSerializer(GetType(CAuthSetting))
            obj = SerialzedObject.Deserialize(New StringReader(xmlAuthSetting.OuterXml))

            If Not (obj Is Nothing) Then
                AuthSetting = DirectCast(obj, CAuthSetting)
                AuthSetting.EditFlag = MFP.Device.Common.CEnumDefine.EEditFlag.Registered

                ' Only servers whose IsEntryInfo is True get EditFlag Registered; the others keep
                ' the flag the deserializer gave them. An empty list skips the loop.
                For i = 0 To AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count - 1
                    If AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).IsEntryInfo = True Then
                        AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Item(i).EditFlag = MFP.Device.Common.CEnumDefine.EEditFlag.Registered
                    End If
                Next

                ' The FunctionLimit values are taken from the raw text nodes and assigned as
                ' strings, leaving Visual Basic to convert each one to the property's type.
                With AuthSetting.AuthMode.ServerSetting.FunctionLimit
                    IneditingAuthServerNode = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/AddressManualInput/text()")
                    ' AddressManualInput is the only optional switch. When it is absent,
                    ' IsEnableAddressManualInput is set to False; when it is present, its text
                    ' goes to EnableAddressManualInput.
                    If (IneditingAuthServerNode IsNot Nothing) Then
                        .EnableAddressManualInput = IneditingAuthServerNode.Value
                    Else
                        .IsEnableAddressManualInput = False
                    End If
                    ' Box, Copy, Fax, Print, PrintSend, Scan and ScanToUsb are required. A missing
                    ' or empty element returns Nothing here, and .Value then throws.
                    .EnableBox = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Box/text()").Value
                    .EnableCopy = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Copy/text()").Value
                    .EnableFaxSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Fax/text()").Value
                    .EnablePrint = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Print/text()").Value
                    .EnablePrintSend = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/PrintSend/text()").Value
                    .EnableScan = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/Scan/text()").Value
                    .EnableScanToUsb = xmlDoc.SelectSingleNode("//AuthSetting/AuthMode/ServerSetting/FunctionLimit/ScanToUsb/text()").Value
                End With
                Return True
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Deserializes the first AuthDevice element. For the Ssfc card type it also appends every
        ''' discrimination code read from the XML to the Ssfc list that came out of deserialization.
        ''' A message without an AuthDevice element throws at OuterXml.
        ''' </summary>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, _
             ByVal MessageNamespace As String, ByRef AuthDeviceSetting As CAuthDeviceSetting, _
             ByVal cardType As String) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlAuthSetting As XmlNode
            Dim discriminationCodeNodeList As XmlNodeList
            Dim discriminationCode As CDiscriminationCodeinf
            Dim discriminationCodeNode As XmlNode
            Dim xmlTmDocument As XmlDocument
            Dim obj As Object

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)
            xmlAuthSetting = xmlDoc.SelectSingleNode("//AuthDevice")

            Dim SerialzedObject As New XmlSerializer(GetType(CAuthDeviceSetting))
            obj = SerialzedObject.Deserialize(New StringReader(xmlAuthSetting.OuterXml))

            If Not (obj Is Nothing) Then
                AuthDeviceSetting = DirectCast(obj, CAuthDeviceSetting)

                ' Calling Equals on the literal compares ordinally and case-sensitively. A Nothing
                ' cardType yields False instead of throwing, so no codes are added.
                If "Ssfc".Equals(cardType) Then
                    discriminationCodeNodeList = xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")

                    For Each discriminationCodeNode In discriminationCodeNodeList
                        ' Each code element is loaded into its own document, so the
                        ' "//DiscriminationCode" query below can only see that one element. An
                        ' empty DiscriminationCode element has no text node and makes .Value
                        ' throw.
                        xmlTmDocument = New XmlDocument()
                        xmlTmDocument.XmlResolver = Nothing
                        xmlTmDocument.LoadXml(discriminationCodeNode.OuterXml)

                        discriminationCode = New CDiscriminationCodeinf()
                        discriminationCode.DiscriminationCode = xmlTmDocument.SelectSingleNode("//DiscriminationCode/text()").Value
                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(discriminationCode)
                    Next
                End If

                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Fills an existing CTsi in place instead of replacing it, so the caller must pass an
        ''' instance. When there is no TsiConfiguration element, Tsi is left untouched and True is
        ''' returned. Any exception inside the Try, including a missing required node, returns
        ''' False, and Tsi may then be partly updated.
        ''' </summary>
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As CTsi) As Boolean
            Dim tmpContentInfoNode As XmlNode
            Dim tmpContentInfoNodeList As XmlNodeList
            Dim tsiNode As XmlNode
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim obj As Object
            Dim element As CTsiSetting

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)

            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            tmpContentInfoNode = xmlDoc.SelectSingleNode("//TsiConfiguration")

            Try
                Dim Index As Integer = 0
                If Not (tmpContentInfoNode Is Nothing) Then

                    ' Enable and NotExistSpecifiedBox must both have text nodes. Otherwise .Value
                    ' throws and the Catch returns False.
                    Tsi.Enable = xmlDoc.SelectSingleNode("//TsiConfiguration/Enable/text()", xmlNsMgr).Value
                    Tsi.NotExistSpecifiedBox = xmlDoc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", xmlNsMgr).Value
                    tmpContentInfoNodeList = xmlDoc.SelectNodes("//TsiConfiguration/TsiList/Tsi")

                    ' The list is replaced with a new empty collection, so entries from an earlier
                    ' call do not survive. If there are no Tsi elements, the list stays empty
                    ' rather than Nothing.
                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New CTsiCollection()
                    For Each tsiNode In tmpContentInfoNodeList
                        Dim SerialzedObject As XmlSerializer
                        element = New CTsiSetting()
                        ' Destination and Index are required children; a missing one throws and
                        ' ends the call with False. TsiInfo is optional and is left unset when
                        ' absent.
                        element.Destination = tsiNode.SelectSingleNode("Destination", xmlNsMgr).InnerText
                        element.Index = tsiNode.SelectSingleNode("Index", xmlNsMgr).InnerText
                        tmpContentInfoNode = tsiNode.SelectSingleNode("TsiInfo/text()", xmlNsMgr)
                        If tmpContentInfoNode IsNot Nothing Then
                            element.TsiInfo = tmpContentInfoNode.Value
                        End If

                        SerialzedObject = New XmlSerializer(GetType(CTsiSetting))
                        ' The Tsi element's children are wrapped in a CTsiSetting element to give
                        ' the serializer a root. When this returns an object, that object replaces
                        ' element, and the values read by XPath above are discarded. Those values
                        ' are kept only when Deserialize returns Nothing.
                        obj = SerialzedObject.Deserialize(New StringReader("<CTsiSetting>" & tsiNode.InnerXml & "</CTsiSetting>"))

                        If Not (obj Is Nothing) Then
                            element = DirectCast(obj, CTsiSetting)
                        End If
                        ' Adds element.Copy() rather than element itself, so the list entry is the
                        ' object that Copy returns.
                        Tsi.TsiList.Add(element.Copy())

                        Index = Index + 1
                    Next
                End If
                Return True
            Catch ex As Exception
                tmpContentInfoNode = Nothing
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deserializes the first Fax element into a new CPermanentFax that replaces whatever the
        ''' caller passed. The name match is exact, so NetworkFax elements are not picked up. A
        ''' message with no Fax element throws at OuterXml.
        ''' </summary>
        Public Shared Function SetFax(ByVal xmlMessage As String, _
                 ByVal MessageNamespace As String, ByRef fax As CPermanentFax) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlFaxNode As XmlNode
            Dim obj As Object

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            xmlFaxNode = xmlDoc.SelectSingleNode("//Fax")

            Dim SerialzedObject As New XmlSerializer(GetType(CPermanentFax))
            obj = SerialzedObject.Deserialize(New StringReader(xmlFaxNode.OuterXml))

            If Not (obj Is Nothing) Then
                fax = DirectCast(obj, CPermanentFax)
                Return True
            Else
                Return False
            End If

        End Function
        ''' <summary>
        ''' Rebuilds RegistFileStampList on an existing CFileListStamp from each Stamp under a
        ''' StampList element. The list is cleared before parsing, so a failure part-way returns
        ''' False and leaves only the stamps read before the failure. Exceptions inside the Try also
        ''' return False.
        ''' </summary>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, _
               ByVal MessageNamespace As String, ByRef FileListStamp As MFP.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            Dim xmlStampNode As XmlNode
            Dim xmlStampNodeList As XmlNodeList
            Dim xmlDoc As XmlDocument = New XmlDocument()
            Dim element As CRegistFileStamp
            Dim Index As Integer = 0
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlStampNodeList = xmlDoc.SelectNodes("//StampList/Stamp")
                FileListStamp.RegistFileStampList.Clear()

                For Each xmlStampNode In xmlStampNodeList
                    xmlStampNode = xmlStampNode

                    element = New CRegistFileStamp

                    Dim SerialzedObject As New XmlSerializer(GetType(CRegistFileStamp))
                    Dim obj As Object
                    obj = SerialzedObject.Deserialize(New StringReader(xmlStampNode.OuterXml))

                    If Not (obj Is Nothing) Then
                        element = DirectCast(obj, CRegistFileStamp)
                    Else
                        ' Stops at the first stamp that deserializes to Nothing; stamps added
                        ' before it stay in the list.
                        Return False
                    End If
                    FileListStamp.RegistFileStampList.Add(element.Copy())
                    Index = Index + 1
                Next

                Return True
            Catch ex As Exception
                xmlStampNode = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Deserializes the first Scan element into a new CScan. It then rebuilds the content,
        ''' subject, prefix and suffix lists from their XML elements, replacing whatever the
        ''' deserializer put in them, and finally passes the object to CAddressConverter. There is
        ''' no Try, so a missing Scan element or a malformed list entry throws to the caller.
        ''' </summary>
        Public Shared Function SetScan(ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, ByRef Scan As CScan) As Boolean

            Dim xmlContent As XmlNode
            Dim xmlContentList As XmlNodeList
            Dim xmlSubject As XmlNode
            Dim xmlPrefix As XmlNode
            Dim xmlSuffix As XmlNode
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlScan As XmlNode
            Dim obj As Object
            Dim contentSetting As CContentSetting
            Dim subjectSetting As CSubjectSetting
            Dim prefixSetting As CPrefixSetting
            Dim suffixSetting As CSuffixSetting

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            xmlScan = xmlDoc.SelectSingleNode("//Scan")

            Dim SerialzedObject As New XmlSerializer(GetType(CScan))
            obj = SerialzedObject.Deserialize(New StringReader(xmlScan.OuterXml))
            If Not (obj Is Nothing) Then
                Scan = DirectCast(obj, CScan)

                ' Each of the four lists is rebuilt the same way: it is set to a new collection
                ' and filled with Copy() of each entry deserialized from its element. An absent
                ' section therefore leaves an empty collection, not Nothing.
                xmlContentList = xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New CContentSettingCollection()
                For Each xmlContent In xmlContentList
                    contentSetting = New CContentSetting()
                    xmlScan = xmlContent

                    SerialzedObject = New XmlSerializer(GetType(CContentSetting))
                    obj = SerialzedObject.Deserialize(New StringReader(xmlContent.OuterXml))
                    ' If Deserialize returned Nothing, DirectCast passes Nothing through, and the
                    ' Copy call below throws. The same holds in the subject, prefix and suffix
                    ' loops.
                    contentSetting = DirectCast(obj, CContentSetting)

                    Scan.ContentSettingList.Add(contentSetting.Copy())
                Next

                xmlContentList = xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New CSubjectSettingCollection()
                For Each xmlSubject In xmlContentList
                    subjectSetting = New CSubjectSetting()

                    SerialzedObject = New XmlSerializer(GetType(CSubjectSetting))
                    obj = SerialzedObject.Deserialize(New StringReader(xmlSubject.OuterXml))
                    subjectSetting = DirectCast(obj, CSubjectSetting)

                    Scan.SubjectSettingList.Add(subjectSetting.Copy())
                Next

                xmlContentList = xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New CPrefixSettingCollection()
                For Each xmlPrefix In xmlContentList
                    prefixSetting = New CPrefixSetting()

                    SerialzedObject = New XmlSerializer(GetType(CPrefixSetting))
                    obj = SerialzedObject.Deserialize(New StringReader(xmlPrefix.OuterXml))
                    prefixSetting = DirectCast(obj, CPrefixSetting)

                    Scan.PrefixSettingList.Add(prefixSetting.Copy())
                Next

                xmlContentList = xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New CSuffixSettingCollection()
                For Each xmlSuffix In xmlContentList
                    suffixSetting = New CSuffixSetting()

                    SerialzedObject = New XmlSerializer(GetType(CSuffixSetting))
                    obj = SerialzedObject.Deserialize(New StringReader(xmlSuffix.OuterXml))
                    suffixSetting = DirectCast(obj, CSuffixSetting)

                    Scan.SuffixSettingList.Add(suffixSetting.Copy())
                Next

                '  SDKライブラリPSA拡張3を使用した宛先をSDKライブラリPSA4拡張に変換する
                CAddressConverter.SetToScanSettingFromSdk(Scan)

                ' True is returned only after all four lists are rebuilt and the converter call
                ' has completed.
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Rebuilds HeaderFooterStampList on an existing CHeaderFooterInf from each
        ''' HeaderFooterStamp under HeaderFooter/HeaderFooterStampList. The list is cleared first. A
        ''' Nothing result from the serializer, or any exception, returns False and leaves the
        ''' stamps added so far.
        ''' </summary>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, _
               ByVal MessageNamespace As String, ByRef HeaderFooterInf As MFP.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            Dim xmlStampNode As XmlNode
            Dim xmlStampNodeList As XmlNodeList
            Dim xmlDoc As XmlDocument = New XmlDocument()
            Dim element As MFP.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Dim Index As Integer = 0
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            Try
                xmlStampNodeList = xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")

                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each xmlStampNode In xmlStampNodeList
                    ' A leading "//" searches the whole document even when called on a node, so
                    ' Index selects the Nth HeaderFooterStamp anywhere in the message. Example:
                    ' with two stamps in the list and none elsewhere, Index 0 and 1 pick the first
                    ' and second stamp, the same nodes as the loop. A HeaderFooterStamp earlier in
                    ' the document outside that list would shift the selection by one.
                    xmlStampNode = xmlStampNode.SelectNodes("//HeaderFooterStamp").Item(Index)

                    element = New MFP.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp

                    Dim SerialzedObject As New XmlSerializer(GetType(MFP.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    Dim obj As Object
                    obj = SerialzedObject.Deserialize(New StringReader(xmlStampNode.OuterXml))

                    If Not (obj Is Nothing) Then
                        element = DirectCast(obj, MFP.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(element.Copy())
                    Index = Index + 1
                Next

                Return True
            Catch ex As Exception
                xmlStampNode = Nothing
                Return False
            End Try

        End Function
        ''' <summary>
        ''' Fills an existing CNetworkFaxPermanentInf field by field from text nodes, without using
        ''' XmlSerializer. A missing required node returns False at once, and the fields assigned
        ''' before it keep their new values.
        ''' </summary>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, _
         ByVal MessageNamespace As String, ByRef networkFax As MFP.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean

            Dim xmlNetworkFaxNode As XmlNode
            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            'Check NetworkFaxSetting Tag
            xmlNetworkFaxNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' If there is no NetworkFaxSetting element, only TypeInfo is set ("None") and the call
            ' succeeds. The Report and Type checks below are skipped, and Report.NetworkFaxError
            ' is not changed.
            If xmlNetworkFaxNode Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            'Check Report Tag
            xmlNetworkFaxNode = xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            ' Report/NetworkFaxError is required whenever NetworkFaxSetting exists, and it is read
            ' before Type, even though it is not under NetworkFaxSetting.
            If xmlNetworkFaxNode IsNot Nothing Then
                networkFax.Report.NetworkFaxError = xmlNetworkFaxNode.Value
            Else
                Return False
            End If

            'Check NetworkFaxSetting/Type Tag
            xmlNetworkFaxNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If xmlNetworkFaxNode IsNot Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = xmlNetworkFaxNode.Value
            Else
                Return False
            End If

            'Check NetworkFaxSetting/CompressMono Tag
            xmlNetworkFaxNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            ' CompressMono is required for every type, not only SipFax, and its text is assigned
            ' as a string to the property.
            If xmlNetworkFaxNode IsNot Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = xmlNetworkFaxNode.Value
            Else
                Return False
            End If

            'Check NetworkFaxSetting/SipFax Tag
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                ' Runs only when the Type text read above is exactly "SipFax", compared
                ' case-sensitively. In that case IpAddress and then PortNo must both exist. Any
                ' other type value skips them and returns True.
                xmlNetworkFaxNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                If xmlNetworkFaxNode IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = xmlNetworkFaxNode.Value
                Else
                    Return False
                End If

                xmlNetworkFaxNode = xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If xmlNetworkFaxNode IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = xmlNetworkFaxNode.Value
                Else
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' IFaxインスタンスセット
        ''' </summary>
        ''' <param name="xmlMessage">IFaxノードを含むXML</param>
        ''' <param name="MessageNamespace">XmlNamespace</param>
        ''' <param name="ifax">[OUT]IFaxインスタンス</param>
        ''' <returns>True:成功　False:失敗</returns>
        ''' <remarks></remarks>
        Public Shared Function SetIFax(ByVal xmlMessage As String, _
             ByVal MessageNamespace As String, ByRef ifax As CPermanentIfax) As Boolean

            Dim xmlDoc As New System.Xml.XmlDocument
            Dim xmlNsMgr As XmlNamespaceManager
            Dim xmlIFaxNode As XmlNode
            Dim obj As Object

            xmlDoc.XmlResolver = Nothing
            xmlDoc.LoadXml(xmlMessage)
            xmlNsMgr = New XmlNamespaceManager(xmlDoc.NameTable)
            xmlNsMgr.AddNamespace("m", MessageNamespace)

            ' The match on "Ifax" is case-sensitive, so an element spelled IFax is not found. With
            ' no match, the OuterXml call below throws a NullReferenceException, because there is
            ' no Try; on success the deserialized object replaces the caller's ifax.
            xmlIFaxNode = xmlDoc.SelectSingleNode("//Ifax")

            Dim SerialzedObject As New XmlSerializer(GetType(CPermanentIfax))
            obj = SerialzedObject.Deserialize(New StringReader(xmlIFaxNode.OuterXml))

            If Not (obj Is Nothing) Then
                ifax = DirectCast(obj, CPermanentIfax)
                Return True
            Else
                Return False
            End If

        End Function

    End Class

End Namespace
