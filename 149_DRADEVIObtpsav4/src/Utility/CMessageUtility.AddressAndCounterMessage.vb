' Builds XML message text for device settings: an address entry and an address group from data
' objects, and user and track counter blocks from counter lists. The two address functions start
' from a copy of their input, prune or adjust it, serialize it with
' CXmlSerializeUtility.GetSerializedXml, and then patch the XML text with string replacements; any
' exception there yields an empty string. The two counter functions build their XML by plain
' string concatenation, writing an ArraySize element before each list's Counter entries. No state
' is shared between the methods, and each call depends only on its arguments.
Imports System
Imports Microsoft.VisualBasic
Imports System.Xml

Namespace Utility
    Partial Public Class CMessageUtility

#Region "DeviceSetting"

#Region "Address"

        ''' <summary>
        ''' Serializes one address entry so that only the destination block matching SendMode
        ''' survives. Blocks are cleared on dummyAbbr and restored from abbr, so this relies on Copy
        ''' giving nested SendConfiguration and FaxConfiguration objects that are separate from
        ''' abbr's.
        ''' </summary>
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV53.Device.Address.CAbbr, ByVal MessageNamespace As String) As String

            ' Copy runs before the Try, so a Nothing abbr raises to the caller instead of
            ' returning an empty string.
            Dim dummyAbbr As DataObjectV53.Device.Address.CAbbr = abbr.Copy()
            Try

                ' Every mode-specific block, the group link and the number are cleared first; the
                ' Select below puts back only the blocks for this SendMode, so the message
                ' describes one destination type.
                dummyAbbr.SendConfiguration.AddressInfo.AbbrNo = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.BoxMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.EmailMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.FaxMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.IfaxMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.SmbMode = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.SmimeData = Nothing
                dummyAbbr.SendConfiguration.AddressInfo.WebDavMode = Nothing
                dummyAbbr.SendConfiguration.NotificationMode = Nothing
                dummyAbbr.SendConfiguration.EmailInfo = Nothing
                dummyAbbr.EnableCommunicationSetting = Nothing
                dummyAbbr.FaxConfiguration.FaxCommonMode = Nothing
                dummyAbbr.FaxConfiguration.FaxSendMode = Nothing
                dummyAbbr.FaxConfiguration.IfaxMode = Nothing
                dummyAbbr.FaxConfiguration.NetworkFaxMode = Nothing


                ' A SendMode value not listed here leaves every mode block and fax block cleared.
                Select Case dummyAbbr.SendConfiguration.AddressInfo.SendMode

                    Case "Email"

                        dummyAbbr.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"

                        dummyAbbr.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode

                    Case "Box"

                        dummyAbbr.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode

                    Case "Ifax"

                        dummyAbbr.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' The internet-fax settings are copied only when abbr has them; the
                        ' Capability flag is then forced to True on the copy.
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.IfaxMode Is Nothing Then
                            dummyAbbr.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                            If Not dummyAbbr.FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                dummyAbbr.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' The common fax settings go with the Ifax block so that both reach
                            ' the message together.
                            dummyAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()

                        End If
                    Case "Fax"

                        dummyAbbr.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        dummyAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When the line is chosen automatically, the explicit CommLine value is
                        ' dropped so that it is not serialized.
                        If dummyAbbr.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            dummyAbbr.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"

                        dummyAbbr.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' Only the exact text "0" is changed: PortNo "0" is sent as "1", while
                        ' "21" is left as it is. The change is made on a copy, so abbr keeps "0".
                        If dummyAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            dummyAbbr.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If

                    Case "WebDav"

                        dummyAbbr.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode

                    Case "SipFax"

                        dummyAbbr.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        ' For SipFax, the network fax block and the common fax block are each
                        ' copied only if present, independently of one another.
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            dummyAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                        End If

                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            dummyAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    Case "IPAddressFax"

                        dummyAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' Same port rule as the Ftp case, applied to a copy of the IP-address fax
                        ' block.
                        If dummyAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            dummyAbbr.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            dummyAbbr.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                        End If

                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            dummyAbbr.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()

                        End If
                End Select

                ' InOutSide is removed only when Enable is exactly the empty string; an Enable of
                ' Nothing does not equal String.Empty, so in that case the block is kept.
                If Not dummyAbbr.FaxConfiguration Is Nothing AndAlso Not dummyAbbr.FaxConfiguration.FaxCommonMode Is Nothing AndAlso _
                    Not dummyAbbr.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing AndAlso _
                    String.Empty.Equals(dummyAbbr.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    ''' ChangeDestination is available to Inside device
                    dummyAbbr.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                ''' ImageTypeが"Icon"の場合に"PhotoData"/"PhotoSize"を削除
                With dummyAbbr.SendConfiguration.AddressInfo
                    If .ImageType = "Icon" Then
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                    ' Photo entries lose the whole image description, IconID included, so no image
                    ' data is sent; any other ImageType value is left untouched.
                    ElseIf .ImageType = "Photo" Then
                        .ImageType = Nothing
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                        .IconID = Nothing
                    End If
                End With

                ' The replacements below work on text, so they depend on the serializer writing
                ' empty elements in the self-closing form "<Name />" exactly.
                Dim result As String = CXmlSerializeUtility.GetSerializedXml(dummyAbbr, GetType(DataObjectV53.Device.Address.CAbbr), MessageNamespace)

                ''' CertificationData must be empty
                result = result.Replace("<CertificationData />", "")

                '''DeleteSmimeData
                If result.IndexOf("<CertSize />") > 0 Then
                    ' An empty CertSize element found after the start of the text means the S/MIME
                    ' data is empty, so the whole SmimeSetting element is cut out with delTag.
                    result = delTag(result, "SmimeSetting")
                End If

                ' An empty NumberOfOriginal element is dropped rather than sent with no value.
                result = result.Replace("<NumberOfOriginal />", "")

                Return result
            Catch ex As Exception
                ' Any exception during pruning or serialization ends here, so callers have to
                ' treat "" as a failed build.
                Return ""
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Serializes a group, adds an ArraySize count of its members, strips the GroupAbbr wrapper
        ''' and fills default values into empty elements. Failures give an empty string.
        ''' </summary>
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV53.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String

            Dim dummyGroupAbbr As DataObjectV53.Device.Address.CGroupAbbr = GroupAbbr.Copy()
            Try
                Dim result As String = CXmlSerializeUtility.GetSerializedXml(dummyGroupAbbr, GetType(DataObjectV53.Device.Address.CGroupAbbr), MessageNamespace)

                'ArraySizeノードの追加　start
                Dim doc As XmlDocument = New XmlDocument()
                ' LoadXml needs well-formed serializer output; if it throws, the outer Catch
                ' returns "".
                doc.LoadXml(result)
                Dim MyNamespaceManager As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                MyNamespaceManager.AddNamespace("m", MessageNamespace)

                Try
                    ' All AbbrNo elements are counted. The count is written into the parent of the
                    ' first one, so this assumes they share that parent. For example, three AbbrNo
                    ' elements give an ArraySize of 3 inserted as the parent's first child.
                    Dim nodelist As XmlNodeList = doc.SelectNodes("//AbbrNo")
                    If nodelist.Count > 0 Then
                        Dim referenceNode As XmlNode = nodelist(0).ParentNode
                        Dim countNode As XmlElement = doc.CreateElement("ArraySize")
                        countNode.InnerText = nodelist.Count.ToString()
                        referenceNode.InsertBefore(countNode, referenceNode.FirstChild)
                    End If

                    ' Only the inner XML of GroupAbbr is kept. If the node is missing, the
                    ' exception is swallowed and result stays as the full serialized text without
                    ' ArraySize.
                    result = doc.SelectSingleNode("//GroupAbbr").InnerXml


                Catch ex As Exception

                End Try

                ' An empty SendGroup is sent as Scan.
                result = result.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")

                ''' Model must be Color
                result = result.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                'ICONイメージがない場合のデフォルト設定
                result = result.Replace("<IconID />", "<IconID>8193</IconID>")
                ' These removals handle the fallback case above, where result still has its
                ' wrapper; they match only these two exact namespace-declared opening tags.
                result = result.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                result = result.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")

                ' The closing tag is removed unconditionally, which is harmless when InnerXml was
                ' already taken.
                result = result.Replace("</GroupAbbr>", "")
                Return result
            Catch ex As Exception
                ' Errors outside the inner Try, such as a failure in Copy's result serialization
                ' or in LoadXml, return "".
                Return ""
            Finally
            End Try
        End Function
#End Region

#Region "UserAuth"

        ''' <summary>
        ''' Builds an AuthCounter element for one user by concatenation, with UserType fixed to User
        ''' and the four lists in a fixed order: Total, Copy, Print, ScanFax. There is no Try here,
        ''' so a Nothing userCnt, setting or list throws to the caller.
        ''' </summary>
        Public Shared Function GetUserCounter(ByVal userCnt As DataObjectV53.Device.UserAuth.CUserInfo) As String

            Dim result As String = ""

            result = "<AuthCounter>"
            'AuthNo
            result = result & "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            result = result & "<UserType>User</UserType>"

            'TotalCounterList
            result = result & "<TotalCounterList>"
            ' ArraySize is taken from the same Count that bounds the loop, so it always equals the
            ' number of Counter elements written; an empty list gives ArraySize 0 and no Counter
            ' at all.
            result = result & "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            ' With Count 2 this writes two Counter elements, each holding a Type and a Count, in
            ' list order.
            For n As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1

                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.TotalCounterList.Item(n)

                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"

            Next

            result = result & "</TotalCounterList>"

            'CopyCounterList
            result = result & "<CopyCounterList>"
            ' Copy counters follow the same ArraySize-then-Counter layout as the total list.
            result = result & "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For n As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1

                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.CopyCounterList.Item(n)

                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"

            Next

            result = result & "</CopyCounterList>"

            'PrintCounterList
            result = result & "<PrintCounterList>"
            ' Print counters, same layout.
            result = result & "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For n As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1

                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.PrintCounterList.Item(n)

                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"

            Next

            result = result & "</PrintCounterList>"

            'ScanFaxCounterList
            result = result & "<ScanFaxCounterList>"
            ' Scan and fax counters form the last list before the element is closed.
            result = result & "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For n As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1

                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList.Item(n)

                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"

            Next

            result = result & "</ScanFaxCounterList>"
            result = result & "</AuthCounter>"

            Return result

        End Function

        ''' <summary>
        ''' Same layout as GetUserCounter, but for a track: TrackID comes from TrackSetting and
        ''' TrackType is fixed to Private. Nothing input throws to the caller.
        ''' </summary>
        Public Shared Function GetTrackCounter(ByVal trackCnt As DataObjectV53.Device.UserAuth.CTrackInfo) As String

            Dim result As String = ""
            result = "<TrackCounter>"

            result = result & "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            result = result & "<TrackType>Private</TrackType>"

            'TotalCounterList
            result = result & "<TotalCounterList>"
            ' ArraySize matches the loop bound below, so for example three total counters give
            ' ArraySize 3 followed by three Counter elements.
            result = result & "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            For n As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.TotalCounterList.Item(n)
                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"
            Next

            result = result & "</TotalCounterList>"

            'CopyCounterList
            result = result & "<CopyCounterList>"
            ' Copy counters, same layout.
            result = result & "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For n As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.CopyCounterList.Item(n)
                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"
            Next

            result = result & "</CopyCounterList>"

            'PrintCounterList
            result = result & "<PrintCounterList>"
            ' Print counters, same layout.
            result = result & "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For n As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.PrintCounterList.Item(n)
                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"

            Next

            result = result & "</PrintCounterList>"

            'ScanFaxCounterList
            result = result & "<ScanFaxCounterList>"
            ' Scan and fax counters come last, and then TrackCounter is closed.
            result = result & "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For n As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim thisCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList.Item(n)
                result = result & "<Counter>"
                result = result & "<Type>" & thisCounter.CounterType & "</Type>"
                result = result & "<Count>" & thisCounter.Count & "</Count>"
                result = result & "</Counter>"
            Next

            result = result & "</ScanFaxCounterList>"
            result = result & "</TrackCounter>"

            Return result

        End Function

#End Region

#End Region

    End Class
End Namespace
