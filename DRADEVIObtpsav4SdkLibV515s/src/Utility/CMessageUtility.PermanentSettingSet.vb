' Fills permanent device-admin setting objects from an XML message string, with one method per
' setting area: authentication device, TSI, fax, file-list stamps, scan, header/footer stamps and
' network fax. Every method loads the message into a fresh XmlDocument whose resolver is cleared.
' It then finds its section by element name anywhere in the document and either deserializes it
' with XmlSerializer, copies single text nodes into the caller's object, or does both. Collections
' are rebuilt one entry at a time, each entry taken from its own element, and most entries are
' added as a Copy. The methods share no state and need no call order; each one reports its outcome
' as a Boolean, and some failures surface as exceptions instead.
Imports System.Collections.Generic
Imports System.Reflection
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Converter
Imports System.xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v4.DataConvertV50.CCommon.EncodeDecode
Namespace Utility
    Partial Public Class CMessageUtility

#Region "CreateDeviceSetting"

        ''' <summary>
        ''' Replaces AuthDeviceSetting with an object deserialized from the first AuthDevice
        ''' element, then adds list entries the serializer pass does not provide and derives the
        ''' card type fields. There is no Try block, so a message without AuthDevice fails on
        ''' OuterXml and throws to the caller. False is returned only when Deserialize yields
        ''' Nothing.
        ''' </summary>
        Public Shared Function SetAuthDevice(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef AuthDeviceSetting As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting, ByVal cardType As String) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlMng As XmlNamespaceManager
            Dim _node_Serialize As XmlNode
            Dim _serializer As XmlSerializer
            Dim _deserialize_object As Object

            _xmlDoc = New XmlDocument
            ' With no resolver, loading does not fetch external resources that a DTD in the
            ' message may refer to.
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            'Authentication - Authentication - Auth Setting
            _node_Serialize = _xmlDoc.SelectSingleNode("//AuthDevice")
            ' The serializer reads AuthDevice's OuterXml, so the root element it receives is named
            ' AuthDevice.
            _serializer = New XmlSerializer((GetType(DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting)))
            _deserialize_object = _serializer.Deserialize(New StringReader(_node_Serialize.OuterXml))

            If Not _deserialize_object Is Nothing Then
                AuthDeviceSetting = CType(_deserialize_object, DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CAuthDeviceSetting)
                ' SSFC mode only
                If "Ssfc".Equals(cardType) Then

                    Dim _xmlNodeList_DiscriminationCode As XmlNodeList
                    ' The absolute path starts at the document root, so it collects
                    ' DiscriminationCode elements from every AuthDevice in the message, not only
                    ' the first.
                    _xmlNodeList_DiscriminationCode = _xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/CardAuthAttributeSetting/Ssfc/DiscriminationCodeList/DiscriminationCode")
                    For Each xmlNode As XmlNode In _xmlNodeList_DiscriminationCode
                        Dim _list_disX3inf As XmlNode
                        Dim _doc_disX3inf As XmlDocument
                        Dim _disX3inf As Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf

                        _list_disX3inf = xmlNode
                        _doc_disX3inf = New XmlDocument()
                        ' Each code element is loaded into its own small document so the following
                        ' "//DiscriminationCode" query can only find that one element. An empty
                        ' element has no text node, so Value is read from Nothing and throws.
                        _doc_disX3inf.LoadXml(_list_disX3inf.OuterXml)

                        _disX3inf = New Device.AdminSetting.Permanent.Parameter.CDiscriminationCodeinf()
                        _disX3inf.DiscriminationCode = _doc_disX3inf.SelectSingleNode("//DiscriminationCode/text()").Value
                        ' Entries are appended to whatever list the deserialized object already
                        ' holds, and they are added without Copy.
                        AuthDeviceSetting.CardAuthSetting.CardAuthAttributeSetting.Ssfc.DiscriminationCodeList.Add(_disX3inf)
                    Next
                End If
                ' Enabled card types are collected only for the "CardAuth" method; for any other
                ' method, EnableCardTypeList and the CardType fields keep what deserialization
                ' gave them.
                If AuthDeviceSetting.DeviceAuthMethod = "CardAuth" Then 'Sect1 Authentication.Auth Setting.Card Type
                    Dim _xmlNodeList_EnableCardType As XmlNodeList
                    _xmlNodeList_EnableCardType = _xmlDoc.SelectNodes("//AuthDevice/CardAuthSetting/EnableCardTypeList/EnableCardType")
                    For Each xmlNode As XmlNode In _xmlNodeList_EnableCardType
                        Dim _list_disX3inf As XmlNode
                        Dim _doc_disX3inf As XmlDocument
                        Dim _disX3inf As Device.AdminSetting.Permanent.Parameter.CEnableCardType

                        _list_disX3inf = xmlNode
                        _doc_disX3inf = New XmlDocument()
                        _doc_disX3inf.LoadXml(_list_disX3inf.OuterXml)
                        _disX3inf = New Device.AdminSetting.Permanent.Parameter.CEnableCardType()
                        _disX3inf.CardType = _doc_disX3inf.SelectSingleNode("//EnableCardType/CardType/text()").Value
                        ' As with discrimination codes, these entries are appended after any the
                        ' serializer already placed in EnableCardTypeList.
                        AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Add(_disX3inf.Copy())
                    Next

                    ' CardType takes the first enabled type that is not "Mifare", and only if it
                    ' was still empty after deserialization. Any "Mifare" entry sets CardType2.
                    ' Example: the list ["Mifare", "Ssfc"] with an empty CardType gives CardType
                    ' "Ssfc" and CardType2 "Mifare".
                    If AuthDeviceSetting.IsCard() Then
                        'Set CardType and CardType2
                        If (AuthDeviceSetting.CardAuthSetting.EnableCardTypeList.Count > 0) Then
                            For Each disX3inf As Device.AdminSetting.Permanent.Parameter.CEnableCardType In AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                                If (String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType) AndAlso disX3inf.CardType <> "Mifare") Then
                                    AuthDeviceSetting.CardAuthSetting.CardType = disX3inf.CardType
                                End If
                                If (disX3inf.CardType = "Mifare") Then
                                    AuthDeviceSetting.CardAuthSetting.CardType2 = "Mifare"
                                End If
                            Next
                            ' When "Mifare" is the only type, CardType stays empty in the loop. It
                            ' is then moved into CardType and CardType2 is cleared. Example:
                            ' ["Mifare"] ends as CardType "Mifare" and CardType2 empty.
                            If (Not String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType2) AndAlso String.IsNullOrEmpty(AuthDeviceSetting.CardAuthSetting.CardType)) Then
                                AuthDeviceSetting.CardAuthSetting.CardType = AuthDeviceSetting.CardAuthSetting.CardType2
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

        ''' <summary>
        ''' Unlike the other readers, this one does not replace Tsi. It writes into the caller's
        ''' existing object, so Tsi and its TsiConfiguration2 must already exist; a Nothing there
        ''' throws inside the Try and yields False. A message with no TsiConfiguration element
        ''' returns True and leaves Tsi untouched.
        ''' </summary>
        Public Shared Function SetTsi(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Tsi As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CTsi) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlMng As XmlNamespaceManager
            Dim _node_Serialize As XmlNode
            Dim _serializer As XmlSerializer
            Dim _deserialize_object As Object

            _xmlDoc = New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            ' The null check on this node sits inside the Try; the variable is later reused as a
            ' scratch node in both loops.
            _node_Serialize = _xmlDoc.SelectSingleNode("//TsiConfiguration")

            Try
                Dim _tsiSettings As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiSetting
                Dim _xmlNodeList_TsiList As XmlNodeList
                Dim _xmlNodeList_TsiList2 As XmlNodeList
                Dim _xmlNode_Tsi As XmlNode
                Dim _xmlNode_Tsi2 As XmlNode
                Dim element As XmlNode
                Dim i As Integer = 0
                Dim j As Integer = 0

                If Not _node_Serialize Is Nothing Then
                    ' Enable and NotExistSpecifiedBox must hold text. A missing or empty element
                    ' makes Value throw, and the Catch turns that into False, possibly after
                    ' earlier fields were already written.
                    Tsi.Enable = _xmlDoc.SelectSingleNode("//TsiConfiguration/Enable/text()", _xmlMng).Value
                    Tsi.NotExistSpecifiedBox = _xmlDoc.SelectSingleNode("//TsiConfiguration/NotExistSpecifiedBox/text()", _xmlMng).Value
                    element = _xmlDoc.SelectSingleNode("//TsiConfiguration/PrintAfterReceived", _xmlMng)
                    ' The top-level PrintAfterReceived is optional and read through InnerText.
                    ' Inside TsiConfiguration2 the same value must be present as a text node.
                    If Not element Is Nothing Then Tsi.PrintAfterReceived = element.InnerText
                    element = _xmlDoc.SelectSingleNode("//TsiConfiguration/TsiConfiguration2", _xmlMng)
                    If Not element Is Nothing Then
                        Tsi.TsiConfiguration2.Enable = _xmlDoc.SelectSingleNode("//TsiConfiguration2/Enable/text()", _xmlMng).Value
                        Tsi.TsiConfiguration2.NotExistSpecifiedBox = _xmlDoc.SelectSingleNode("//TsiConfiguration2/NotExistSpecifiedBox/text()", _xmlMng).Value
                        Tsi.TsiConfiguration2.PrintAfterReceived = _xmlDoc.SelectSingleNode("//TsiConfiguration2/PrintAfterReceived/text()", _xmlMng).Value

                        ' The step names must match exactly, so this list and the top-level
                        ' "TsiConfiguration/TsiList/Tsi" list never pick up each other's entries.
                        _xmlNodeList_TsiList2 = _xmlDoc.SelectNodes("//TsiConfiguration2/TsiList/Tsi")

                        Tsi.TsiConfiguration2.TsiList = Nothing
                        ' The collection is replaced rather than cleared, so entries from earlier
                        ' calls do not carry over.
                        Tsi.TsiConfiguration2.TsiList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiCollection()

                        For Each _xmlNode_Tsi2 In _xmlNodeList_TsiList2
                            ' Serialize custom collection
                            _tsiSettings = New Device.AdminSetting.Permanent.Parameter.CTsiSetting()

                            ' Destination and Index are required child elements; if either is
                            ' absent, InnerText is read from Nothing and the whole call returns
                            ' False.
                            _tsiSettings.Destination = _xmlNode_Tsi2.SelectSingleNode("Destination", _xmlMng).InnerText
                            _tsiSettings.Index = _xmlNode_Tsi2.SelectSingleNode("Index", _xmlMng).InnerText
                            _node_Serialize = _xmlNode_Tsi2.SelectSingleNode("TsiInfo/text()", _xmlMng)
                            If Not _node_Serialize Is Nothing Then _tsiSettings.TsiInfo = _node_Serialize.Value

                            ' Serialize group Tsi2 config
                            _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                            ' The children of the Tsi element are rewrapped under a CTsiSetting
                            ' root so the serializer sees that root name instead of Tsi. A
                            ' non-Nothing result replaces the hand-filled object, so the three
                            ' values read above survive only if Deserialize returns Nothing.
                            _deserialize_object = _serializer.Deserialize(New StringReader("<CTsiSetting>" & _xmlNode_Tsi2.InnerXml & "</CTsiSetting>"))

                            If Not _deserialize_object Is Nothing Then
                                _tsiSettings = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                            End If

                            ' A Copy is stored, so later changes to the local object cannot reach
                            ' the list.
                            Tsi.TsiConfiguration2.TsiList.Add(_tsiSettings.Copy)

                            j = j + 1
                        Next
                    End If
                    ' The top-level list is rebuilt after TsiConfiguration2, using the same
                    ' per-entry steps as the second configuration.
                    _xmlNodeList_TsiList = _xmlDoc.SelectNodes("//TsiConfiguration/TsiList/Tsi")

                    Tsi.TsiList = Nothing
                    Tsi.TsiList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiCollection()

                    For Each _xmlNode_Tsi In _xmlNodeList_TsiList
                        ' Serialize custom collection
                        _tsiSettings = New Device.AdminSetting.Permanent.Parameter.CTsiSetting()

                        _tsiSettings.Destination = _xmlNode_Tsi.SelectSingleNode("Destination", _xmlMng).InnerText
                        _tsiSettings.Index = _xmlNode_Tsi.SelectSingleNode("Index", _xmlMng).InnerText
                        _node_Serialize = _xmlNode_Tsi.SelectSingleNode("TsiInfo/text()", _xmlMng)
                        If Not _node_Serialize Is Nothing Then _tsiSettings.TsiInfo = _node_Serialize.Value

                        ' Serialize group Tsi config
                        _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CTsiSetting))
                        ' As in the TsiConfiguration2 loop, the deserialized object supersedes the
                        ' manually filled fields whenever the serializer returns an instance.
                        _deserialize_object = _serializer.Deserialize(New StringReader("<CTsiSetting>" & _xmlNode_Tsi.InnerXml & "</CTsiSetting>"))

                        If Not _deserialize_object Is Nothing Then
                            _tsiSettings = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CTsiSetting)
                        End If

                        Tsi.TsiList.Add(_tsiSettings.Copy)

                        i = i + 1
                    Next
                End If

                Return True
            Catch ex As Exception
                _node_Serialize = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Replaces fax with an object deserialized from the first element named exactly Fax; a
        ''' NetworkFax element does not match. A message without Fax throws on OuterXml, because
        ''' this method has no Try.
        ''' </summary>
        Public Shared Function SetFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef fax As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CPermanentFax) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlMng As XmlNamespaceManager
            Dim _node_Serialize As XmlNode
            Dim _serializer As XmlSerializer
            Dim _deserialize_object As Object

            _xmlDoc = New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            _node_Serialize = _xmlDoc.SelectSingleNode("//Fax")
            _serializer = New XmlSerializer((GetType(DataObjectV515s.Device.AdminSetting.Permanent.CPermanentFax)))

            _deserialize_object = _serializer.Deserialize(New StringReader(_node_Serialize.OuterXml))

            If Not _deserialize_object Is Nothing Then
                fax = CType(_deserialize_object, DataObjectV515s.Device.AdminSetting.Permanent.CPermanentFax)
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Rebuilds RegistFileStampList in place from every StampList/Stamp element, deserializing
        ''' each Stamp on its own. The list is cleared first, so a False return partway through
        ''' leaves only the entries added before the failure. An empty or absent StampList still
        ''' returns True with an empty list.
        ''' </summary>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CFileListStamp) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlMng As XmlNamespaceManager
            Dim _serializer As XmlSerializer
            Dim _deserialize_object As Object
            Dim _registFileStampSetting As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
            Dim _xmlNodeList_Stamp As XmlNodeList
            Dim element As XmlNode
            Dim idx As Integer = 0

            _xmlDoc = New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            Try
                _xmlNodeList_Stamp = _xmlDoc.SelectNodes("//StampList/Stamp")
                FileListStamp.RegistFileStampList.Clear()
                For Each xmlNode As XmlNode In _xmlNodeList_Stamp
                    element = xmlNode
                    _registFileStampSetting = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp()

                    _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))

                    ' The serializer receives the Stamp element itself, so its root name is Stamp.
                    _deserialize_object = _serializer.Deserialize(New StringReader(element.OuterXml))

                    If Not _deserialize_object Is Nothing Then
                        _registFileStampSetting = CType(_deserialize_object, DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        ' False is returned as soon as one Stamp yields Nothing, and no later
                        ' Stamp is processed.
                        Return False
                    End If
                    FileListStamp.RegistFileStampList.Add(_registFileStampSetting.Copy)
                    idx = idx + 1
                Next
                Return True
            Catch ex As Exception
                element = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Replaces Scan with an object deserialized from the first Scan element. It then rebuilds
        ''' the content, subject, prefix, suffix and searchable-PDF language lists from their own
        ''' elements and hands the result to the address converter. There is no Try block, so a
        ''' missing Scan or ArraySize element, or an entry the serializer rejects, throws to the
        ''' caller.
        ''' </summary>
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CScan) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlDocCatalogInfo As XmlDocument
            Dim _xmlMng As XmlNamespaceManager
            Dim _serializer As XmlSerializer
            Dim _deserialize_object As Object
            Dim _contentSettings As Device.AdminSetting.Permanent.Parameter.CContentSetting
            Dim _prefixSettings As Device.AdminSetting.Permanent.Parameter.CPrefixSetting
            Dim _SearchablePdfLanguages As Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
            Dim _subjectSettings As Device.AdminSetting.Permanent.Parameter.CSubjectSetting
            Dim _SuffixSettings As Device.AdminSetting.Permanent.Parameter.CSuffixSetting
            Dim _xmlNodeList_ContentInfo As XmlNodeList
            Dim _counts As Integer
            Dim _xmlNodeList_SubjectInfos As XmlNodeList
            Dim _xmlNode_SubjectInfo As XmlNode
            Dim _node_Serialize As XmlNode
            Dim _xmlNodeList_PrefixInfos As XmlNodeList
            Dim _xmlNode_PrefixInfo As XmlNode
            Dim _xmlNodeList_SuffixInfos As XmlNodeList
            Dim _xmlNode_SuffixInfo As XmlNode
            Dim _xmlNodeList_SearchablePdfLanguages As XmlNodeList
            Dim _xmlNode_SearchablePdfLanguage As XmlNode


            _xmlDoc = New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDocCatalogInfo = New XmlDocument
            ' This second document keeps whitespace, so line breaks inside each ContentInfo
            ' element reach the serializer unchanged.
            _xmlDocCatalogInfo.PreserveWhitespace = True
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            _node_Serialize = _xmlDoc.SelectSingleNode("//Scan")
            _serializer = New XmlSerializer((GetType(DataObjectV515s.Device.AdminSetting.Permanent.CScan)))
            _deserialize_object = _serializer.Deserialize(New StringReader(_node_Serialize.OuterXml))

            If Not _deserialize_object Is Nothing Then
                Scan = CType(_deserialize_object, DataObjectV515s.Device.AdminSetting.Permanent.CScan)
                _xmlNodeList_ContentInfo = _xmlDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                Scan.ContentSettingList = Nothing
                ' Every list is set to a new collection before its loop, which discards whatever
                ' the Scan deserialization put there and keeps only the per-item results.
                Scan.ContentSettingList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection()

                For Each item As XmlNode In _xmlNodeList_ContentInfo
                    _contentSettings = New Device.AdminSetting.Permanent.Parameter.CContentSetting()
                    _node_Serialize = item
                    _xmlDocCatalogInfo.LoadXml(item.OuterXml)
                    _serializer = New XmlSerializer((GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CContentSetting)))
                    ' The ContentInfo element is serialized back out of the whitespace-preserving
                    ' document. The serializer therefore reads its Content text with the same line
                    ' breaks as in the source message.
                    _deserialize_object = _serializer.Deserialize(New StringReader(_xmlDocCatalogInfo.OuterXml))


                    _contentSettings = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CContentSetting)
                    Dim _strExchangeContent As String = ""
                    _strExchangeContent = _contentSettings.Content

                    If _strExchangeContent IsNot Nothing AndAlso _strExchangeContent.Length > 0 Then


                        ' XML parsing turns CRLF line ends into LF, so LF is widened back to CRLF.
                        ' This happens only when the text holds no CRLF at all. Example: "a" LF
                        ' "b" becomes "a" CRLF "b", while text that already holds one CRLF is left
                        ' as it is, including any lone LFs.
                        If InStr(_strExchangeContent, vbCrLf) = 0 Then
                            _strExchangeContent = _strExchangeContent.Replace(vbLf, vbCrLf)
                        End If

                    End If

                    _contentSettings.Content = _strExchangeContent
                    Scan.ContentSettingList.Add(_contentSettings.Copy)
                Next
                _xmlNodeList_SubjectInfos = _xmlDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection()

                For Each _xmlNode_SubjectInfo In _xmlNodeList_SubjectInfos
                    _subjectSettings = New Device.AdminSetting.Permanent.Parameter.CSubjectSetting()
                    _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    _deserialize_object = _serializer.Deserialize(New StringReader(_xmlNode_SubjectInfo.OuterXml))

                    _subjectSettings = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(_subjectSettings.Copy)
                Next

                _xmlNodeList_PrefixInfos = _xmlDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection()

                For Each _xmlNode_PrefixInfo In _xmlNodeList_PrefixInfos
                    _prefixSettings = New Device.AdminSetting.Permanent.Parameter.CPrefixSetting()
                    _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    _deserialize_object = _serializer.Deserialize(New StringReader(_xmlNode_PrefixInfo.OuterXml))

                    _prefixSettings = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(_prefixSettings.Copy)
                Next

                _xmlNodeList_SuffixInfos = _xmlDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection()

                For Each _xmlNode_SuffixInfo In _xmlNodeList_SuffixInfos
                    _SuffixSettings = New Device.AdminSetting.Permanent.Parameter.CSuffixSetting()
                    _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    _deserialize_object = _serializer.Deserialize(New StringReader(_xmlNode_SuffixInfo.OuterXml))

                    _SuffixSettings = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(_SuffixSettings.Copy)
                Next
                'Searchable PDF Language list
                _counts = 0
                ' ArraySize is required and must convert with CInt. A missing element or a
                ' non-numeric value throws.
                _node_Serialize = _xmlDoc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                _counts = CInt(_node_Serialize.InnerText)

                ' ArraySize only decides whether the list is rebuilt. When it is 0 or negative,
                ' the list keeps its deserialized content. Otherwise, the number of entries equals
                ' the number of SearchablePdfLanguage elements, whatever ArraySize says.
                If (_counts > 0) Then
                    _xmlNodeList_SearchablePdfLanguages = _xmlDoc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection()

                    For Each _xmlNode_SearchablePdfLanguage In _xmlNodeList_SearchablePdfLanguages
                        _SearchablePdfLanguages = New Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage()
                        _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        _deserialize_object = _serializer.Deserialize(New StringReader(_xmlNode_SearchablePdfLanguage.OuterXml))

                        _SearchablePdfLanguages = CType(_deserialize_object, Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(_SearchablePdfLanguages.Copy)
                    Next
                End If

                ' The converter runs last, after every list has been rebuilt, so it sees the final
                ' collections; the method returns True once it completes.
                CAddressConverter.SetToScanSettingFromSdk(Scan)


                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Rebuilds HeaderFooterStampList in place, one entry per HeaderFooterStamp element under
        ''' HeaderFooter/HeaderFooterStampList. As in SetFileListStamp, the list is cleared first
        ''' and a False return leaves the entries added so far.
        ''' </summary>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlMng As XmlNamespaceManager
            Dim _serializer As XmlSerializer
            Dim _deserialize_object As Object
            Dim _headerFooterStampSetting As DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
            Dim _xmlNodeList_Stamp As XmlNodeList
            Dim element As XmlNode
            Dim idx As Integer = 0

            _xmlDoc = New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            Try
                _xmlNodeList_Stamp = _xmlDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each xmlNode As XmlNode In _xmlNodeList_Stamp
                    ' A path beginning with "//" searches the whole document even when called on a
                    ' child node. The element used is therefore the idx-th HeaderFooterStamp
                    ' anywhere in the message, counted in document order. Example: on the third
                    ' pass, idx is 2 and the third such element in the document is deserialized.
                    element = xmlNode.SelectNodes("//HeaderFooterStamp").Item(idx)
                    _headerFooterStampSetting = New DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp()

                    _serializer = New XmlSerializer(GetType(DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))

                    _deserialize_object = _serializer.Deserialize(New StringReader(element.OuterXml))

                    If Not _deserialize_object Is Nothing Then
                        _headerFooterStampSetting = CType(_deserialize_object, DataObjectV515s.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        ' A Nothing result stops the loop with False; exceptions from the
                        ' serializer reach the Catch and also yield False.
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(_headerFooterStampSetting.Copy)
                    ' The counter advances once per loop node, keeping it in step with the
                    ' position used in the document-wide query above.
                    idx = idx + 1
                Next
                Return True
            Catch ex As Exception
                element = Nothing
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Copies single text values into the caller's existing networkFax object, so its
        ''' NetworkFaxSetting, Report and type-specific sub-objects must already exist. Each
        ''' required value that is missing or empty returns False at once. Fields set before that
        ''' point stay written.
        ''' </summary>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef networkFax As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
            Dim _xmlDoc As XmlDocument
            Dim _xmlMng As XmlNamespaceManager

            _xmlDoc = New XmlDocument
            _xmlDoc.XmlResolver = Nothing
            _xmlDoc.LoadXml(xmlMessage)
            _xmlMng = New XmlNamespaceManager(_xmlDoc.NameTable)
            _xmlMng.AddNamespace("m", MessageNamespace)

            Dim xmlNode As XmlNode
            'Parse XML to SystemDB of Network Fax
            xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' With no NetworkFaxSetting element, the setting is marked "None" and treated as
            ' success, and no other field is read.
            If (xmlNode Is Nothing) Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If
            ' The report error, the type and CompressMono are required for every type, and they
            ' are read in this order.
            xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If (Not xmlNode Is Nothing) Then
                networkFax.Report.NetworkFaxError = xmlNode.Value
            Else
                Return False
            End If
            xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If (Not xmlNode Is Nothing) Then
                networkFax.NetworkFaxSetting.TypeInfo = xmlNode.Value
            Else
                Return False
            End If
            xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If (Not xmlNode Is Nothing) Then
                networkFax.NetworkFaxSetting.CompressMono = xmlNode.Value
            Else
                Return False
            End If
            ' The SIP adapter address and port are read only when the type just stored is exactly
            ' "SipFax".
            If (networkFax.NetworkFaxSetting.TypeInfo = "SipFax") Then
                'IPAddress
                xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                If (Not xmlNode Is Nothing) Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = xmlNode.Value
                Else
                    Return False
                End If
                'PortNo
                xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If (Not xmlNode Is Nothing) Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = xmlNode.Value
                Else
                    Return False
                End If
            End If
            ' The two IPAddressFax values are required only for the "IPAddressFax" type. Any other
            ' type value succeeds once the three common fields have been read.
            If (networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax") Then
                xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If (Not xmlNode Is Nothing) Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = xmlNode.Value
                Else
                    Return False
                End If
                xmlNode = _xmlDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If (Not xmlNode Is Nothing) Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = xmlNode.Value
                Else
                    Return False
                End If
            End If
            Return True
        End Function

#End Region

    End Class
End Namespace
