' Builds the XML message text sent to the device for an address-book entry (abbr), a group of
' entries, and per-user or per-track counters. The two abbr methods work the same way. They take
' the entry's Copy, clear or fill fields on that copy, and serialize it with CXmlSerializeUtility.
' They then patch the resulting text with string replacements and return "" if anything throws.
' The two counter methods write their XML by string concatenation: each emits four counter lists
' in a fixed order, and each list starts with an ArraySize count.
#Region " Imports "

Imports System.Xml
Imports System.Text.RegularExpressions

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Error
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Physical
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Pairing
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Maintenance

#End Region

Namespace Utility
    ''' <summary>
    ''' 装置通信用メッセージ作成用ユーティリティクラス
    ''' </summary>
    Partial Public Class CMessageUtility

#Region " Member Fields "

#End Region

#Region " Properties "

#End Region

#Region " Constructor/Destructor "

#End Region

#Region " Methods "

#Region " COMMON "

        ''' <summary>
        ''' Get Abbr Message for Maintenance Append API
        ''' </summary>
        ''' <param name="abbr">CAbbr</param>
        ''' <param name="MessageNamespace">Message Namespace</param>
        ''' <remarks>Get Abbr Message for Maintenance Append API</remarks>
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As CAbbr, ByVal MessageNamespace As String) As String
            Dim serialized As String

            ' The clearing below writes only to abbrCopy, and the Select Case reads back from abbr
            ' to restore the blocks the chosen send mode needs. This Copy call is outside the Try,
            ' so a Nothing abbr throws to the caller instead of returning "".
            Dim abbrCopy As CAbbr = abbr.Copy

            Try
                ' Every per-mode address block and the numbering fields start out cleared, so
                ' after the Select Case at most one address-mode block is left for serialization.
                abbrCopy.SendConfiguration.AddressInfo.AbbrNo = Nothing
                abbrCopy.SendConfiguration.AddressInfo.BoxMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.EmailMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.FaxMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                abbrCopy.SendConfiguration.AddressInfo.IfaxMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.SmbMode = Nothing
                abbrCopy.SendConfiguration.AddressInfo.SmimeData = Nothing
                abbrCopy.SendConfiguration.AddressInfo.WebDavMode = Nothing

                ' NotificationMode and EmailInfo are cleared for every send mode, and no branch
                ' below restores them.
                abbrCopy.SendConfiguration.NotificationMode = Nothing
                abbrCopy.SendConfiguration.EmailInfo = Nothing

                ' FaxConfiguration's members are assigned with no Nothing check, so the copy must
                ' carry a FaxConfiguration. Without one, the exception reaches the catch and the
                ' method returns "".
                abbrCopy.EnableCommunicationSetting = Nothing
                abbrCopy.FaxConfiguration.FaxCommonMode = Nothing
                abbrCopy.FaxConfiguration.FaxSendMode = Nothing
                abbrCopy.FaxConfiguration.IfaxMode = Nothing
                abbrCopy.FaxConfiguration.NetworkFaxMode = Nothing

                ' A SendMode that matches no Case, including Nothing, leaves all address-mode
                ' blocks and fax blocks cleared.
                Select Case abbrCopy.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        ' Email, Smb, Box, WebDav and SipFax put back the original object's
                        ' reference. Ftp and IPAddressFax instead take Copy() first, because they
                        ' then edit PortNo on what they put back.
                        abbrCopy.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        abbrCopy.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        abbrCopy.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        abbrCopy.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' The fax-side IfaxMode is restored only when the original has one. When
                        ' it does, Capability is forced to IsIfaxCapability = True whatever the
                        ' source held. FaxCommonMode is copied with no Nothing check, so it must
                        ' be set whenever IfaxMode is.
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.IfaxMode Is Nothing Then
                            abbrCopy.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy
                            If Not abbrCopy.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                abbrCopy.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            abbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        abbrCopy.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' This branch has no Nothing checks. FaxConfiguration, FaxCommonMode and
                        ' CommLine must be set, or the catch returns "".
                        abbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When IsAutoInfo is true, the explicit CommLine value is cleared, so only
                        ' the automatic flag goes out in the message.
                        If abbrCopy.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            abbrCopy.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"
                        ' FtpServerMode must be set on the original, since Copy() is called on it
                        ' directly; a Nothing value sends the method to the catch.
                        abbrCopy.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' Only the exact string "0" is replaced with "1". Values such as "00" or
                        ' "" pass through unchanged.
                        If abbrCopy.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            abbrCopy.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If

                    Case "WebDav"
                        abbrCopy.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        abbrCopy.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode

                        ' For SipFax, NetworkFaxMode and FaxCommonMode are restored independently,
                        ' so either one may stay Nothing on the copy.
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            abbrCopy.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If

                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            abbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                        End If
                    Case "IPAddressFax"
                        ' IPAddressFaxMode must be set on the original, since Copy() is called on
                        ' it with no guard.
                        abbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' Same rule as the Ftp port: only "0" becomes "1".
                        If abbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            abbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            abbrCopy.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            abbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                End Select

                ' After the Select Case, FaxCommonMode can still be Nothing, for example in Email
                ' mode, so each level is checked before InOutSide is read.
                If Not abbrCopy.FaxConfiguration Is Nothing AndAlso Not abbrCopy.FaxConfiguration.FaxCommonMode Is Nothing AndAlso Not abbrCopy.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing Then
                    ' Only an Enable of exactly "" drops InOutSide. An Enable of Nothing keeps it,
                    ' because String.Empty.Equals(Nothing) is False.
                    If String.Empty.Equals(abbrCopy.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                        abbrCopy.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    End If
                End If

                ' With ImageType "Icon", ImageType and IconID are kept and the photo fields are
                ' dropped. With "Photo", all four fields are cleared. Any other value, including
                ' Nothing, leaves them as they are.
                With abbrCopy.SendConfiguration.AddressInfo
                    Select Case .ImageType
                        Case "Icon"
                            .PhotoData = Nothing
                            .PhotoSize = Nothing
                        Case "Photo"
                            .ImageType = Nothing
                            .PhotoData = Nothing
                            .PhotoSize = Nothing
                            .IconID = Nothing
                    End Select
                End With

                ' The cleaned copy is serialized, and the rest of the method patches the XML text,
                ' not the object.
                serialized = CXmlSerializeUtility.GetSerializedXml(abbrCopy, GetType(CAbbr), MessageNamespace)
                ' Replace removes every empty CertificationData element, not just the first.
                serialized = serialized.Replace("<CertificationData />", "")
                ' An empty CertSize element causes the whole SmimeSetting element to be passed to
                ' delTag. The test is IndexOf > 0, so a match at position 0 would not count.
                If serialized.IndexOf("<CertSize />") > 0 Then
                    serialized = delTag(serialized, "SmimeSetting")
                End If
                ' Empty NumberOfOriginal elements are stripped the same way as CertificationData
                ' above.
                serialized = serialized.Replace("<NumberOfOriginal />", "")

                Return serialized

            Catch ex As Exception
                ' Callers get "" for any failure inside the Try, so an empty result has to be read
                ' as an error.
                Return ""
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Get Group Abbr Message
        ''' </summary>
        ''' <param name="GroupAbbr">GroupAbbr</param>
        ''' <param name="MessageNamespace">Message Namespace</param>
        ''' <remarks>Get Group Abbr Message</remarks>
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As CGroupAbbr, _
                                                   ByVal MessageNamespace As String) As String
            Dim serialized As String

            ' As with abbr above, this Copy call sits outside the Try, so a Nothing GroupAbbr
            ' throws to the caller.
            Dim groupAbbrCopy As CGroupAbbr = GroupAbbr.Copy

            Try
                serialized = CXmlSerializeUtility.GetSerializedXml(groupAbbrCopy, GetType(CGroupAbbr), MessageNamespace)

                ' The serialized text is loaded into a DOM only to count the member entries and to
                ' unwrap the GroupAbbr element.
                Dim doc As New XmlDocument
                doc.LoadXml(serialized)
                Dim xmlNamespace As New XmlNamespaceManager(doc.NameTable)
                xmlNamespace.AddNamespace("m", MessageNamespace)
                Try
                    ' "//AbbrNo" matches AbbrNo elements without a namespace anywhere in the
                    ' document. Their count goes into a new ArraySize element placed as the first
                    ' child of the first match's parent. For example, three AbbrNo elements give
                    ' <ArraySize>3</ArraySize> ahead of them. With no matches, no ArraySize is
                    ' written.
                    Dim selectNodes As XmlNodeList = doc.SelectNodes("//AbbrNo")
                    If selectNodes.Count > 0 Then
                        Dim objParentNode As XmlNode = selectNodes(0).ParentNode
                        Dim el As XmlElement = doc.CreateElement("ArraySize")
                        el.InnerText = selectNodes.Count.ToString
                        objParentNode.InsertBefore(el, objParentNode.FirstChild)
                    End If
                    ' On success, serialized holds only the inner XML of GroupAbbr. If anything in
                    ' this inner Try throws, the error is swallowed and serialized keeps the full
                    ' text from the serializer. The text replacements below then remove the
                    ' wrapper instead.
                    serialized = doc.SelectSingleNode("//GroupAbbr").InnerXml
                Catch ex As Exception
                End Try

                ' Replace acts on every occurrence. An empty SendGroup becomes Scan, any
                ' Monochrome Model becomes Color, and an empty IconID is given 8193.
                serialized = serialized.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                serialized = serialized.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                serialized = serialized.Replace("<IconID />", "<IconID>8193</IconID>")

                ' These lines strip the wrapper when the DOM step did not. Only the two namespace
                ' values written out here are matched; with any other namespace the opening tag
                ' stays in the result while the closing tag is still removed.
                serialized = serialized.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                serialized = serialized.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                serialized = serialized.Replace("</GroupAbbr>", "")

                Return serialized

            Catch ex As Exception
                ' Same failure contract as the abbr method: any exception outside the inner Try
                ' returns "".
                Return ""
            Finally
            End Try
        End Function

#End Region


#End Region

#Region " Shared Methods "

        ''' <summary>
        ''' There is no Try here, so a Nothing AuthUserSetting, AuthCounter or counter list throws
        ''' to the caller. Type and count values are written into the text exactly as they are held.
        ''' </summary>
        Public Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
            Dim strRet As String = ""
            strRet = "<AuthCounter>"
            strRet &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            ' UserType is always the literal "User"; nothing from userCnt decides it.
            strRet &= "<UserType>User</UserType>"

            strRet &= "<TotalCounterList>"
            ' ArraySize is the list's Count, and one Counter element follows per item in list
            ' order. For example, two items give <ArraySize>2</ArraySize> and then two Counter
            ' elements. An empty list gives <ArraySize>0</ArraySize> and no Counter elements,
            ' because the loop runs from 0 to -1.
            strRet &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = userCnt.AuthCounter.TotalCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</TotalCounterList>"

            ' The Copy list repeats the Total list's pattern. The four lists are always emitted in
            ' the order Total, Copy, Print, ScanFax.
            strRet &= "<CopyCounterList>"
            strRet &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = userCnt.AuthCounter.CopyCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</CopyCounterList>"

            ' The Print list uses the same ArraySize-then-Counter layout, read from
            ' AuthCounter.PrintCounterList.
            strRet &= "<PrintCounterList>"
            strRet &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = userCnt.AuthCounter.PrintCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</PrintCounterList>"

            ' The ScanFax list is the last of the four, and after it the AuthCounter root is
            ' closed.
            strRet &= "<ScanFaxCounterList>"
            strRet &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = userCnt.AuthCounter.ScanFaxCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</ScanFaxCounterList>"

            strRet &= "</AuthCounter>"

            Return strRet
        End Function

        ''' <summary>
        ''' Mirrors GetUserCounter but reads trackCnt.TrackCounter and writes a TrackCounter root
        ''' with TrackID. It has the same lack of a Try, so a Nothing TrackSetting, TrackCounter or
        ''' list throws to the caller.
        ''' </summary>
        Public Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
            Dim strRet As String = ""
            strRet = "<TrackCounter>"
            strRet &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            ' TrackType is always written as "Private", whatever kind of track trackCnt holds.
            strRet &= "<TrackType>Private</TrackType>"

            strRet &= "<TotalCounterList>"
            ' Same ArraySize rule as in GetUserCounter: an empty list yields a count of 0 and no
            ' Counter elements.
            strRet &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = trackCnt.TrackCounter.TotalCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</TotalCounterList>"

            ' The Copy list follows the Total list, in the same order as the user counter message.
            strRet &= "<CopyCounterList>"
            strRet &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = trackCnt.TrackCounter.CopyCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</CopyCounterList>"

            ' The Print list is built from TrackCounter.PrintCounterList with the identical
            ' Counter layout.
            strRet &= "<PrintCounterList>"
            strRet &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = trackCnt.TrackCounter.PrintCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</PrintCounterList>"

            ' The ScanFax list is the final block, and the closing TrackCounter tag comes right
            ' after it.
            strRet &= "<ScanFaxCounterList>"
            strRet &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim typeCounter As CTypeCounter
                typeCounter = trackCnt.TrackCounter.ScanFaxCounterList(i)
                strRet &= "<Counter>"
                strRet &= "<Type>" & typeCounter.CounterType & "</Type>"
                strRet &= "<Count>" & typeCounter.Count & "</Count>"
                strRet &= "</Counter>"
            Next
            strRet &= "</ScanFaxCounterList>"

            strRet &= "</TrackCounter>"

            Return strRet
        End Function

#End Region

    End Class


End Namespace
