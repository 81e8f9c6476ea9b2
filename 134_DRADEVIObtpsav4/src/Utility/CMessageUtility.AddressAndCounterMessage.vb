' Builds XML message strings from address book entries, group address book entries and per-user or
' per-track usage counters. The two address book functions serialize a working copy through
' CXmlSerializeUtility, trim or rewrite parts of it, and then patch the XML text with string
' replacements; both return an empty string if anything inside their Try fails. The two counter
' functions build their XML by hand in a fixed element order, writing each counter list as an
' ArraySize element followed by one Counter element per entry. The functions share no state and
' can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Print
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Scan
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Security
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Setting.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.SdkBaseLibrary.Utils

Namespace Utility
    Partial Public Class CMessageUtility

#Region "[Get]アドレス帳"
        ''' <summary>
        ''' アドレス帳情報メッセージを生成
        ''' </summary>
        Public Shared Function GetAbbrMessageForMaintenanceAppend(abbr As CAbbr, ByVal MessageNamespace As String) As String
            ' Fields are cleared on the object returned by Copy, and the values to keep are read
            ' back from abbr. abbr.Copy() sits outside the Try, so a Nothing abbr raises to the
            ' caller instead of returning an empty string.
            Dim copyObj As CAbbr = abbr.Copy()
            Try
                ' Every send-mode block and every notification, e-mail and fax setting is cleared
                ' first, so only the block matching SendMode is restored below; for example,
                ' SendMode "Smb" leaves SmbMode as the only populated mode. If SendConfiguration,
                ' AddressInfo or FaxConfiguration is Nothing, these assignments throw and the
                ' function returns an empty string.
                copyObj.SendConfiguration.AddressInfo.AbbrNo = Nothing
                copyObj.SendConfiguration.AddressInfo.BoxMode = Nothing
                copyObj.SendConfiguration.AddressInfo.EmailMode = Nothing
                copyObj.SendConfiguration.AddressInfo.FaxMode = Nothing
                copyObj.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                copyObj.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                copyObj.SendConfiguration.AddressInfo.IfaxMode = Nothing
                copyObj.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                copyObj.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                copyObj.SendConfiguration.AddressInfo.SmbMode = Nothing
                copyObj.SendConfiguration.AddressInfo.SmimeData = Nothing
                copyObj.SendConfiguration.AddressInfo.WebDavMode = Nothing
                copyObj.SendConfiguration.AddressInfo.IPFaxT38 = Nothing
                copyObj.SendConfiguration.NotificationMode = Nothing
                copyObj.SendConfiguration.EmailInfo = Nothing
                copyObj.EnableCommunicationSetting = Nothing
                copyObj.FaxConfiguration.FaxCommonMode = Nothing
                copyObj.FaxConfiguration.FaxSendMode = Nothing
                copyObj.FaxConfiguration.IfaxMode = Nothing
                copyObj.FaxConfiguration.NetworkFaxMode = Nothing

                ' SendMode is compared case-sensitively against fixed names; a value matching no
                ' Case leaves every cleared mode empty.
                Select Case copyObj.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        copyObj.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        copyObj.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        copyObj.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        copyObj.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode

                        ' Fax sections are restored only when both FaxConfiguration and its
                        ' IfaxMode exist; FaxCommonMode is copied only in that case too.
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                                copyObj.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                                ' The restored Ifax capability is always marked as Ifax-capable,
                                ' whatever the input held.
                                If copyObj.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                    copyObj.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                                End If

                                ' FaxCommonMode has no Nothing check of its own here, so a missing
                                ' one throws and ends in the Catch with an empty result.
                                copyObj.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "Fax"
                        copyObj.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' There is no Nothing check on this branch, so a missing FaxConfiguration
                        ' or FaxCommonMode throws and ends in the Catch with an empty result.
                        copyObj.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When the line is set to automatic, the explicit CommLine value is
                        ' dropped; with IsAutoInfo False it is kept.
                        If copyObj.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            copyObj.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If

                    Case "Ftp"
                        copyObj.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' Port "0" is rewritten to "1" in the copy; any other port string passes
                        ' through unchanged.
                        If copyObj.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            copyObj.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If
                    Case "WebDav"
                        copyObj.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        copyObj.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        ' Network and common fax settings are restored independently, each only
                        ' when present in abbr.
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                copyObj.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                copyObj.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                            End If
                        End If

                    Case "IPAddressFax"
                        copyObj.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' The same port rule as the Ftp branch applies: "0" becomes "1", and other
                        ' values are kept.
                        If copyObj.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            copyObj.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                copyObj.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                copyObj.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "IPFaxT38"
                        copyObj.SendConfiguration.AddressInfo.IPFaxT38 = abbr.SendConfiguration.AddressInfo.IPFaxT38.Copy()
                        ' Only the sub-settings for the chosen transmission method survive:
                        ' "DirectMethod" drops SipServerMethod, and any other value drops
                        ' DirectMethod. A Nothing TransmissionMethod throws here and returns an
                        ' empty string.
                        If copyObj.SendConfiguration.AddressInfo.IPFaxT38.TransmissionMethod.Equals("DirectMethod") Then
                            copyObj.SendConfiguration.AddressInfo.IPFaxT38.SipServerMethod = Nothing
                        Else
                            copyObj.SendConfiguration.AddressInfo.IPFaxT38.DirectMethod = Nothing
                        End If
                End Select
                ' An InOutSide block whose Enable is exactly String.Empty is removed; an Enable of
                ' Nothing does not satisfy String.Empty.Equals, so such a block is kept.
                If copyObj.FaxConfiguration IsNot Nothing _
                    AndAlso copyObj.FaxConfiguration.FaxCommonMode IsNot Nothing _
                    AndAlso copyObj.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing _
                    AndAlso String.Empty.Equals(copyObj.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    copyObj.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If
                ' For "Icon" only the photo payload is dropped and IconID stays; for "Photo" the
                ' image type, photo and icon are all dropped; other ImageType values are left as
                ' they are.
                With copyObj.SendConfiguration.AddressInfo
                    If .ImageType = "Icon" Then
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                    ElseIf .ImageType = "Photo" Then
                        .ImageType = Nothing
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                        .IconID = Nothing
                    End If
                End With

                ' From here on the message is edited as text, so the replacements depend on the
                ' serializer writing these exact self-closing forms.
                Dim message As String = CXmlSerializeUtility.GetSerializedXml(copyObj, GetType(CAbbr), MessageNamespace)
                message = message.Replace("<CertificationData />", "")
                ' The match must start after position 0 for delTag to be called with SmimeSetting,
                ' and delTag's result replaces the message.
                If message.IndexOf("<CertSize />") > 0 Then
                    message = delTag(message, "SmimeSetting")
                End If
                message = message.Replace("<NumberOfOriginal />", "")
                Return message
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' アドレス帳情報メッセージを生成
        ''' </summary>
        ''' <param name="GroupAbbr">グループアドレス帳情報</param>
        ''' <returns>アドレス帳情報メッセージ</returns>
        Public Shared Function GetGroupAbbrMessage(GroupAbbr As CGroupAbbr, ByVal MessageNamespace As String) As String
            ' As in the address book function, Copy runs outside the Try, so a Nothing GroupAbbr
            ' raises to the caller.
            Dim copyObj As CGroupAbbr = GroupAbbr.Copy()
            Try
                Dim message As String
                message = CXmlSerializeUtility.GetSerializedXml(copyObj,
                                              GetType(CGroupAbbr), MessageNamespace)
                ' The serialized text is parsed so that an element count can be inserted; parse
                ' errors go to the outer Catch and return an empty string.
                Dim xml As New Xml.XmlDocument()
                xml.LoadXml(message)
                Dim xmlNs As New Xml.XmlNamespaceManager(xml.NameTable)
                xmlNs.AddNamespace("m", MessageNamespace)

                ' Failures in this block are swallowed. If, for example, no GroupAbbr element
                ' exists, SelectSingleNode returns Nothing, and message keeps the full serialized
                ' text for the replacements below.
                Try
                    ' All AbbrNo elements in the document are counted, and an ArraySize element
                    ' holding that count is inserted as the first child of the first AbbrNo's
                    ' parent. Three AbbrNo entries give <ArraySize>3</ArraySize> ahead of them;
                    ' with none, nothing is inserted.
                    Dim elements As Xml.XmlNodeList = xml.SelectNodes("//AbbrNo")
                    If elements.Count > 0 Then
                        Dim node As Xml.XmlNode = elements(0).ParentNode
                        Dim element As Xml.XmlElement = xml.CreateElement("ArraySize")
                        element.InnerText = elements.Count.ToString()
                        node.InsertBefore(element, node.FirstChild)
                    End If
                    ' Keeps only the children of the first GroupAbbr element, dropping its wrapper
                    ' tag.
                    message = xml.SelectSingleNode("//GroupAbbr").InnerXml
                Catch ex As Exception

                End Try

                ' Text fix-ups on the final message: an empty SendGroup becomes Scan, a Monochrome
                ' Model becomes Color, and an empty IconID gets a fixed value.
                message = message.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                message = message.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                message = message.Replace("<IconID />", "<IconID>8193</IconID>")
                ' Wrapper tags carrying either of two fixed namespace declarations, and any
                ' closing GroupAbbr tag, are removed. This changes the text only when the
                ' inner-XML step above did not already strip them.
                message = message.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                message = message.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                message = message.Replace("</GroupAbbr>", "")

                Return message
            Catch ex As Exception
                Return ""
            End Try
        End Function

#End Region

#Region "認証連動集計"
        ''' <summary>
        ''' Builds the AuthCounter message for one user with no Try, so a Nothing userCnt,
        ''' AuthUserSetting, AuthCounter or counter list throws to the caller. UserType is always
        ''' the literal User, and the sections follow a fixed order: totals, total rates, copy,
        ''' print, scan/fax and other.
        ''' </summary>
        Public Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
            Dim message As String = ""

            message = "<AuthCounter>"
            message &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            message &= "<UserType>" & "User" & "</UserType>"

            ' Each list is written as ArraySize with the entry count, then one Counter per entry
            ' in list order. Two entries give <ArraySize>2</ArraySize> and two Counter elements;
            ' an empty list gives <ArraySize>0</ArraySize> and no Counter.
            message &= "<TotalCounterList>"
            message &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                Dim counterData As CTypeCounter = userCnt.AuthCounter.TotalCounterList(index)
                message &= "<Counter>"
                ' CounterType and Count are concatenated as they are, without XML escaping.
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</TotalCounterList>"

            message &= "<TotalCounterData>"
            ' The two total rates are written through ToString, so their text follows that type's
            ' default formatting.
            message &= "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString & "</Nin1TotalRate>"
            message &= "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString & "</DuplexTotalRate>"
            message &= "</TotalCounterData>"

            message &= "<CopyCounterList>"
            message &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                Dim counterData As CTypeCounter = userCnt.AuthCounter.CopyCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</CopyCounterList>"

            message &= "<PrintCounterList>"
            message &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                Dim counterData As CTypeCounter = userCnt.AuthCounter.PrintCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</PrintCounterList>"

            message &= "<ScanFaxCounterList>"
            message &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                Dim counterData As CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</ScanFaxCounterList>"

            message &= "<OtherCounterList>"
            message &= "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
                Dim counterData As CTypeCounter = userCnt.AuthCounter.OtherCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</OtherCounterList>"

            message &= "</AuthCounter>"

            Return message
        End Function
#End Region

#Region "通信情報集計"
        ''' <summary>
        ''' Same layout as GetUserCounter, but for a track: the root is TrackCounter, TrackType is
        ''' always Private, and the last list is OtherTrackCounterList. There is no Try, so a
        ''' Nothing trackCnt, TrackSetting, TrackCounter or list throws to the caller.
        ''' </summary>
        Public Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
            Dim message As String = ""

            message = "<TrackCounter>"
            message &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            message &= "<TrackType>" & "Private" & "</TrackType>"

            message &= "<TotalCounterList>"
            ' ArraySize is taken from the same Count that bounds the loop, so it always equals the
            ' number of Counter elements that follow.
            message &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim counterData As CTypeCounter = trackCnt.TrackCounter.TotalCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</TotalCounterList>"

            message &= "<TotalCounterData>"
            message &= "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString & "</Nin1TotalRate>"
            message &= "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString & "</DuplexTotalRate>"
            message &= "</TotalCounterData>"

            message &= "<CopyCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim counterData As CTypeCounter = trackCnt.TrackCounter.CopyCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</CopyCounterList>"

            message &= "<PrintCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim counterData As CTypeCounter = trackCnt.TrackCounter.PrintCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</PrintCounterList>"

            message &= "<ScanFaxCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim counterData As CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</ScanFaxCounterList>"

            ' This final list is read from OtherTrackCounterList and written under a tag of the
            ' same name, where the user message uses OtherCounterList.
            message &= "<OtherTrackCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString & "</ArraySize>"
            For index As Integer = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
                Dim counterData As CTypeCounter = trackCnt.TrackCounter.OtherTrackCounterList(index)
                message &= "<Counter>"
                message &= "<Type>" & counterData.CounterType & "</Type>"
                message &= "<Count>" & counterData.Count & "</Count>"
                message &= "</Counter>"
            Next
            message &= "</OtherTrackCounterList>"

            message &= "</TrackCounter>"

            Return message
        End Function
#End Region

    End Class
End Namespace
