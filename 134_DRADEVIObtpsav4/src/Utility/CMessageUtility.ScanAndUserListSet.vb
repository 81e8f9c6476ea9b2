' Fills device-setting and user-authentication data objects from XML response messages. Each
' shared function loads the message into an XmlDocument and finds nodes with unprefixed XPath
' paths. It then either deserializes those nodes with XmlSerializer or copies single text values
' into the ByRef target, and reports success as a Boolean or as a count of processed nodes.
' SetScan and SetIFax replace the caller's object, while the other functions fill an object the
' caller already created. SetUserList and SetPublicUser pass each user node's XML to SetUserInfo.
' SetUserPackageAuthDataList looks up each user by AuthNo in the collection it is given, so it
' works on a collection filled beforehand, for example by SetUserList.
#Region " Imports "

Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting


#End Region

Namespace Utility
    Partial Public Class CMessageUtility

        ''' <summary>
        ''' SetScan
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="Scan">CScan</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetScan(ByVal xmlMessage As String,
                                  ByVal MessageNamespace As String,
                                  ByRef Scan As Permanent.CScan) As Boolean

            ' Replaces the caller's Scan with the object deserialized from the first Scan element,
            ' then rebuilds its content, subject, prefix, suffix and searchable-PDF language lists
            ' from the matching child elements one node at a time. After that it hands Scan to
            ' CAddressConverter.SetToScanSettingFromSdk and returns True. It returns False only
            ' when the first deserialization yields Nothing.
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            Dim nodSingle As System.Xml.XmlNode
            Dim nodList As System.Xml.XmlNodeList
            Dim tempContentInf As Permanent.Parameter.CContentSetting
            Dim tempSubjectSetting As Permanent.Parameter.CSubjectSetting
            Dim tempSuffixSetting As Permanent.Parameter.CSuffixSetting
            Dim tempPrefixSetting As Permanent.Parameter.CPrefixSetting
            Dim weaLanguage As v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CSearchablePdfLanguage

            ' Line Feed Code Match Start
            Dim xmlContentChangeDoc As New System.Xml.XmlDocument
            Dim newContent As String

            ' Keeps whitespace-only nodes when each ContentInfo node is reloaded into this
            ' document below, so that whitespace reaches the serializer as the node holds it.
            xmlContentChangeDoc.PreserveWhitespace = True
            ' Line Feed Code Match End

            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)

            ' The // path takes the first Scan element anywhere in the message. If there is none,
            ' nodSingle is Nothing and reading OuterXml throws; with no Try in this function the
            ' exception goes to the caller.
            nodSingle = xmlResponseDoc.SelectSingleNode("//Scan")

            Dim serializer_ As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.CScan))
            Dim o As Object = serializer_.Deserialize(New IO.StringReader(nodSingle.OuterXml))

            If Not o Is Nothing Then
                Scan = CType(o, Permanent.CScan)

                nodList = xmlResponseDoc.SelectNodes("//Scan/ContentInfoList/ContentInfo")
                ' Each list is discarded and replaced by a new empty collection, so items the
                ' first deserialization put there are dropped and only the items built in the loop
                ' remain. With no matching nodes the list ends up empty, not Nothing.
                Scan.ContentSettingList = Nothing
                Scan.ContentSettingList = New Permanent.Parameter.CContentSettingCollection
                For Each n As XmlNode In nodList
                    tempContentInf = New Permanent.Parameter.CContentSetting
                    nodSingle = n
                    '### SecurityNetwork Start ###
                    xmlContentChangeDoc.LoadXml(n.OuterXml)
                    '### SecurityNetwork End ###

                    Dim serializerContentSetting As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.Parameter.CContentSetting))
                    ' Deserializes from the reloaded copy, which the PreserveWhitespace setting
                    ' governs, rather than from n directly.
                    o = serializerContentSetting.Deserialize(New IO.StringReader(xmlContentChangeDoc.OuterXml))

                    ' Line Feed Code Match Start 
                    tempContentInf = CType(o, Permanent.Parameter.CContentSetting)
                    newContent = ""
                    newContent = tempContentInf.Content

                    ' Restores CR LF line breaks, which XML parsing reports as a bare LF. Every LF
                    ' is replaced only when the text holds no CR LF at all, e.g. "A" LF "B"
                    ' becomes "A" CR LF "B"; text that already has one CR LF keeps any other bare
                    ' LF as it is. Nothing and empty content are stored unchanged.
                    If Not newContent Is Nothing AndAlso newContent.Length > 0 Then
                        If Not InStr(newContent, vbCrLf) > 0 Then
                            newContent = newContent.Replace(vbLf, vbCrLf)
                        End If
                    End If

                    tempContentInf.Content = newContent
                    ' Stores the result of Copy() instead of the deserialized instance; every list
                    ' below does the same.
                    Scan.ContentSettingList.Add(tempContentInf.Copy())
                    ' Line Feed Code Match End
                Next

                ' Subject, prefix and suffix lists follow the content pattern without line-break
                ' handling; each node's OuterXml is deserialized as its own root element.
                nodList = xmlResponseDoc.SelectNodes("//Scan/SubjectInfoList/SubjectInfo")
                Scan.SubjectSettingList = Nothing
                Scan.SubjectSettingList = New Permanent.Parameter.CSubjectSettingCollection
                For Each n As XmlNode In nodList
                    tempSubjectSetting = New Permanent.Parameter.CSubjectSetting

                    Dim serializerSubjectSetting As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.Parameter.CSubjectSetting))
                    o = serializerSubjectSetting.Deserialize(New IO.StringReader(n.OuterXml))

                    tempSubjectSetting = CType(o, Permanent.Parameter.CSubjectSetting)
                    Scan.SubjectSettingList.Add(tempSubjectSetting.Copy())
                Next

                nodList = xmlResponseDoc.SelectNodes("//Scan/PrefixInfoList/PrefixInfo")
                Scan.PrefixSettingList = Nothing
                Scan.PrefixSettingList = New Permanent.Parameter.CPrefixSettingCollection
                For Each n As XmlNode In nodList
                    tempPrefixSetting = New Permanent.Parameter.CPrefixSetting

                    Dim serializerPrefixSetting As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.Parameter.CPrefixSetting))
                    o = serializerPrefixSetting.Deserialize(New IO.StringReader(n.OuterXml))

                    tempPrefixSetting = CType(o, Permanent.Parameter.CPrefixSetting)
                    Scan.PrefixSettingList.Add(tempPrefixSetting.Copy())
                Next

                nodList = xmlResponseDoc.SelectNodes("//Scan/SuffixInfoList/SuffixInfo")
                Scan.SuffixSettingList = Nothing
                Scan.SuffixSettingList = New Permanent.Parameter.CSuffixSettingCollection
                For Each n As XmlNode In nodList
                    tempSuffixSetting = New Permanent.Parameter.CSuffixSetting

                    Dim serializerSuffixSetting As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.Parameter.CSuffixSetting))
                    o = serializerSuffixSetting.Deserialize(New IO.StringReader(n.OuterXml))

                    tempSuffixSetting = CType(o, Permanent.Parameter.CSuffixSetting)
                    Scan.SuffixSettingList.Add(tempSuffixSetting.Copy())
                Next

                ' The language list is rebuilt only when ArraySize is above 0; with 0 the list
                ' from the first deserialization of Scan is kept. CInt throws on a non-numeric
                ' ArraySize.
                nodSingle = xmlResponseDoc.SelectSingleNode("//Scan/SearchablePdfLanguageList/ArraySize")
                If CInt(nodSingle.InnerText) > 0 Then
                    nodList = xmlResponseDoc.SelectNodes("//Scan/SearchablePdfLanguageList/SearchablePdfLanguage")
                    Scan.SearchablePdfLanguageList = Nothing
                    Scan.SearchablePdfLanguageList = New Permanent.Parameter.CSearchablePdfLanguageCollection
                    For Each n As XmlNode In nodList
                        weaLanguage = New Permanent.Parameter.CSearchablePdfLanguage

                        Dim serializerSearchable As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.Parameter.CSearchablePdfLanguage))
                        o = serializerSearchable.Deserialize(New IO.StringReader(n.OuterXml))

                        weaLanguage = CType(o, Permanent.Parameter.CSearchablePdfLanguage)
                        Scan.SearchablePdfLanguageList.Add(weaLanguage.Copy())
                    Next
                End If

                ' ScanTo ConvertFrom SDK start
                v4.SdkLibV74.Converter.CAddressConverter.SetToScanSettingFromSdk(Scan)
                ' ScanTo ConvertFrom SDK end

                Return True
            Else
                ' Reached only when Deserialize returns Nothing; Scan is then left as the caller
                ' passed it and no SDK conversion runs.
                Return False
            End If

        End Function

        ''' <summary>
        ''' SetHeaderFooterInf
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="HeaderFooterInf">CHeaderFooterInf</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetHeaderFooterInf(ByVal xmlMessage As String, _
          ByVal MessageNamespace As String, _
          ByRef HeaderFooterInf As Permanent.CHeaderFooterInf) As Boolean
            ' Refills the caller's existing HeaderFooterStampList with one copied
            ' CHeaderFooterStamp per HeaderFooterStamp element. Any exception inside the Try,
            ' including one from a Nothing HeaderFooterInf, gives False; malformed XML throws from
            ' LoadXml before the Try.
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            Dim nodSingle As System.Xml.XmlNode
            Dim nodList As System.Xml.XmlNodeList
            Dim index As Integer = 0


            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)

            Try
                '1.4.802.0 fix start--3213 SLC HFcellNum support
                nodList = xmlResponseDoc.SelectNodes("//HeaderFooter/HeaderFooterStampList/HeaderFooterStamp")
                ' The list is cleared before parsing, so after a False result it holds only the
                ' stamps added before the failure, or none.
                HeaderFooterInf.HeaderFooterStampList.Clear()

                For Each nod As XmlNode In nodList
                    ' A path beginning with // is evaluated from the document root even when
                    ' called on nod, so this returns every HeaderFooterStamp in the message and
                    ' index picks the one at the loop's position. For example, on the third pass
                    ' index is 2 and the third stamp in document order is read.
                    nodSingle = nod.SelectNodes("//HeaderFooterStamp").Item(index)

                    '1.4.802.0 fix start--3213 SLC HFcellNum support
                    Dim res As Object
                    Dim stamp_t As New Permanent.Parameter.CHeaderFooterStamp
                    Dim serializerHFStamp As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.Parameter.CHeaderFooterStamp))
                    res = serializerHFStamp.Deserialize(New IO.StringReader(nodSingle.OuterXml))

                    If Not (res Is Nothing) Then
                        stamp_t = CType(res, Permanent.Parameter.CHeaderFooterStamp)
                    Else
                        ' A Nothing result stops the loop and returns False, and the stamps read
                        ' so far stay in the list.
                        Return False
                    End If

                    HeaderFooterInf.HeaderFooterStampList.Add(stamp_t.Copy)

                    index = index + 1

                Next

                Return True
            Catch ex As Exception
                nodSingle = Nothing
                Return False
            End Try
        End Function
        ''' <summary>
        ''' SetNetworkFax
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="networkFax">CNetworkFax</param>
        ''' <param name="bIsEagleDevice">Flag for Eagle Device</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetNetworkFax(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef networkFax As Permanent.CNetworkFaxPermanentInf, _
             ByVal bIsEagleDevice As Boolean) As Boolean
            ' Copies single text values from the NetworkFax element into the existing networkFax
            ' object. When a required text node is missing, the function returns False at once and
            ' keeps the fields it has already written. An element that is present but empty has no
            ' text() node, so it counts as missing.
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            Dim nodSingle As System.Xml.XmlNode

            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)

            nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting")
            ' With no NetworkFaxSetting, TypeInfo becomes "None" and the call succeeds without
            ' reading the report or any other field.
            If nodSingle Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = "None"
                Return True
            End If

            nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/Report/NetworkFaxError/text()")
            If Not nodSingle Is Nothing Then
                networkFax.Report.NetworkFaxError = nodSingle.Value
            Else
                Return False
            End If

            ' The TypeInfo read here decides which of the type-specific branches below run.
            nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/Type/text()")
            If Not nodSingle Is Nothing Then
                networkFax.NetworkFaxSetting.TypeInfo = nodSingle.Value
            Else
                Return False
            End If

            nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/CompressMono/text()")
            If Not nodSingle Is Nothing Then
                networkFax.NetworkFaxSetting.CompressMono = nodSingle.Value
            Else
                Return False
            End If

            ' SIP fax address and port are read only when bIsEagleDevice is False and the type is
            ' "SipFax"; for Eagle devices the SipFax fields are left untouched.
            If Not bIsEagleDevice Then
                If networkFax.NetworkFaxSetting.TypeInfo = "SipFax" Then
                    nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/IpAddress/text()")
                    If Not nodSingle Is Nothing Then
                        networkFax.NetworkFaxSetting.SipFax.AdapterIPAddress = nodSingle.Value
                    Else
                        Return False
                    End If

                    nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/SipFax/PortNo/text()")
                    If Not nodSingle Is Nothing Then
                        networkFax.NetworkFaxSetting.SipFax.AdapterPortNo = nodSingle.Value
                    Else
                        Return False
                    End If
                End If

                If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                    nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                    If Not nodSingle Is Nothing Then
                        networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = nodSingle.Value
                    Else
                        Return False
                    End If

                    nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                    If Not nodSingle Is Nothing Then
                        networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = nodSingle.Value
                    Else
                        Return False
                    End If
                End If
            End If

            ' This IPAddressFax read runs for every device kind, so Eagle devices also get
            ' CompatibleSetting and ColorPermission. Both values are required whenever the type is
            ' "IPAddressFax".
            If networkFax.NetworkFaxSetting.TypeInfo = "IPAddressFax" Then
                nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/CompatibleSetting/text()")
                If Not nodSingle Is Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.CompatibleSetting = nodSingle.Value
                Else
                    Return False
                End If

                nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPAddressFax/ColorPermission/text()")
                If Not nodSingle Is Nothing Then
                    networkFax.NetworkFaxSetting.IPAddressFax.ColorPermission = nodSingle.Value
                Else
                    Return False
                End If
            End If

            ' IPFaxT38 is required for every type except the "None" case handled above, so a
            ' message lacking it returns False even after all type-specific fields were filled.
            nodSingle = xmlResponseDoc.SelectSingleNode("//NetworkFax/NetworkFaxSetting/IPFaxT38/text()")
            If Not nodSingle Is Nothing Then
                networkFax.NetworkFaxSetting.IPFaxT38 = nodSingle.Value
            Else
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' SetIFax
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="ifax">CPermanentIfax</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetIFax(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef ifax As Permanent.CPermanentIfax) As Boolean
            ' Replaces the caller's ifax with the object deserialized from the first Ifax element.
            ' There is no Try, so a missing Ifax element or malformed XML raises an exception to
            ' the caller. False comes only from a Nothing deserialization result, which leaves
            ' ifax unchanged.
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            Dim nodSingle As System.Xml.XmlNode

            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)


            nodSingle = xmlResponseDoc.SelectSingleNode("//Ifax")

            Dim serializer_ As New System.Xml.Serialization.XmlSerializer(GetType(Permanent.CPermanentIfax))
            Dim o1 As Object = serializer_.Deserialize(New IO.StringReader(nodSingle.OuterXml))

            If Not o1 Is Nothing Then
                ifax = CType(o1, Permanent.CPermanentIfax)
            Else
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' SetUserList
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="UserInfoCollection">CUserInfoCollection</param>
        ''' <returns>Interger</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetUserList(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection) As Integer
            '* パラメータ作成
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            ' Appends one copied CUserInfo per AuthUserSetting element to the caller's collection,
            ' each filled by SetUserInfo from that element's own XML. The collection is added to,
            ' not cleared, so repeated calls accumulate entries.
            Dim nodList As System.Xml.XmlNodeList
            Dim userInfo As v4.DataObjectV74.Device.UserAuth.CUserInfo

            '* XmlDocumentに結果を格納
            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)

            ' A Nothing collection yields 0, but only after LoadXml has run, so malformed XML
            ' still throws first.
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Try
                nodList = xmlResponseDoc.SelectNodes("//AuthUserSetting")
                For Each n As XmlNode In nodList

                    userInfo = New v4.DataObjectV74.Device.UserAuth.CUserInfo
                    SetUserInfo(n.OuterXml, MessageNamespace, userInfo)
                    UserInfoCollection.Add(userInfo.Copy)

                Next
                ' The count of nodes found equals the entries added on this call, because each
                ' node is added unless an exception ends the loop.
                Return nodList.Count
            Catch ex As Exception
                ' On any exception 0 is returned, but users added before the failure stay in the
                ' collection.
                Return 0
            End Try

        End Function

        '1.4.3.0 fix for DPC-41
        ''' <summary>
        ''' SetUserPackageAuthDataList
        ''' </summary>
        ''' <param name="_AuthMethod">Message</param>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="UserInfoCollection">CUserInfoCollection</param>
        ''' <param name="sBioType">BioType</param>
        ''' <returns>Interger</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetUserPackageAuthDataList(ByVal _AuthMethod As String, _
            ByVal _CardType As String, _
            ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef UserInfoCollection As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
          ByVal sBioType As String) As Integer
            '* パラメータ作成
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            ' Writes authentication data onto users already in UserInfoCollection. Each
            ' AuthUserData element supplies an AuthNo, used to find the user, and Base64 AuthData
            ' and AuthData2 values. Those values are decoded, resized to a length chosen from the
            ' method and card or biometric type, and turned back into text. Returns the number of
            ' AuthUserData elements, or 0 when the collection is Nothing or any step in the Try
            ' throws.
            Dim nodList As System.Xml.XmlNodeList
            Dim userInfo As v4.DataObjectV74.Device.UserAuth.CUserInfo

            '* XmlDocumentに結果を格納
            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)
            If UserInfoCollection Is Nothing Then
                Return 0
            End If

            Dim num As Byte() = Nothing
            Dim AuthData As String = ""
            Dim AuthData2 As String = ""
            Dim iMaxDataLenth As Integer

            Try
                'replace the decimal to text string by hex string
                'when cardtype is CardAuth:cardaut+ cardtype ; when authmode is biometricAuth  then authtype=bio+BioType
                Select Case _AuthMethod
                    ' iMaxDataLenth is the byte length every decoded value is forced to.
                    ' BiometricAuth uses 536 for "Au102" and 376 otherwise. Card lengths depend on
                    ' _CardType. For "Multiple", unknown card types and any other auth method it
                    ' stays 0, which keeps decoded data at its own length.
                    Case "BiometricAuth"
                        iMaxDataLenth = 376
                        If sBioType = "Au101" Then
                            iMaxDataLenth = 376
                        ElseIf sBioType = "Au102" Then
                            iMaxDataLenth = 536
                        End If
                    Case "CardAuth"
                        If "Felica".Equals(_CardType) Then
                            iMaxDataLenth = 8
                        ElseIf "Mifare".Equals(_CardType) Then
                            iMaxDataLenth = 4
                        ElseIf "Hid".Equals(_CardType) Then
                            iMaxDataLenth = 16
                        ElseIf "HidIClass".Equals(_CardType) Then
                            iMaxDataLenth = 16
                        ElseIf "FcfGeneral".Equals(_CardType) Then
                            ' 256 + 16 gives 272 bytes for this card type and the two that follow.
                            iMaxDataLenth = 256 + 16
                        ElseIf "FcfCampus".Equals(_CardType) Then
                            iMaxDataLenth = 256 + 16
                        ElseIf "Ssfc".Equals(_CardType) Then
                            iMaxDataLenth = 256 + 16
                        ElseIf "LegicPid".Equals(_CardType) Then
                            iMaxDataLenth = 16
                        ElseIf "MifarePid".Equals(_CardType) Then
                            iMaxDataLenth = 16
                        ElseIf "FelicaPrivate".Equals(_CardType) Then
                            iMaxDataLenth = 16
                        ElseIf "Multiple".Equals(_CardType) Then
                            iMaxDataLenth = 0
                        ElseIf "Android".Equals(_CardType) Then
                            iMaxDataLenth = 16
                        Else
                            iMaxDataLenth = 0
                        End If
                End Select
                ' Each AuthUserData element is reloaded into its own document because a // path
                ' run on the node would search the whole message; within xmlDoc it finds only this
                ' element's AuthNo and AuthData.
                nodList = xmlResponseDoc.SelectNodes("//AuthUserData")

                For Each nod As XmlNode In nodList
                    Dim xmlDoc As System.Xml.XmlDocument
                    xmlDoc = New System.Xml.XmlDocument
                    xmlDoc.LoadXml(nod.OuterXml)
                    Dim ssAuthNo As String
                    ' Both values are reset for each element, so a user whose element lacks
                    ' AuthData or AuthData2 gets an empty string, not the previous user's value.
                    AuthData = ""
                    AuthData2 = ""
                    ' A missing AuthNo text node makes .Value throw, which ends the whole call
                    ' with 0.
                    ssAuthNo = xmlDoc.SelectSingleNode("//AuthNo/text()").Value
                    If xmlDoc.SelectSingleNode("//AuthData/text()") IsNot Nothing Then
                        AuthData = xmlDoc.SelectSingleNode("//AuthData/text()").Value
                        num = System.Convert.FromBase64String(AuthData)
                        ' FromBase64String throws on invalid Base64. ReDim Preserve then truncates
                        ' or pads with zero bytes to iMaxDataLenth. For "Mifare" (4), a value
                        ' decoding to 6 bytes keeps its first 4, and one decoding to 2 bytes gets
                        ' two 0 bytes appended.
                        If iMaxDataLenth <> 0 Then
                            ReDim Preserve num(iMaxDataLenth - 1)
                        End If
                        ' Only "ExtraCardType_117" goes through byteArrayToString; every other
                        ' card type, and biometric data, goes through byteArrayToHexString.
                        If "ExtraCardType_117".Equals(_CardType) Then   '1.4.703.0 fix for uCode
                            AuthData = byteArrayToString(num)
                        Else
                            AuthData = byteArrayToHexString(num)
                        End If
                    End If
                    ' AuthData2 follows the same decode, resize and convert steps with the same
                    ' length.
                    If xmlDoc.SelectSingleNode("//AuthData2/text()") IsNot Nothing Then
                        AuthData2 = xmlDoc.SelectSingleNode("//AuthData2/text()").Value
                        Dim num2() As Byte = System.Convert.FromBase64String(AuthData2)
                        If iMaxDataLenth <> 0 Then
                            ReDim Preserve num2(iMaxDataLenth - 1)
                        End If
                        If "ExtraCardType_117".Equals(_CardType) Then   '1.4.703.0 fix for uCode
                            AuthData2 = byteArrayToString(num2)
                        Else
                            AuthData2 = byteArrayToHexString(num2)
                        End If
                    End If


                    ' Convert.ToInt32 throws on a non-numeric AuthNo. The fields are written onto
                    ' whatever ItemByAuthNo returns, and a Nothing result would throw here and
                    ' return 0.
                    userInfo = UserInfoCollection.ItemByAuthNo(System.Convert.ToInt32(ssAuthNo))
                    userInfo.UserAuthData.AuthNo = ssAuthNo
                    userInfo.UserAuthData.AuthData = AuthData
                    userInfo.UserAuthData.AuthData2 = AuthData2
                    '1.4.2.0 fix for DefaultGroup  default AutoGroup bug2161 2162
                    userInfo.UserAuthData.DeviceAuthMethod = _AuthMethod
                    userInfo.UserAuthData.CardType = _CardType

                    ' BiometricAuthDeviceType is set only for BiometricAuth, so card users keep
                    ' whatever value they had.
                    If userInfo.UserAuthData.DeviceAuthMethod.Equals("BiometricAuth") Then
                        userInfo.UserAuthData.BiometricAuthDeviceType = sBioType
                    End If
                Next
                ' Returns the count of AuthUserData elements, each of which updated one user.
                Return nodList.Count
            Catch ex As Exception
                Return 0
            End Try

        End Function

        ''' <summary>
        ''' SetPublicUser
        ''' </summary>
        ''' <param name="xmlMessage">Message</param>
        ''' <param name="MessageNamespace">Namespace</param>
        ''' <param name="outAuthSetting">CAuthSetting</param>
        ''' <returns>Boolean</returns>
        ''' <remarks>SET SKD.</remarks>
        Public Shared Function SetPublicUser(ByVal xmlMessage As String, _
            ByVal MessageNamespace As String, _
            ByRef outAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CAuthSetting) As Boolean
            '* パラメータ作成
            Dim xmlResponseDoc As New System.Xml.XmlDocument
            ' Builds a CUserInfo from the first AuthUserSetting element through SetUserInfo and
            ' stores a copy of its AuthUserSetting as the PublicUserSetting of outAuthSetting.
            ' Returns False for a Nothing outAuthSetting, or when any step in the Try throws, such
            ' as for a message with no AuthUserSetting, and PublicUserSetting is then left
            ' unchanged.
            Dim nodSingle As System.Xml.XmlNode
            Dim userInfo As v4.DataObjectV74.Device.UserAuth.CUserInfo

            '* XmlDocumentに結果を格納
            xmlResponseDoc.LoadXml(xmlMessage)
            Dim xmlNs As New System.Xml.XmlNamespaceManager(xmlResponseDoc.NameTable)
            xmlNs.AddNamespace("m", MessageNamespace)

            If outAuthSetting Is Nothing Then
                Return False
            End If

            Try
                nodSingle = xmlResponseDoc.SelectSingleNode("//AuthUserSetting")
                userInfo = New v4.DataObjectV74.Device.UserAuth.CUserInfo
                SetUserInfo(nodSingle.OuterXml, MessageNamespace, userInfo)
                outAuthSetting.PublicUserSetting = userInfo.AuthUserSetting.Copy
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

    End Class
End Namespace
