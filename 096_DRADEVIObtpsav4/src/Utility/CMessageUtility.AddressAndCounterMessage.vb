' The four shared functions turn address-book and counter data objects into XML text fragments for
' maintenance messages. The two address functions call Copy on their input and adjust the result
' as objects. They then serialize it with CXmlSerializeUtility.GetSerializedXml under the given
' namespace and patch the text with string replaces, returning an empty string when anything
' inside their Try block throws. The two counter functions build their markup by hand, writing an
' ArraySize element before each list's Counter entries, and have no Try, so exceptions reach the
' caller. No state is shared between the functions, so they can be called in any order.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Management

Namespace Utility

    Partial Public Class CMessageUtility


        ''' <summary>
        ''' <para>Make GetAbbr message for Maintaince with modify.</para>
        ''' </summary>
        ''' <param name="abbr"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As CAbbr, ByVal MessageNamespace As String) As String
            ' Copy is called before the Try, so an exception raised here reaches the caller
            ' instead of producing the empty result.
            Dim sendabbr As CAbbr = abbr.Copy
            Try
                ' Every destination-specific block is cleared first, and the Select Case below
                ' restores at most one of them from abbr. Because those values are read back from
                ' abbr afterwards, this step relies on abbr's nested objects not being cleared
                ' along with sendabbr's.
                sendabbr.SendConfiguration().AddressInfo.AbbrNo = Nothing
                sendabbr.SendConfiguration().AddressInfo.BoxMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.EmailMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.FaxMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.FtpServerMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.GroupAbbrNo = Nothing
                sendabbr.SendConfiguration().AddressInfo.IfaxMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.IPAddressFaxMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.SipFaxMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.SmbMode = Nothing
                sendabbr.SendConfiguration().AddressInfo.SmimeData = Nothing
                sendabbr.SendConfiguration().AddressInfo.WebDavMode = Nothing
                ' NotificationMode and EmailInfo are never restored below, so they are always
                ' absent from this message.
                sendabbr.SendConfiguration().NotificationMode = Nothing
                sendabbr.SendConfiguration().EmailInfo = Nothing

                ' EnableCommunicationSetting and all four fax sub-objects are cleared too. Only
                ' the Ifax, Fax, SipFax and IPAddressFax branches put fax settings back, and only
                ' the ones each branch names.
                sendabbr.EnableCommunicationSetting = Nothing
                sendabbr.FaxConfiguration().FaxCommonMode = Nothing
                sendabbr.FaxConfiguration().FaxSendMode = Nothing
                sendabbr.FaxConfiguration().IfaxMode = Nothing
                sendabbr.FaxConfiguration().NetworkFaxMode = Nothing

                ' 送信モードによる調整
                Select Case sendabbr.SendConfiguration.AddressInfo.SendMode
                    ' A SendMode that matches none of these cases, including Nothing, leaves every
                    ' mode block and all fax settings cleared.
                    Case "Email"
                        ' The Email, Smb, Box and WebDav branches assign abbr's own object
                        ' reference instead of calling Copy, and nothing further is changed on
                        ' them here.
                        sendabbr.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"
                        sendabbr.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode

                    Case "Box"
                        sendabbr.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode

                    Case "Ifax"
                        sendabbr.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' The Ifax fax settings are restored only when abbr has both a
                        ' FaxConfiguration and its IfaxMode. Otherwise the Ifax address goes out
                        ' with every fax sub-object cleared.
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                            sendabbr.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy

                            If sendabbr.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                ' The flag is forced to True whatever abbr held, and only when the
                                ' copied IfaxMode has a Capability object.
                                sendabbr.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' FaxCommonMode.Copy has no null check of its own inside this branch;
                            ' if abbr's FaxCommonMode is Nothing the call throws and the function
                            ' returns "".
                            sendabbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If


                    Case "Fax"
                        sendabbr.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' The Fax branch has no check on abbr.FaxConfiguration or FaxCommonMode,
                        ' and the next step reads CommLine. A Nothing anywhere in that chain ends
                        ' in the Catch and an empty result.
                        sendabbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' 通信回線設定=自動のとき、通信回線名=nullにする
                        If sendabbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            ' When the line setting is automatic, only the name is cleared on the
                            ' object assigned by the previous statement, so the automatic flag is
                            ' still sent.
                            sendabbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If

                    Case "Ftp"
                        ' PortNo is compared as text, so only exactly "0" becomes "1"; for example
                        ' "0" is rewritten while "00", "" or Nothing are left unchanged.
                        sendabbr.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' コピー元のPortNoがゼロだった場合、書き込み用に1に変更する
                        If sendabbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            sendabbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If

                    Case "WebDav"
                        sendabbr.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode

                    Case "SipFax"
                        sendabbr.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        ' SipFax restores NetworkFaxMode and FaxCommonMode independently, each
                        ' only when abbr has it, so either one may be sent without the other.
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            sendabbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            sendabbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                        End If

                    Case "IPAddressFax"
                        ' The same rule as the Ftp branch applies: a PortNo of exactly "0" is
                        ' written as "1".
                        sendabbr.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' コピー元のPortNoがゼロだった場合、書き込み用に1に変更する
                        If sendabbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            sendabbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        ' As in SipFax, both fax sub-objects are restored separately and only when
                        ' present in abbr.
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            sendabbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            sendabbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                End Select
                ' 「AddressInfo.EnableのNoSet」= Address.FaxMode.FaxCommonMode.InOutSideのNoSet
                ' (Addressオブジェクト)
                ' (Address.FaxModeオブジェクト)
                ' (Address.FaxMode.FaxCommonModeオブジェクト)
                '   <InOutSide>
                '       <Enable/> ############################# Setしない
                '   </InOutSide>
                '   <SmimeSetting>
                '       <Enable/>
                '       <CertStatus/>
                '   </SmimeSetting>
                ' (Address.FaxMode.InternetFaxModeオブジェクト)
                ' (Address.FaxMode.SipFaxModeオブジェクト)
                ' (Address.FaxMode.IPAddressFaxModeオブジェクト)
                ' (Address.FaxMode.FaxSendModeオブジェクト)
                If Not sendabbr.FaxConfiguration Is Nothing AndAlso _
                    Not sendabbr.FaxConfiguration.FaxCommonMode Is Nothing AndAlso _
                    Not sendabbr.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso _
                    String.Empty.Equals(sendabbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    ' The whole InOutSide element is dropped only when Enable equals the empty
                    ' string. An Enable of Nothing fails String.Empty.Equals, so that element is
                    ' kept.
                    sendabbr.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If


                ' 上記以外
                With sendabbr.SendConfiguration.AddressInfo
                    'オブジェクトの親として必要な場合はNothingを設定
                    If .ImageType = "Icon" Then
                        ' For Icon images only the photo payload is removed, keeping ImageType and
                        ' IconID. For Photo, all four image fields are cleared. Any other
                        ' ImageType, including Nothing, leaves all four untouched.
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                    ElseIf .ImageType = "Photo" Then
                        .ImageType = Nothing
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                        .IconID = Nothing
                    End If
                End With

                ' All object edits must be done before this point; every later step works on the
                ' serialized text.
                Dim SendMessage As String = CXmlSerializeUtility.GetSerializedXml(sendabbr, GetType(CAbbr), MessageNamespace)

                ' Removal is by exact text, so it only matches an empty element written in the
                ' self-closing form with a single space before the slash.
                SendMessage = SendMessage.Replace("<CertificationData />", "")
                ' The test is IndexOf > 0, so an empty CertSize found at any position after the
                ' first character leads to delTag being called with SmimeSetting.
                If SendMessage.IndexOf("<CertSize />") > 0 Then
                    SendMessage = delTag(SendMessage, "SmimeSetting")
                End If

                ' Empty NumberOfOriginal elements are removed by the same exact-text rule as
                ' CertificationData.
                SendMessage = SendMessage.Replace("<NumberOfOriginal />", "")
                Return SendMessage

            Catch ex As Exception
            End Try
            ' This is reached only when something inside the Try threw; the caller gets "" with no
            ' exception detail.
            Return ""
        End Function


        ''' <summary>
        ''' <para>Serialize GroupAbbr.</para>
        ''' <para>And modify for editing.</para>
        ''' </summary>
        ''' <param name="GroupAbbr"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
            ' As in the address function, Copy runs before the Try, so its exceptions are not
            ' turned into an empty result.
            Dim AdjustedGroupAbbr As CGroupAbbr = GroupAbbr.Copy()

            Try
                ' The serialized text is loaded into an XmlDocument so that the group list can be
                ' edited as nodes rather than as text.
                Dim ReturnValue As String = CXmlSerializeUtility.GetSerializedXml(AdjustedGroupAbbr, GetType(CGroupAbbr), MessageNamespace)
                Dim ReturnXmlDoc As New XmlDocument
                ReturnXmlDoc.LoadXml(ReturnValue)

                ' 名前空間マネージャーを作成
                Dim nsmgr As New XmlNamespaceManager(ReturnXmlDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)

                ' G->ArraySizeタグを作成
                Try
                    ' Every AbbrNo element in the document is counted, and the parent of the first
                    ' one is taken as the list. For example, three AbbrNo nodes produce
                    ' <ArraySize>3</ArraySize> as that parent's first child. With no AbbrNo nodes,
                    ' no ArraySize is added.
                    Dim AbbrNoNodes As XmlNodeList = ReturnXmlDoc.SelectNodes("//AbbrNo")
                    If AbbrNoNodes.Count > 0 Then
                        Dim GroupListNode As XmlNode = AbbrNoNodes(0).ParentNode
                        Dim ArraySizeNode As XmlElement = ReturnXmlDoc.CreateElement("ArraySize")
                        ArraySizeNode.InnerText = AbbrNoNodes.Count.ToString()
                        GroupListNode.InsertBefore(ArraySizeNode, GroupListNode.FirstChild)
                    End If

                    ' ReturnValue becomes the inner XML of the first GroupAbbr element, without
                    ' its own start and end tags. If anything in this inner block throws,
                    ' ReturnValue keeps the full serialized text and the replacements below still
                    ' run on it.
                    ReturnValue = ReturnXmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
                Catch innerEx As Exception
                End Try

                ' DeviceOperationの場合は、SendGroup、Model、IconIDの設定
                ' DeviceOperationでは指定してほしいデフォルト値
                ' SendGroup:Scan
                ' Model:Color
                ' IconID:8193
                ReturnValue = ReturnValue.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                ' Only an exact Monochrome value is switched to Color; any other Model value is
                ' left as it is.
                ReturnValue = ReturnValue.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                ' IconID receives 8193 only when it was serialized empty; an existing IconID is
                ' kept.
                ReturnValue = ReturnValue.Replace("<IconID />", "<IconID>8193</IconID>")

                ' These replaces match only the two literal start tags with exactly these xmlns:m
                ' declarations, and the closing tag is removed separately. Together they strip the
                ' wrapper when the inner-XML step above did not run.
                ReturnValue = ReturnValue.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                ReturnValue = ReturnValue.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                ReturnValue = ReturnValue.Replace("</GroupAbbr>", "")

                Return ReturnValue

            Catch ex As Exception
            End Try
            ' This empty string is returned only when the serialization or the document load
            ' threw.
            Return ""

        End Function

        ''' <summary>
        ''' <para>Make User Counter message for Maintance.</para>
        ''' </summary>
        ''' <param name="userCnt">User counter data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
            ' There is no Try here, so a Nothing userCnt, AuthUserSetting, AuthCounter or counter
            ' list throws straight to the caller.
            Dim retMsg As String = ""

            retMsg = "<AuthCounter>"

            ' --- Auth Condition ---
            retMsg = retMsg & "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            ' UserType is always written as User, whatever is stored in userCnt.
            retMsg = retMsg & "<UserType>" & "User" & "</UserType>"

            ' --- Total Counter List ---
            retMsg = retMsg & "<TotalCounterList>"
            ' ArraySize is the list's Count and precedes the entries. An empty list gives
            ' <ArraySize>0</ArraySize> with no Counter elements, because the loop from 0 to -1
            ' never runs.
            retMsg = retMsg & "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            ' Entries are written in list order, so a list of two items gives ArraySize 2 followed
            ' by two Counter elements, each holding Type then Count.
            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.TotalCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</TotalCounterList>"

            ' --- Copy Counter List ---
            retMsg = retMsg & "<CopyCounterList>"
            ' The copy list follows the same ArraySize-then-Counter layout as the total list.
            retMsg = retMsg & "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.CopyCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</CopyCounterList>"

            ' --- Print Counter List ---
            retMsg = retMsg & "<PrintCounterList>"
            ' The print list follows the same layout.
            retMsg = retMsg & "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.PrintCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</PrintCounterList>"

            ' --- ScanFax Counter List ---
            retMsg = retMsg & "<ScanFaxCounterList>"
            ' The scan/fax list follows the same layout and is the last list before the closing
            ' AuthCounter tag.
            retMsg = retMsg & "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                Dim item As CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</ScanFaxCounterList>"

            retMsg = retMsg & "</AuthCounter>"

            Return retMsg
        End Function

        ''' <summary>
        ''' <para>Make Track Count message for Maintance.</para>
        ''' </summary>
        ''' <param name="trackCnt">Track Count data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
            ' This mirrors GetUserCounter but reads trackCnt.TrackSetting and
            ' trackCnt.TrackCounter. It has no Try, so a Nothing anywhere along that path throws
            ' to the caller.
            Dim retMsg As String = ""

            retMsg = "<TrackCounter>"

            ' --- Track Condition ---
            retMsg = retMsg & "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            ' TrackType is always written as Private, whatever is stored in trackCnt.
            retMsg = retMsg & "<TrackType>" & "Private" & "</TrackType>"

            ' --- Total Counter List ---
            retMsg = retMsg & "<TotalCounterList>"
            ' As in the user message, each list writes its Count as ArraySize before its entries,
            ' so an empty list yields ArraySize 0 and nothing else.
            retMsg = retMsg & "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.TotalCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</TotalCounterList>"

            ' --- Copy Counter List ---
            retMsg = retMsg & "<CopyCounterList>"
            retMsg = retMsg & "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.CopyCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</CopyCounterList>"

            ' --- Print Counter List ---
            retMsg = retMsg & "<PrintCounterList>"
            retMsg = retMsg & "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.PrintCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</PrintCounterList>"

            ' --- ScanFax Counter List ---
            retMsg = retMsg & "<ScanFaxCounterList>"
            retMsg = retMsg & "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim item As CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList(i)

                retMsg = retMsg & "<Counter>"
                retMsg = retMsg & "<Type>" & item.CounterType & "</Type>"
                retMsg = retMsg & "<Count>" & item.Count & "</Count>"
                retMsg = retMsg & "</Counter>"
            Next i

            retMsg = retMsg & "</ScanFaxCounterList>"

            retMsg = retMsg & "</TrackCounter>"
            ' The four lists always appear in the fixed order total, copy, print, scan/fax inside
            ' TrackCounter.
            Return retMsg
        End Function

    End Class

End Namespace
