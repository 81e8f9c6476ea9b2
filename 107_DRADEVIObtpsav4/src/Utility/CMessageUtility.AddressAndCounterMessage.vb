' Turns device data objects into XML fragments for outgoing messages. GetGroupAbbrMessage
' serializes a group object through CXmlSerializeUtility, edits it with XmlDocument (an ArraySize
' count) and then with plain text replacements. GetUserCounter and GetTrackCounter build their
' counter XML by joining strings by hand. All three return fragments with no enclosing namespace
' element and share no state. Each method can be called on its own, in any order.
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.DataObjectV322

Namespace Utility

    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Get GroupAbbr message
        ''' </summary>
        ''' <param name="GroupAbbr">GroupAbbr object</param>
        ''' <param name="MessageNamespace">target namespace</param>
        ''' <returns>GroupAbbr message</returns>
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
            Dim Message As String
            ' GroupAbbr is used before the Try, so passing Nothing throws to the caller instead of
            ' returning an empty string.
            Dim tmpGroupAbbr As DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr = GroupAbbr.Copy()

            Try
                ' Everything after this runs on the serialized text of the copy. Any exception
                ' from here to the return, outside the inner Try, gives an empty string.
                Message = CXmlSerializeUtility.GetSerializedXml(tmpGroupAbbr, GetType(DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address.CGroupAbbr), MessageNamespace)

                ' Insert ArraySize tag
                Dim doc As XmlDocument = New XmlDocument()
                doc.LoadXml(Message)

                ' Add namespace to namespace manager
                Dim nm As XmlNamespaceManager = New XmlNamespaceManager(doc.NameTable)
                ' The manager is never passed to SelectNodes, so the XPath queries below use
                ' unprefixed names and match only elements in no namespace.
                nm.AddNamespace("m", MessageNamespace)

                Try
                    ' The count covers every AbbrNo in the document, even if they sit under
                    ' different parents.
                    Dim nodes As XmlNodeList = doc.SelectNodes("//AbbrNo")
                    If nodes.Count > 0 Then
                        ' ArraySize goes into the parent of the first match only. For example,
                        ' three AbbrNo siblings give <ArraySize>3</ArraySize> as that parent's
                        ' first child.
                        Dim node As XmlNode = nodes.Item(0).ParentNode
                        Dim element As XmlElement = doc.CreateElement("ArraySize")
                        element.InnerText = nodes.Count.ToString()
                        Call node.InsertBefore(element, node.FirstChild)
                    End If

                    ' Taking InnerXml of the first GroupAbbr drops its wrapper tag and keeps the
                    ' inserted ArraySize. If no GroupAbbr exists, this throws and the inner Catch
                    ' leaves Message as the original serialized text, without ArraySize.
                    Message = doc.SelectSingleNode("//GroupAbbr").InnerXml

                Catch ex As Exception

                End Try

                ' These are exact text matches, so they only act on the self-closing form with one
                ' space before the slash. SendGroup and IconID are filled only when empty, while
                ' Model Monochrome is always rewritten to Color.
                Message = Message.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                Message = Message.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                Message = Message.Replace("<IconID />", "<IconID>8193</IconID>")

                ' These lines strip the wrapper by text and only matter when the XmlDocument step
                ' above failed and the serialized root is still present. Any other namespace
                ' declaration on the opening tag leaves that tag in place while the closing tag is
                ' still removed.
                Message = Message.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                Message = Message.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                Message = Message.Replace("</GroupAbbr>", "")

                Return Message

            Catch ex As Exception
                ' Serialization, parsing and replacement failures all end here.
                Return ""
            End Try

        End Function

        ''' <summary>
        ''' Get GetUserCounter
        ''' </summary>
        ''' <param name="userCnt">User's counter object</param>
        ''' <returns>User's counter message</returns>
        Public Shared Function GetUserCounter(ByVal userCnt As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As String
            ' There is no Try here. A Nothing userCnt, AuthUserSetting, AuthCounter or counter
            ' list throws to the caller.
            Dim xmlPath As String = ""

            '----------------------------------------------------------------------
            xmlPath = "<AuthCounter>"

            ' Values are joined in through the & operator's string conversion, exactly as they
            ' are.
            xmlPath += "<AuthNo>" & (userCnt.AuthUserSetting.AuthNo) & "</AuthNo>"
            ' UserType is always the literal User, whatever the user object holds.
            xmlPath += "<UserType>" & "User" & "</UserType>"

            xmlPath += "<TotalCounterList>"
            ' Each list writes its ArraySize before its Counter items, and the four lists always
            ' appear in the order Total, Copy, Print, ScanFax. An empty list still writes its
            ' wrapper, with <ArraySize>0</ArraySize> and no Counter elements.
            xmlPath += "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                ' Each counter becomes one Counter element with Type then Count. Two items give
                ' <ArraySize>2</ArraySize> followed by two Counter elements.
                Dim item As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.TotalCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item.CounterType & "</Type>"
                xmlPath += "<Count>" & item.Count & "</Count>"
                xmlPath += "</Counter>"
                item = Nothing
            Next
            xmlPath += "</TotalCounterList>"

            xmlPath += "<CopyCounterList>"
            ' Same shape as the total list, with CopyCounterList taken from the same AuthCounter.
            xmlPath += "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                Dim item1 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.CopyCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item1.CounterType & "</Type>"
                xmlPath += "<Count>" & item1.Count & "</Count>"
                xmlPath += "</Counter>"
                item1 = Nothing
            Next
            xmlPath += "</CopyCounterList>"

            xmlPath += "<PrintCounterList>"
            ' Same shape again, for the print counters.
            xmlPath += "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                Dim item2 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.PrintCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item2.CounterType & "</Type>"
                xmlPath += "<Count>" & item2.Count & "</Count>"
                xmlPath += "</Counter>"
                item2 = Nothing
            Next
            xmlPath += "</PrintCounterList>"

            xmlPath += "<ScanFaxCounterList>"
            ' The last list is the scan and fax counters. Its closing tag is followed only by the
            ' AuthCounter end tag.
            xmlPath += "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                Dim item3 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item3.CounterType & "</Type>"
                xmlPath += "<Count>" & item3.Count & "</Count>"
                xmlPath += "</Counter>"
                item3 = Nothing
            Next
            xmlPath += "</ScanFaxCounterList>"

            ' The fragment has no XML declaration and no namespace, so callers place it inside
            ' their own message.
            xmlPath += "</AuthCounter>"

            '----------------------------------------------------------------------

            Return xmlPath

        End Function

        ''' <summary>
        ''' Get GetTrackCounter
        ''' </summary>
        ''' <param name="trackCnt">Track's counter object</param>
        ''' <returns>Track's counter message</returns>
        Public Shared Function GetTrackCounter(ByVal trackCnt As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As String
            ' This mirrors GetUserCounter element for element, but reads TrackSetting and
            ' TrackCounter instead. There is no exception handling, so a Nothing input or list
            ' throws to the caller.
            Dim xmlPath As String = ""

            '----------------------------------------------------------------------
            xmlPath = "<TrackCounter>"

            xmlPath += "<TrackID>" & (trackCnt.TrackSetting.TrackID) & "</TrackID>"
            ' TrackType is always the literal Private.
            xmlPath += "<TrackType>" & "Private" & "</TrackType>"

            xmlPath += "<TotalCounterList>"
            ' As in GetUserCounter, each list writes ArraySize first, and the list order is Total,
            ' Copy, Print, ScanFax.
            xmlPath += "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim item As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.TotalCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item.CounterType & "</Type>"
                xmlPath += "<Count>" & item.Count & "</Count>"
                xmlPath += "</Counter>"
                item = Nothing
            Next
            xmlPath += "</TotalCounterList>"

            xmlPath += "<CopyCounterList>"
            ' The copy counters, in the same Counter shape with Type then Count.
            xmlPath += "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim item1 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.CopyCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item1.CounterType & "</Type>"
                xmlPath += "<Count>" & item1.Count & "</Count>"
                xmlPath += "</Counter>"
                item1 = Nothing
            Next
            xmlPath += "</CopyCounterList>"

            xmlPath += "<PrintCounterList>"
            ' The print counters follow the copy list.
            xmlPath += "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim item2 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.PrintCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item2.CounterType & "</Type>"
                xmlPath += "<Count>" & item2.Count & "</Count>"
                xmlPath += "</Counter>"
                item2 = Nothing
            Next
            xmlPath += "</PrintCounterList>"

            xmlPath += "<ScanFaxCounterList>"
            ' The scan and fax counters are written last.
            xmlPath += "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For ind As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim item3 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList(ind)
                xmlPath += "<Counter>"
                xmlPath += "<Type>" & item3.CounterType & "</Type>"
                xmlPath += "<Count>" & item3.Count & "</Count>"
                xmlPath += "</Counter>"
                item3 = Nothing
            Next
            xmlPath += "</ScanFaxCounterList>"

            ' The closing TrackCounter tag ends the fragment, which is returned without further
            ' changes.
            xmlPath += "</TrackCounter>"

            '----------------------------------------------------------------------

            Return xmlPath

        End Function

    End Class

End Namespace
