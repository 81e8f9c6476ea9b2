' Turns v7.1 address-book entries and per-user or per-track counters into XML fragment strings.
' The two address-book functions serialize a copy of the data object through
' CXmlSerializeUtility.GetSerializedXml and then trim or rewrite the result. For a single address,
' the copy first has every send and fax mode cleared, and only those matching SendMode are
' restored before serializing; for a group, the serialized XML is edited through an XmlDocument
' and plain string replacement. Both address-book functions catch any exception and return an
' empty string. The two counter functions build their XML by hand in a fixed element order and
' have no exception handling, so a missing sub-object surfaces as an exception to the caller.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Common
Imports DRADEVIO.bt.psa.v4.Exception.Common
Imports DRADEVIO.bt.psa.v4.Resource
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter


Namespace Utility
    Partial Public Class CMessageUtility

#Region "v7.1 Addressbook"

        ''' <summary>
        ''' GetAbbrMessageForMaintenanceAppend is added for OpenApi From V71,v4.0.31100.11752
        ''' 正規表現でXMLを加工するのは危険（不要な文字列も消してしまう恐れ）なので、真面目にシリアライズして不要なタグを消して、加工したXMLを生成する。
        ''' </summary>
        Public Overloads Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV71.Device.Address.CAbbr, _
                                                                            ByVal MessageNamespace As String) As String
            ' All clearing below is done on the object returned by Copy, and the Select Case reads
            ' the values to keep back from abbr, so abbr must still hold them when the branches
            ' run.
            Dim cloneAbbr As DataObjectV71.Device.Address.CAbbr = abbr.Copy
            Try
                ' Every per-destination mode is cleared unconditionally, so after the Select Case
                ' only the one matching SendMode can be non-Nothing. AbbrNo, GroupAbbrNo,
                ' SmimeData, NotificationMode and EmailInfo are never restored.
                cloneAbbr.SendConfiguration.AddressInfo.AbbrNo = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.BoxMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.EmailMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.FaxMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.IfaxMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.SmbMode = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.SmimeData = Nothing
                cloneAbbr.SendConfiguration.AddressInfo.WebDavMode = Nothing
                cloneAbbr.SendConfiguration.NotificationMode = Nothing
                cloneAbbr.SendConfiguration.EmailInfo = Nothing

                cloneAbbr.EnableCommunicationSetting = Nothing

                ' These four fax sub-objects are likewise restored only by the Ifax, Fax, SipFax
                ' and IPAddressFax branches. For other send modes they stay Nothing.
                cloneAbbr.FaxConfiguration.FaxCommonMode = Nothing
                cloneAbbr.FaxConfiguration.FaxSendMode = Nothing
                cloneAbbr.FaxConfiguration.IfaxMode = Nothing
                cloneAbbr.FaxConfiguration.NetworkFaxMode = Nothing

                ' SendMode is not among the cleared fields, so it still holds the original value.
                ' A value matching no Case leaves every mode cleared, and the method still
                ' serializes and returns the result.
                Select Case cloneAbbr.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        cloneAbbr.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        cloneAbbr.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        cloneAbbr.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        cloneAbbr.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' The Ifax mode is copied from abbr even when abbr has no fax
                        ' configuration. The fax sub-objects are only copied when both
                        ' FaxConfiguration and its IfaxMode exist.
                        If abbr.FaxConfiguration IsNot Nothing AndAlso _
                           abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                            cloneAbbr.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy
                            If cloneAbbr.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                ' The capability flag is forced to True on the copy only. Abbr's
                                ' own IfaxMode is not written, because the change goes to the
                                ' object returned by Copy.
                                cloneAbbr.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' FaxCommonMode is not checked for Nothing here, unlike in the SipFax
                            ' and IPAddressFax branches. If it is Nothing, Copy throws and the
                            ' Catch makes the method return an empty string.
                            cloneAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        cloneAbbr.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' The Fax branch assumes FaxConfiguration, FaxCommonMode and CommLine all
                        ' exist. If any is Nothing, the exception ends in the empty-string return.
                        cloneAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When IsAutoInfo is set, only the inner CommLine value of the copied
                        ' object is cleared. The flag itself is kept.
                        If cloneAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            cloneAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"
                        cloneAbbr.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' PortNo is compared as a string: "0" becomes "1", while any other text,
                        ' for example "21" or "", passes through unchanged.
                        If cloneAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            cloneAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If

                    Case "WebDav"
                        cloneAbbr.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        cloneAbbr.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        If abbr.FaxConfiguration IsNot Nothing AndAlso _
                           abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            cloneAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso _
                           abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            cloneAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    Case "IPAddressFax"
                        ' IPAddressFaxMode gets the same "0" to "1" port rewrite as the Ftp
                        ' branch, on its own copy. It then takes the network and common fax modes
                        ' only when they exist in abbr.
                        cloneAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        If cloneAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            cloneAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso _
                            abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            cloneAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso _
                            abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            cloneAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                End Select

                ' Bug #13059: "InOutSide" is added in address parameter for InOutSetting item in the first Build R11-D000._0195
                If (cloneAbbr.FaxConfiguration IsNot Nothing AndAlso _
                    cloneAbbr.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso _
                    cloneAbbr.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso _
                    String.Empty.Equals(cloneAbbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable)) Then
                    ' The test uses String.Empty.Equals, so InOutSide is dropped only when Enable
                    ' is exactly "". An Enable of Nothing makes Equals return False, and the
                    ' element is kept.
                    cloneAbbr.FaxConfiguration.FaxCommonMode.InOutSide = Nothing ' InOutSide will be not display for Enable option initial value
                End If

                With cloneAbbr.SendConfiguration.AddressInfo
                    ' For "Icon", IconID and ImageType stay and only the photo payload goes. Any
                    ' ImageType other than "Icon" or "Photo" leaves all four fields as they are.
                    If .ImageType = "Icon" Then
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                    ' For "Photo", ImageType, PhotoData, PhotoSize and IconID are all cleared, so
                    ' no image fields are kept from the copy.
                    ElseIf .ImageType = "Photo" Then
                        .ImageType = Nothing
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                        .IconID = Nothing
                    End If
                End With

                ' Serialization runs only after every field edit above. String edits after this
                ' point work on the serialized text and no longer on the object.
                Dim strXml As String = _
                    CXmlSerializeUtility.GetSerializedXml(cloneAbbr, GetType(DataObjectV71.Device.Address.CAbbr), MessageNamespace)

                ' Empty self-closing elements are removed by exact text match. An element written
                ' with separate open and close tags, or with attributes, would not match.
                strXml = strXml.Replace("<CertificationData />", "")
                ' The test is greater than zero, so any "<CertSize />" after the first character
                ' of the text triggers removal of the SmimeSetting element through delTag.
                If strXml.IndexOf("<CertSize />") > 0 Then
                    strXml = delTag(strXml, "SmimeSetting")
                End If

                strXml = strXml.Replace("<NumberOfOriginal />", "")
                Return strXml
            Catch ex As System.Exception
                ' Any exception anywhere above, including a Nothing sub-object in the Select Case
                ' branches, yields an empty string rather than partial XML.
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' GetGroupAbbrMessage is added for OpenApi From V71,v4.0.31100.11752 
        ''' </summary> 
        Public Overloads Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV71.Device.Address.CGroupAbbr, _
                                                             ByVal MessageNamespace As String) As String
            ' The group entry is serialized from the object returned by Copy. The whole pipeline
            ' runs inside one Try, so any failure returns an empty string.
            Dim cloneGroupAbbr As DataObjectV71.Device.Address.CGroupAbbr = GroupAbbr.Copy
            Try
                Dim strXml As String = _
                    CXmlSerializeUtility.GetSerializedXml(cloneGroupAbbr, GetType(DataObjectV71.Device.Address.CGroupAbbr), MessageNamespace)

                Dim doc As New XmlDocument
                ' LoadXml needs well-formed text. If it throws, the outer Catch returns an empty
                ' string.
                doc.LoadXml(strXml)

                Dim ns As New XmlNamespaceManager(doc.NameTable)
                ns.AddNamespace("m", MessageNamespace)

                Try
                    Dim rootNode As XmlNode = Nothing
                    Dim arraySizeElement As XmlElement = Nothing
                    ' The XPath has no prefix and takes no namespace manager, so it matches
                    ' unqualified AbbrNo elements at any depth.
                    Dim abbrList As XmlNodeList = doc.SelectNodes("//AbbrNo")
                    If abbrList.Count > 0 Then
                        rootNode = abbrList(0).ParentNode
                        arraySizeElement = doc.CreateElement("ArraySize")
                        arraySizeElement.InnerText = abbrList.Count.ToString
                        ' ArraySize is inserted as the first child of the first AbbrNo's parent,
                        ' with the total AbbrNo count. For example, three AbbrNo elements give
                        ' <ArraySize>3</ArraySize> ahead of them. This assumes they share one
                        ' parent.
                        rootNode.InsertBefore(arraySizeElement, rootNode.FirstChild)
                    End If

                    ' InnerXml drops the GroupAbbr wrapper itself. If no GroupAbbr node exists,
                    ' the NullReferenceException is swallowed here, strXml keeps the original
                    ' serialized text without ArraySize, and the replacements below still run.
                    strXml = doc.SelectSingleNode("//GroupAbbr").InnerXml
                Catch ex As System.Exception
                End Try

                ' These rewrites apply to every exact occurrence in the text: an empty SendGroup
                ' becomes Scan, any Monochrome Model becomes Color, and an empty IconID gets a
                ' fixed ID.
                strXml = strXml.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                strXml = strXml.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                strXml = strXml.Replace("<IconID />", "<IconID>8193</IconID>")
                'name spaceの情報を取り除く
                strXml = strXml.Replace("<GroupAbbr xmlns:m=""http://www.printvendor.example/service/OpenAPI-3-2"">", "")
                ' Both opening-tag forms are removed by exact text. They only occur when the inner
                ' Try fell back to the full serialized text, and a root tag with any other
                ' namespace or attribute text stays.
                strXml = strXml.Replace("<GroupAbbr xmlns:m=""http://www.printvendor.example/service/OpenAPI-3-3"">", "")
                ' Every closing GroupAbbr tag is removed, so a nested element of that name would
                ' lose its end tag too.
                strXml = strXml.Replace("</GroupAbbr>", "")

                Return strXml
            Catch ex As System.Exception
                Return ""
            End Try

        End Function

#End Region

#Region "v7.1 User Authentication & Account Track"

        ''' <summary>
        ''' The fragment is built by concatenation, and AuthNo, CounterType and Count are inserted
        ''' as their raw text values. A Nothing AuthUserSetting, AuthCounter or counter list raises
        ''' an exception to the caller, since there is no Try.
        ''' </summary>
        Public Overloads Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
            Dim strXml As String = ""

            strXml = "<AuthCounter>"
            strXml &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            ' UserType is always the literal "User", whatever the CUserInfo holds.
            strXml &= "<UserType>User</UserType>"

            'user counter list
            strXml &= "<TotalCounterList>"
            ' Each counter list has the same shape: ArraySize with the item count, then one
            ' Counter per item with Type and Count. An empty list gives <ArraySize>0</ArraySize>
            ' and no Counter elements.
            strXml &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
            ' Items are emitted in list order. For example, two items give Counter elements whose
            ' Type and Count follow index 0 and then index 1.
            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.TotalCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</TotalCounterList>"
            strXml &= "<TotalCounterData>"
            ' The two rates come from TotalCounterData through their own ToString calls, placed
            ' between the total list and the copy list.
            strXml &= "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString & "</Nin1TotalRate>"
            strXml &= "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString & "</DuplexTotalRate>"
            strXml &= "</TotalCounterData>"

            ' The copy, print, scan/fax and other lists follow in this fixed order. Each reuses
            ' the ArraySize-then-Counter pattern of the total list.
            strXml &= "<CopyCounterList>"
            strXml &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.CopyCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</CopyCounterList>"

            strXml &= "<PrintCounterList>"
            strXml &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.PrintCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</PrintCounterList>"

            strXml &= "<ScanFaxCounterList>"
            strXml &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</ScanFaxCounterList>"

            ' The user variant names its last list OtherCounterList, unlike the
            ' OtherTrackCounterList used for tracks.
            strXml &= "<OtherCounterList>"
            strXml &= "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.OtherCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</OtherCounterList>"
            ' The root closes only after all five lists and the rate block, so the output is one
            ' AuthCounter element.
            strXml &= "</AuthCounter>"
            Return strXml
        End Function

        ''' <summary>
        ''' This mirrors GetUserCounter for a track account. It takes the identifier from
        ''' TrackSetting and the lists from TrackCounter, and likewise has no exception handling.
        ''' </summary>
        Public Overloads Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
            Dim strXml As String = ""

            strXml = "<TrackCounter>"
            strXml &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            ' TrackType is always the literal "Private", whatever the CTrackInfo holds.
            strXml &= "<TrackType>Private</TrackType>"

            'track counter list
            strXml &= "<TotalCounterList>"
            ' The same ArraySize-then-Counter layout is used as in the user counters, and an empty
            ' list gives ArraySize 0.
            strXml &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.TotalCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</TotalCounterList>"
            strXml &= "<TotalCounterData>"
            ' The two rates are read from TrackCounter.TotalCounterData. A Nothing value there
            ' raises an exception before any list after the total list is written.
            strXml &= "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString & "</Nin1TotalRate>"
            strXml &= "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString & "</DuplexTotalRate>"
            strXml &= "</TotalCounterData>"

            strXml &= "<CopyCounterList>"
            strXml &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.CopyCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</CopyCounterList>"

            strXml &= "<PrintCounterList>"
            strXml &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.PrintCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</PrintCounterList>"

            strXml &= "<ScanFaxCounterList>"
            strXml &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</ScanFaxCounterList>"

            ' The last list is read from OtherTrackCounterList and written under that same element
            ' name.
            strXml &= "<OtherTrackCounterList>"
            strXml &= "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.OtherTrackCounterList(i)
                strXml &= "<Counter>"
                strXml &= "<Type>" & item.CounterType & "</Type>"
                strXml &= "<Count>" & item.Count & "</Count>"
                strXml &= "</Counter>"
            Next
            strXml &= "</OtherTrackCounterList>"
            ' The returned text is a single TrackCounter element with no XML declaration.
            strXml &= "</TrackCounter>"
            Return strXml
        End Function

#End Region

    End Class

End Namespace
