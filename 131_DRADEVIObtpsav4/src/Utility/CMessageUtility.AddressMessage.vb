' Converts between XML device messages and the user-authentication, track and address-book data
' objects. SetUserInfo and SetTrackInfo deserialize incoming XML into settings objects and mark
' their holders as Registered. GetAbbrMessage, GetAbbrMessageForMaintenanceAppend and
' GetGroupAbbrMessage serialize objects through CXmlSerializeUtility and then edit the resulting
' text. GetUserCounter and GetTrackCounter build counter XML by plain string concatenation. Every
' serializing function except the counter builders catches its own exceptions and returns an empty
' string, so callers must treat "" as failure. The deserializing functions let parse errors reach
' the caller.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports CAbbr = DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address.CAbbr
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common
Imports DRADEVIO.bt.psa.v4.Utility
Imports DataObjectV611Util
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter
Imports CUserInfo = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo
Imports CTrackInfo = DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CTrackInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Namespace Utility
Partial Public Class CMessageUtility

    ''' <summary>
    ''' Convert message to ユーザー認証詳細設定 object
    ''' </summary>
    Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As CUserInfo) As Boolean
        ' The serializer uses CAuthUserSetting's default root element name, so the message root
        ' must match that type's XML mapping. Malformed XML makes Deserialize throw, and this
        ' function does not catch it.
        Dim obj As New XmlSerializer(GetType(CAuthUserSetting))
        Dim ResultObj As Object = obj.Deserialize(New StringReader(xmlMessage))

        If Not ResultObj Is Nothing Then

            ' This replaces the whole AuthUserSetting object on the caller's UserInfo, so any
            ' values it held before are lost. EditFlag is set only on success. When Deserialize
            ' yields Nothing, UserInfo is left as it was and the function returns False.
            UserInfo.AuthUserSetting = CType(ResultObj, CAuthUserSetting)
            UserInfo.EditFlag = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered

            If Not (UserInfo.AuthUserSetting.UserName Is Nothing) Then
                If UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
                End If
            End If
            ' パスワードが空値の場合はnull ""
            If Not (UserInfo.AuthUserSetting.Password Is Nothing) Then

            Else
                ' A missing Password element deserializes as Nothing. It is normalised to an empty
                ' string so later code can use Password without a null check.
                UserInfo.AuthUserSetting.Password = ""
            End If

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Convert message to 登録ユーザー詳細設定 object.
    ''' </summary>
    Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As CTrackInfo) As Boolean
        ' This runs on the FunctionLimit that TrackInfo already holds, before deserialization.
        ' TrackInfo.TrackSetting and its FunctionLimit must therefore already exist, or this line
        ' throws. The object assigned below then replaces that TrackSetting.
        TrackInfo.TrackSetting.FunctionLimit.SetDefault()

        ' The XmlRootAttribute lets the incoming root element be named "Track" instead of the
        ' CTrackSetting type's own mapping.
        Dim obj As New XmlSerializer(GetType(CTrackSetting), New XmlRootAttribute("Track"))
        Dim ResultObj As Object = obj.Deserialize(New StringReader(xmlMessage))

        If Not ResultObj Is Nothing Then

            TrackInfo.TrackSetting = CType(ResultObj, CTrackSetting)
            TrackInfo.EditFlag = DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered

            With TrackInfo.TrackSetting
                ' Splits any non-boolean limit value into its secondary field after
                ' deserialization (see ConvertTrackFunction), so the primary Enable fields end up
                ' holding "True" or "False" text.
                ConvertTrackFunction(.FunctionLimit)
            End With

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Applies the same rule to each of five limit pairs, such as EnablePrint and EnablePrint2. If
    ''' the primary string is not a boolean that Boolean.TryParse accepts, its raw value moves to
    ''' the "2" field and the primary becomes "True". Example: EnablePrint "Limited" gives
    ''' EnablePrint2 "Limited" and EnablePrint "True". A value of "false" is parsed and left
    ''' unchanged. A Nothing value fails the parse, so EnablePrint2 becomes Nothing and EnablePrint
    ''' becomes "True".
    ''' </summary>
    Private Shared Sub ConvertTrackFunction(ByRef oTarget As CFunctionLimit)
        ' Only TryParse's success flag matters here; the parsed value in bCast is never read.
        Dim bCast As Boolean = False

        With oTarget
            If Not Boolean.TryParse(.EnablePrint, bCast) Then
                .EnablePrint2 = .EnablePrint
                .EnablePrint = Boolean.TrueString
            End If

            If Not Boolean.TryParse(.EnablePrintSend, bCast) Then
                .EnablePrintSend2 = .EnablePrintSend
                .EnablePrintSend = Boolean.TrueString
            End If

            If Not Boolean.TryParse(.EnableScan, bCast) Then
                .EnableScan2 = .EnableScan
                .EnableScan = Boolean.TrueString
            End If

            If Not Boolean.TryParse(.EnableCopy, bCast) Then
                .EnableCopy2 = .EnableCopy
                .EnableCopy = Boolean.TrueString
            End If

            If Not Boolean.TryParse(.EnableFaxSend, bCast) Then
                .EnableFaxSend2 = .EnableFaxSend
                .EnableFaxSend = Boolean.TrueString
            End If

        End With
    End Sub
    ''' <summary>
    ''' Create string xml message from Object
    ''' </summary>
    ''' <param name="target">The DataObjectV611.Address.CAbbr to create string message</param>
    ''' <returns>string</returns>
    Public Shared Function GetAbbrMessage(ByVal target As CAbbr, ByVal MessageNamespace As String) As String
        Dim result As String

        Dim serializedXml As String
        Try
            ' Any exception from serialization is caught below, and the caller then receives "" in
            ' place of XML.
            serializedXml = CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)
            result = serializedXml

        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Create string xml message from Object use to 保守操作 append all only some param
    ''' </summary>
    ''' <param name="abbr">The DataObjectV611.Address.CAbbr to create string message</param>
    ''' <returns>string</returns>
    Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As CAbbr, ByVal MessageNamespace As String) As String
        Dim result As String

        Dim abbrTmp As CAbbr
        ' The edits below are made on this copy. The original abbr is still read in each Select
        ' Case branch to restore the one mode block that SendMode selects.
        abbrTmp = abbr.Copy()
        Try
            ' 保守操作でAbbr登録するため、電文制約のない項目をクリアする
            With abbrTmp
                ' First every per-mode and fax block is set to Nothing, so the serializer leaves
                ' those elements out. Afterwards only the block matching SendMode is put back.
                .SendConfiguration.AddressInfo.AbbrNo = Nothing

                .SendConfiguration.AddressInfo.BoxMode = Nothing
                .SendConfiguration.AddressInfo.EmailMode = Nothing
                .SendConfiguration.AddressInfo.FaxMode = Nothing
                .SendConfiguration.AddressInfo.FtpServerMode = Nothing
                .SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                .SendConfiguration.AddressInfo.IfaxMode = Nothing
                .SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                .SendConfiguration.AddressInfo.SipFaxMode = Nothing
                .SendConfiguration.AddressInfo.SmbMode = Nothing

                .SendConfiguration.AddressInfo.SmimeData = Nothing
                .SendConfiguration.AddressInfo.WebDavMode = Nothing

                .SendConfiguration.NotificationMode = Nothing
                .SendConfiguration.EmailInfo = Nothing

                .EnableCommunicationSetting = Nothing

                .FaxConfiguration.FaxCommonMode = Nothing
                .FaxConfiguration.FaxSendMode = Nothing
                .FaxConfiguration.IfaxMode = Nothing
                .FaxConfiguration.NetworkFaxMode = Nothing

                ' A SendMode value not listed here leaves every mode block cleared. Some branches
                ' copy FaxConfiguration parts without checking for Nothing. An exception there is
                ' caught below, and the function then returns "".
                Select Case .SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        .SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        .SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        .SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        .SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.IfaxMode Is Nothing Then
                            ' The Ifax capability is copied before being flagged, so setting
                            ' IsIfaxCapability only changes the message copy.
                            .FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                            If Not .FaxConfiguration.IfaxMode.Capability Is Nothing Then
                                .FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If

                            .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "Fax"
                        .SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' When CommLine.IsAutoInfo is set, the explicit CommLine value is dropped
                        ' from the copy, so the message leaves that value out.
                        .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        If .FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"
                        .SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' A port number of "0" is sent as "1". Example: an FTP destination with
                        ' PortNo "0" serializes with <PortNo>1</PortNo>, and any other value
                        ' passes through unchanged. The same rule is applied to IPAddressFax
                        ' below.
                        If .SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            .SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If
                    Case "WebDav"
                        .SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        .SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            .FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                    Case "IPAddressFax"
                        .SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        If .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.NetworkFaxMode Is Nothing Then
                            .FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                        End If
                        If Not abbr.FaxConfiguration Is Nothing AndAlso Not abbr.FaxConfiguration.FaxCommonMode Is Nothing Then
                            .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If
                End Select

                ' If the copied fax common block has an InOutSide whose Enable is an empty string,
                ' the whole InOutSide node is removed. A Nothing Enable does not match
                ' String.Empty.Equals, so that node is kept.
                If Not .FaxConfiguration Is Nothing AndAlso Not .FaxConfiguration.FaxCommonMode Is Nothing AndAlso Not .FaxConfiguration.FaxCommonMode.InOutSide Is Nothing Then
                    If String.Empty.Equals(.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                        .FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    End If
                End If

                With .SendConfiguration.AddressInfo
                    ' For "Icon", IconID is kept and photo data is dropped. For "Photo", every
                    ' image field is cleared, including ImageType itself. Any other ImageType
                    ' keeps its fields as they are.
                    If .ImageType = "Icon" Then
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                    Else
                        If .ImageType = "Photo" Then
                            .ImageType = Nothing
                            .PhotoData = Nothing
                            .PhotoSize = Nothing
                            .IconID = Nothing
                        End If
                    End If
                End With

                Dim serializedXml As String
                ' The text edits after serialization depend on the serializer's exact output form,
                ' such as self-closing empty elements like "<CertificationData />". A change in
                ' how empty elements are written would stop these Replace calls from matching.
                serializedXml = CXmlSerializeUtility.GetSerializedXml(abbrTmp, GetType(CAbbr), MessageNamespace)

                ' 証明書データー"<CertificationData />"の対応
                serializedXml = serializedXml.Replace("<CertificationData />", "")
                ' IndexOf returns -1 when the text is missing. The test "> 0" also skips a match
                ' at position 0, which cannot happen here because the document starts with its
                ' declaration or root tag. When an empty CertSize is present, delTag removes the
                ' SmimeSetting element.
                If serializedXml.IndexOf("<CertSize />") > 0 Then
                    serializedXml = CMessageUtility.delTag(serializedXml, "SmimeSetting")
                End If

                ' The empty NumberOfOriginal element is removed from the text rather than sent.
                serializedXml = serializedXml.Replace("<NumberOfOriginal />", "")
                result = serializedXml

            End With
        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Create string xml message from Object
    ''' </summary>
    ''' <param name="GroupAbbr">The DataObjectV611.Address.CGroupAbbr to create string message</param>
    ''' <returns>string</returns>
    Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As CGroupAbbr, ByVal MessageNamespace As String) As String
        Dim result As String

        Dim groupAbbrTmp As CGroupAbbr
        ' Serialization works on the result of Copy(). The later text edits act only on the
        ' produced string.
        groupAbbrTmp = GroupAbbr.Copy()

        Try
            Dim serializedXml As String
            serializedXml = CXmlSerializeUtility.GetSerializedXml(groupAbbrTmp, GetType(CGroupAbbr), MessageNamespace)

            ' xml
            Dim xmlDoc As New System.Xml.XmlDocument
            xmlDoc.LoadXml(serializedXml)
            ' The namespace manager is built with prefix "m", but the XPath queries below do not
            ' use it.
            Dim m_nsmgr As New Xml.XmlNamespaceManager(xmlDoc.NameTable)
            m_nsmgr.AddNamespace("m", MessageNamespace)

            Try
                Dim listNode As System.Xml.XmlNodeList
                ' An unprefixed XPath name matches only elements with no namespace, so this finds
                ' AbbrNo members only when the serializer writes them that way. Example: three
                ' AbbrNo elements give <ArraySize>3</ArraySize>, inserted as the first child of
                ' the first AbbrNo's parent.
                listNode = xmlDoc.SelectNodes("//AbbrNo")

                If listNode.Count > 0 Then
                    Dim parentNode As System.Xml.XmlNode = listNode.Item(0).ParentNode
                    Dim copyElement As System.Xml.XmlElement
                    copyElement = xmlDoc.CreateElement("ArraySize")
                    copyElement.InnerText = listNode.Count.ToString()
                    ' ArraySize goes before the existing children so the count leads the list in
                    ' the message. Zero matches inserts nothing.
                    parentNode.InsertBefore(copyElement, parentNode.FirstChild)
                End If

                ' Get Inner SubTree.
                serializedXml = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml

            Catch ex As Exception
            End Try

            ' These fill defaults into the text: an empty SendGroup becomes "Scan", a Monochrome
            ' model becomes "Color", and an empty IconID gets the fixed value shown. They match
            ' exact strings only.
            serializedXml = serializedXml.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
            serializedXml = serializedXml.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
            serializedXml = serializedXml.Replace("<IconID />", "<IconID>8193</IconID>")
            ' Only opening tags that declare these two exact namespace URIs are removed. A
            ' GroupAbbr opening tag in any other form stays in the result, while every closing tag
            ' is removed.
            serializedXml = serializedXml.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
            serializedXml = serializedXml.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
            serializedXml = serializedXml.Replace("</GroupAbbr>", "")
            result = serializedXml
        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Create counter info xml message returned by Device.
    ''' </summary>
    Public Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
        ' Builds the AuthCounter message by text concatenation with no serializer. Values are
        ' inserted as they are, and UserType is always the literal "User". AuthCounter and each of
        ' its lists and TotalCounterData must be non-null, or this throws; the function has no
        ' catch.
        Dim TotalMsg As String = ""
        TotalMsg = "<AuthCounter>"
        TotalMsg &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
        TotalMsg &= "<UserType>User</UserType>"

        TotalMsg &= "<TotalCounterList>"
        ' Each list starts with an ArraySize equal to its Count, followed by one Counter element
        ' per item in list order. Example: two copy counters give <ArraySize>2</ArraySize> and
        ' then two <Counter> elements. An empty list still produces its wrapper tags with
        ' <ArraySize>0</ArraySize>.
        TotalMsg &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
        Dim index As Integer
        For index = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = userCnt.AuthCounter.TotalCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            ' Clearing the loop variable has no effect on the output.
            counter = Nothing
        Next index
        TotalMsg &= "</TotalCounterList>"

        TotalMsg &= "<TotalCounterData>"
        ' The rates are written with ToString, so their text form follows that type's default
        ' formatting.
        TotalMsg &= "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
        TotalMsg &= "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
        TotalMsg &= "</TotalCounterData>"

        TotalMsg &= "<CopyCounterList>"
        TotalMsg &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = userCnt.AuthCounter.CopyCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</CopyCounterList>"

        TotalMsg &= "<PrintCounterList>"
        TotalMsg &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = userCnt.AuthCounter.PrintCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</PrintCounterList>"

        TotalMsg &= "<ScanFaxCounterList>"
        TotalMsg &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = userCnt.AuthCounter.ScanFaxCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</ScanFaxCounterList>"

        ' The user message ends with OtherCounterList, whereas the track message ends with
        ' OtherTrackCounterList. The lists are emitted in a fixed order: Total, TotalCounterData,
        ' Copy, Print, ScanFax, Other.
        TotalMsg &= "<OtherCounterList>"
        TotalMsg &= "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = userCnt.AuthCounter.OtherCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</OtherCounterList>"

        'End tag
        TotalMsg &= "</AuthCounter>"
        Return TotalMsg
    End Function

    ''' <summary>
    ''' Create counter info xml message returned by Device.
    ''' </summary>
    Public Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
        ' Mirrors GetUserCounter but reads TrackSetting.TrackID and the TrackCounter lists.
        ' TrackType is always the literal "Private". The same null requirements apply.
        Dim TotalMsg As String = ""   ' TrackCounter
        TotalMsg = "<TrackCounter>"
        TotalMsg &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
        TotalMsg &= "<TrackType>Private</TrackType>"

        TotalMsg &= "<TotalCounterList>"
        ' The ArraySize and Counter layout is the same as in the user counter message. The count
        ' comes from the list itself, so it always equals the number of Counter elements that
        ' follow.
        TotalMsg &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
        Dim index As Integer
        For index = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = trackCnt.TrackCounter.TotalCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</TotalCounterList>"

        TotalMsg &= "<TotalCounterData>"
        TotalMsg &= "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
        TotalMsg &= "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
        TotalMsg &= "</TotalCounterData>"

        TotalMsg &= "<CopyCounterList>"
        TotalMsg &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = trackCnt.TrackCounter.CopyCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</CopyCounterList>"

        TotalMsg &= "<PrintCounterList>"
        TotalMsg &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = trackCnt.TrackCounter.PrintCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</PrintCounterList>"

        TotalMsg &= "<ScanFaxCounterList>"
        TotalMsg &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = trackCnt.TrackCounter.ScanFaxCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</ScanFaxCounterList>"

        TotalMsg &= "<OtherTrackCounterList>"
        ' This list is written under the OtherTrackCounterList tag, unlike the user message, so
        ' any consumer must expect that name here.
        TotalMsg &= "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString() & "</ArraySize>"
        For index = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
            Dim counter As CTypeCounter
            counter = trackCnt.TrackCounter.OtherTrackCounterList.Item(index)
            TotalMsg &= "<Counter>"
            TotalMsg &= "<Type>" & counter.CounterType & "</Type>"
            TotalMsg &= "<Count>" & counter.Count & "</Count>"
            TotalMsg &= "</Counter>"
            counter = Nothing
        Next index
        TotalMsg &= "</OtherTrackCounterList>"

        'End tag
        TotalMsg &= "</TrackCounter>"
        Return TotalMsg
    End Function

End Class
End Namespace
