' Turns XML messages holding permanent admin settings and user-auth data into the V521 data
' objects passed in by reference. Each method loads the message into an XmlDocument with no
' resolver, finds elements by name with "//" paths, and passes each element's OuterXml to an
' XmlSerializer for the matching type, or reads single text nodes by hand. Results land in the
' caller's object: lists are emptied or replaced and then filled with Copy() of each parsed item.
' The two user methods must run in order: SetUserList fills the collection, and
' SetUserPackageAuthDataList then finds entries in it by auth number to add card or biometric
' data. Failure is reported as False or 0, or as an exception where no Try covers the step.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports DRADEVIO.bt.psa.v3.UtilityV3
Imports DRADEVIO.bt.psa.v3.DataConvertV3
Imports DRADEVIO.bt.psa.v3.DataObjectV3

Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports DRADEVIO.bt.psa.v4.UtilityV521

Imports DRADEVIO.bt.psa.v4.DataObjectV31
Imports DRADEVIO.bt.psa.v4.DataConvertV31
Imports DRADEVIO.bt.psa.v4.UtilityV31

Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DRADEVIO.bt.psa.v4.UtilityV41
Namespace Utility

    Partial Public Class CMessageUtility

#Region "SetFileListStamp"
        ''' <summary>
        ''' Rebuilds FileListStamp.RegistFileStampList from every StampList/Stamp element in the
        ''' message and returns True when all of them deserialize.
        ''' </summary>
        Public Shared Function SetFileListStamp(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef FileListStamp As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CFileListStamp) As Boolean

            ' デシリアライザー呼び出し
            Dim doc As New XmlDocument
            Dim node As XmlNode
            Dim nodes As XmlNodeList
            Dim nm As XmlNamespaceManager
            Dim obj As Object
            Dim cnt As Integer = 0
            Dim Stamp As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp

            ' XML文書をロードしてノードリスト取得
            doc.XmlResolver = Nothing
            ' LoadXml runs before the Try, so malformed XML throws to the caller instead of giving
            ' False.
            doc.LoadXml(xmlMessage)
            nm = New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)

            Try
                nodes = doc.SelectNodes("//StampList/Stamp")
                ' The list is cleared before parsing, so if a later element fails and False is
                ' returned, the list keeps only the stamps added before that element.
                FileListStamp.RegistFileStampList.Clear()
                For Each child As XmlNode In nodes
                    '********************************************************************************************
                    '  Stampエレメント
                    '********************************************************************************************
                    node = child
                    Stamp = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp
                    ' Each Stamp element is deserialized on its own as a root element, so its name
                    ' must be one the serializer accepts for CRegistFileStamp; otherwise
                    ' Deserialize throws and the Catch returns False.
                    Dim _sz1 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp))
                    obj = _sz1.Deserialize(New StringReader(node.OuterXml))

                    If (obj IsNot Nothing) Then
                        Stamp = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CRegistFileStamp)
                    Else
                        Return False
                    End If
                    ' The Copy() result is stored, not the deserialized instance itself.
                    FileListStamp.RegistFileStampList.Add(Stamp.Copy())
                    cnt += 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "SetScan"
        ''' <summary>
        ''' Fills Scan from the first Scan element, then rebuilds its content, subject, prefix,
        ''' suffix and searchable-PDF language lists from their child elements. It has no Try, so a
        ''' missing element or a bad value throws to the caller.
        ''' </summary>
        Public Shared Function SetScan(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef Scan As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CScan) As Boolean

            ' デシリアライザー呼び出し
            Dim doc As New XmlDocument
            Dim docScan As New XmlDocument
            Dim node As XmlNode
            Dim nodes As XmlNodeList
            Dim nm As XmlNamespaceManager
            ' Whitespace is kept in docScan, which each ContentInfo element is loaded into, so
            ' line breaks and spaces inside the content text survive into the deserialized object.
            docScan.PreserveWhitespace = True
            Dim obj As Object

            Dim contentSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSetting
            Dim prefixSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
            Dim searchablePdfSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
            Dim subjectSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
            Dim suffixSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSetting

            ' XML文書をロードしてノードリスト取得
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nm = New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)
            ' Only the first Scan element in document order is used; if there is none, node is
            ' Nothing and reading OuterXml below throws NullReferenceException.
            node = doc.SelectSingleNode("//Scan")

            Dim _sz1 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CScan))
            obj = _sz1.Deserialize(New StringReader(node.OuterXml))

            If (obj IsNot Nothing) Then
                ' The caller's reference is replaced with the new object, so any earlier values on
                ' the passed-in Scan are lost, not merged.
                Scan = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CScan)

                'ContentInfo
                nodes = doc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' Whatever the whole-Scan deserialization put in this list is thrown away; the
                ' list is rebuilt only from ContentInfoList/ContentInfo elements, and is empty
                ' when there are none.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSettingCollection
                For Each child As XmlNode In nodes
                    contentSetting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSetting
                    node = child
                    ' The element passes through docScan, which keeps whitespace, before
                    ' deserialization, unlike the other lists, which use child.OuterXml directly.
                    docScan.LoadXml(child.OuterXml)
                    _sz1 = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSetting))
                    obj = _sz1.Deserialize(New StringReader(docScan.OuterXml))
                    contentSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CContentSetting)
                    Dim sTmp As String = ""
                    sTmp = contentSetting.Content
                    ' Line endings are changed only when the content has no CRLF anywhere: "a" &
                    ' vbLf & "b" becomes "a" & vbCrLf & "b", but text already holding one CRLF is
                    ' left as is, even if bare LFs remain elsewhere in it.
                    If sTmp IsNot Nothing AndAlso sTmp.Length > 0 Then
                        If InStr(sTmp, vbCrLf) = 0 Then
                            sTmp = sTmp.Replace(vbLf, vbCrLf)
                        End If
                    End If
                    contentSetting.Content = sTmp
                    Scan.ContentSettingList.Add(contentSetting.Copy())
                Next

                'SubjectInfo
                nodes = doc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                ' The subject, prefix and suffix lists follow the same pattern: the list is
                ' replaced with a new collection and each matching element is deserialized
                ' separately and added as a Copy().
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSettingCollection
                For Each child As XmlNode In nodes
                    subjectSetting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSetting
                    _sz1 = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSetting))
                    obj = _sz1.Deserialize(New StringReader(child.OuterXml))
                    subjectSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(subjectSetting.Copy())
                Next

                'PrefixInfo
                nodes = doc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection
                For Each child As XmlNode In nodes
                    prefixSetting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSetting
                    _sz1 = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSetting))
                    obj = _sz1.Deserialize(New StringReader(child.OuterXml))
                    prefixSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(prefixSetting.Copy())
                Next

                'SuffixInfo
                nodes = doc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection
                For Each child As XmlNode In nodes
                    suffixSetting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSetting
                    _sz1 = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSetting))
                    obj = _sz1.Deserialize(New StringReader(child.OuterXml))
                    suffixSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(suffixSetting.Copy())
                Next

                ' SearchablePdfLanguage

                Dim size As Integer = 0
                ' ArraySize is read as text and passed through CInt, so a missing node throws
                ' NullReferenceException and non-numeric text throws InvalidCastException.
                node = doc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                size = CInt(node.InnerText)
                ' When ArraySize is zero or less, SearchablePdfLanguageList is not rebuilt and
                ' keeps what the whole-Scan deserialization gave it. When it is positive, the list
                ' is filled from every SearchablePdfLanguage element present, whatever their
                ' count.
                If size > 0 Then
                    nodes = doc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguageCollection
                    For Each child As XmlNode In nodes
                        searchablePdfSetting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage
                        _sz1 = New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage))
                        obj = _sz1.Deserialize(New StringReader(child.OuterXml))
                        searchablePdfSetting = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(searchablePdfSetting.Copy())
                    Next
                End If
                ' Runs only after every list has been rebuilt, so the converter gets the finished
                ' Scan object.
                DRADEVIO.bt.psa.v4.SdkLibV521.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region "SetHeaderFooterInf"
        ''' <summary>
        ''' Rebuilds HeaderFooterInf.HeaderFooterStampList from the HeaderFooterStamp elements under
        ''' HeaderFooter/HeaderFooterStampList and returns True when all of them deserialize.
        ''' </summary>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef HeaderFooterInf As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CHeaderFooterInf) As Boolean

            ' デシリアライザー呼び出し
            Dim doc As New XmlDocument
            Dim node As XmlNode
            Dim nodes As XmlNodeList
            Dim nm As XmlNamespaceManager
            Dim obj As Object
            Dim cnt As Integer = 0
            Dim HeaderFooterStamp As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp

            ' XML文書をロードしてノードリスト取得
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nm = New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)

            Try
                nodes = doc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' Cleared before parsing; a False return partway through leaves only the stamps
                ' parsed up to that point.
                HeaderFooterInf.HeaderFooterStampList.Clear()
                For Each child As XmlNode In nodes
                    '********************************************************************************************
                    '  HeaderFooterStampエレメント
                    '********************************************************************************************
                    node = child.SelectNodes("//HeaderFooterStamp").Item(cnt)
                    HeaderFooterStamp = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp
                    Dim _sz1 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp))
                    obj = _sz1.Deserialize(New StringReader(node.OuterXml))

                    If (obj IsNot Nothing) Then
                        HeaderFooterStamp = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        Return False
                    End If
                    HeaderFooterInf.HeaderFooterStampList.Add(HeaderFooterStamp.Copy())
                    ' Keeps cnt in step with the loop so the next pass picks the next
                    ' HeaderFooterStamp in the document.
                    cnt += 1
                Next
                Return True
            Catch ex As Exception
                node = Nothing
                Return False
            End Try

        End Function
#End Region

#Region "SetNetworkFax"
        ''' <summary>
        ''' Reads the network fax settings field by field from text nodes instead of using the
        ''' serializer, and returns False when a required value is missing. Fields already set stay
        ''' on networkFax.
        ''' </summary>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef networkFax As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CNetworkFaxPermanentInf) As Boolean
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nm As New XmlNamespaceManager(doc.NameTable)
            Dim node As XmlNode

            nm.AddNamespace("m", MessageNamespace)
            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' A message with no NetworkFaxSetting element counts as success with type "None", and
            ' nothing else, not even the report error, is read.
            If node Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If
            ' The report error text is required once NetworkFaxSetting exists. An element with no
            ' text content also fails here, because text() then matches no node.
            node = doc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If node IsNot Nothing Then
                networkFax.Report.NetworkFaxError = node.Value
            Else
                Return False
            End If

            ' TypeInfo must be set before the two type checks below, which decide which extra
            ' fields are required.
            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If node IsNot Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = node.Value
            Else
                Return False
            End If
            node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If node IsNot Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = node.Value
            Else
                Return False
            End If
            ' Only the "SipFax" type needs the adapter IP address and port; both are stored as the
            ' raw text from the message.
            If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = node.Value
                Else
                    Return False
                End If
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = node.Value
                Else
                    Return False
                End If
            End If

            ' Only the "IPAddressFax" type needs the compatible-setting and color-permission
            ' values. Any other type string, such as one the two checks don't match, needs nothing
            ' beyond Type and CompressMono.
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = node.Value
                Else
                    Return False
                End If
                node = doc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If node IsNot Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = node.Value
                Else
                    Return False
                End If
            End If

            Return True
        End Function
#End Region

#Region "SetIfax"
        ''' <summary>
        ''' Replaces ifax with a new object deserialized from the first Ifax element. It has no Try,
        ''' so a missing Ifax element throws NullReferenceException on node.OuterXml, and bad
        ''' content throws from Deserialize.
        ''' </summary>
        Public Shared Function SetIFax(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef ifax As DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CPermanentIfax) As Boolean

            ' デシリアライザー呼び出し
            Dim doc As New XmlDocument
            Dim node As XmlNode
            Dim nm As XmlNamespaceManager
            Dim obj As Object

            ' XML文書をロードしてノードリスト取得
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            nm = New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)
            node = doc.SelectSingleNode("//Ifax")


            Dim _sz1 As New XmlSerializer(GetType(DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CPermanentIfax))
            obj = _sz1.Deserialize(New StringReader(node.OuterXml))

            If (obj IsNot Nothing) Then
                ' The caller's reference is swapped for the new instance; values on the object
                ' that was passed in are not carried over.
                ifax = DirectCast(obj, DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.CPermanentIfax)
                Return True
            End If

            Return False

        End Function
#End Region

#Region "SetUserList"
        ''' <summary>
        ''' 設定値リスト作成
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="UserInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection) As Integer
            ' Parsing comes before the Nothing check and outside the Try, so malformed XML throws
            ' even when UserInfoCollection is Nothing.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nm As New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)

            If UserInfoCollection Is Nothing Then
                Return 0
            End If
            Try
                Dim _list As XmlNodeList
                Dim _setting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
                ' Every AuthUserSetting element in the message becomes one new CUserInfo filled by
                ' SetUserInfo, whose result is not checked.
                _list = doc.SelectNodes("//AuthUserSetting")
                For Each _authUserSetting As XmlNode In _list
                    _setting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
                    SetUserInfo(_authUserSetting.OuterXml, MessageNamespace, _setting)
                    ' Entries are appended; the collection is not cleared first, so calling this
                    ' twice with the same message adds each user twice.
                    UserInfoCollection.Add(_setting.Copy())
                Next
                ' Returns the number of AuthUserSetting elements, which equals the number of
                ' entries added by this call. If an exception occurs, 0 is returned, but entries
                ' added before it stay in the collection.
                Return _list.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function
#End Region

#Region "SetUserPackageAuthDataList"
        ''' <summary>
        ''' ユーザー認証データセット
        ''' </summary>
        ''' <param name="_AuthMethod"></param>
        ''' <param name="_CardType"></param>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="UserInfoCollection"></param>
        ''' <param name="sBioType"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, ByVal _CardType As String, ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal sBioType As String) As Integer

            ' Like SetUserList, XML parsing runs before the Nothing check and outside the Try, so
            ' bad XML throws instead of giving 0.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nm As New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)

            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Dim susAuthData As String = ""
            Dim susAuthData2 As String = ""

            Dim lAuthSize As Integer
            Try
                ' lAuthSize is the byte length each decoded AuthData and AuthData2 value is forced
                ' to. For "BiometricAuth" it is 376 unless sBioType is "Au102", which gives 536.
                ' For "CardAuth" it depends on the card type. For any other method it keeps the
                ' Integer default of 0, which means no resizing.
                Select Case _AuthMethod
                    Case "BiometricAuth"
                        lAuthSize = 376
                        If sBioType = "Au101" Then
                            lAuthSize = 376
                        ElseIf sBioType = "Au102" Then
                            lAuthSize = 536
                        End If
                        Exit Select
                    Case "CardAuth"
                        If "Felica".Equals(_CardType) Then
                            lAuthSize = 8
                        ElseIf "Mifare".Equals(_CardType) Then
                            lAuthSize = 4
                        ElseIf "Hid".Equals(_CardType) Then
                            lAuthSize = 16
                        ElseIf "HidIClass".Equals(_CardType) Then
                            lAuthSize = 16
                        ElseIf "FcfGeneral".Equals(_CardType) OrElse "FcfCampus".Equals(_CardType) OrElse "Ssfc".Equals(_CardType) Then
                            lAuthSize = 272
                        ElseIf "LegicPid".Equals(_CardType) OrElse "MifarePid".Equals(_CardType) OrElse "FelicaPrivate".Equals(_CardType) Then
                            lAuthSize = 16
                        Else
                            lAuthSize = 0
                        End If
                End Select
                Dim _listAuthData As XmlNodeList
                Dim _authUserData As XmlNode
                Dim _authData As XmlDocument

                _listAuthData = doc.SelectNodes("//AuthUserData")
                For Each userData As XmlNode In _listAuthData
                    _authData = New XmlDocument()
                    ' Each AuthUserData is copied into its own document, so the "//AuthNo" and
                    ' "//AuthData" searches below find only that entry's elements and not ones
                    ' from other entries.
                    _authData.LoadXml(userData.OuterXml)
                    ' Both values are reset on each pass, so an entry without AuthData or
                    ' AuthData2 stores an empty string and never a value left from the entry
                    ' before.
                    susAuthData = ""
                    susAuthData2 = ""
                    ' AuthNo is required: if it is missing, reading Value throws, the Catch
                    ' returns 0, and entries updated before it keep their new data.
                    Dim AuthNoText As String = _authData.SelectSingleNode("//AuthNo/text()").Value
                    If _authData.SelectSingleNode("//AuthData/text()") IsNot Nothing Then
                        susAuthData = _authData.SelectSingleNode("//AuthData/text()").Value
                        Dim authDataByte() As Byte

                        ' The element text must be valid Base64; if it is not, FromBase64String
                        ' throws and the method returns 0.
                        authDataByte = Convert.FromBase64String(susAuthData)
                        If lAuthSize <> 0 Then
                            ' ReDim Preserve cuts or pads the decoded bytes to exactly lAuthSize.
                            ' For a Felica card (8), 10 decoded bytes keep their first 8, and 6
                            ' decoded bytes get two zero bytes added at the end.
                            ReDim Preserve authDataByte(lAuthSize - 1)
                        End If
                        ' The resized bytes go through byteArrayToHexString, and its result, not
                        ' the Base64 text, is what gets stored.
                        susAuthData = CMessageUtility.byteArrayToHexString(authDataByte)
                    End If

                    If _authData.SelectSingleNode("//AuthData2/text()") IsNot Nothing Then
                        susAuthData2 = _authData.SelectSingleNode("//AuthData2/text()").Value
                        Dim authDataByte2() As Byte
                        ' AuthData2 is handled the same way as AuthData, with the same target
                        ' length.
                        authDataByte2 = Convert.FromBase64String(susAuthData2)
                        If lAuthSize <> 0 Then
                            ReDim Preserve authDataByte2(lAuthSize - 1)
                        End If
                        susAuthData2 = CMessageUtility.byteArrayToHexString(authDataByte2)
                    End If

                    ' The entry is looked up in the collection filled earlier by SetUserList,
                    ' using AuthNo parsed as Int32. Non-numeric text or an out-of-range number
                    ' throws here, and the Catch returns 0.
                    Dim item As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo = UserInfoCollection.ItemByAuthNo(Convert.ToInt32(AuthNoText))
                    item.UserAuthData.AuthNo = AuthNoText
                    item.UserAuthData.AuthData = susAuthData
                    item.UserAuthData.AuthData2 = susAuthData2
                    ' The method, card type and, for biometric auth only, the device type come
                    ' from the arguments, not from the message, so every entry in one call gets
                    ' the same values.
                    item.UserAuthData.DeviceAuthMethod = _AuthMethod
                    item.UserAuthData.CardType = _CardType
                    If item.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                        item.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next
                ' Returns the number of AuthUserData elements processed; it does not count how
                ' many lookups matched an entry.
                Return _listAuthData.Count
            Catch ex As Exception
                Return 0
            End Try
        End Function

#End Region

#Region "SetPublicUser"
        ''' <summary>
        ''' PublicUser設定
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="outAuthSetting"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef outAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CAuthSetting) As Boolean

            ' XML parsing comes before the Nothing check and outside the Try, so malformed XML
            ' throws rather than giving False.
            Dim doc As New XmlDocument
            doc.XmlResolver = Nothing
            doc.LoadXml(xmlMessage)
            Dim nm As New XmlNamespaceManager(doc.NameTable)
            nm.AddNamespace("m", MessageNamespace)

            If outAuthSetting Is Nothing Then
                Return False
            End If
            Try
                Dim _publicUser As XmlNode
                Dim _setting As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
                ' Only the first AuthUserSetting element in the message is used. If there is none,
                ' _publicUser is Nothing, reading OuterXml throws, and the Catch returns False.
                _publicUser = doc.SelectSingleNode("//AuthUserSetting")
                _setting = New DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo
                SetUserInfo(_publicUser.OuterXml, MessageNamespace, _setting)
                ' Only the AuthUserSetting part of the parsed CUserInfo is kept, and it is stored
                ' as a Copy; the rest of _setting is thrown away.
                outAuthSetting.PublicUserSetting = _setting.AuthUserSetting.Copy
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

    End Class

End Namespace
