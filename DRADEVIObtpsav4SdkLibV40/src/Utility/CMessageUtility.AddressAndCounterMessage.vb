' Builds XML message text for a maintenance append test tool from device data objects: address
' entries (abbr), group addresses, and per-user and per-track job counters. The abbr and group
' functions work on the object returned by Copy. Each serializes it through
' CXmlSerializeUtility.GetSerializedXml, then edits the resulting string with literal Replace
' calls, and returns an empty string if any step throws. The two counter functions build their XML
' by concatenating strings and have no Try, so their exceptions reach the caller. Both write four
' counter lists in the same fixed order, each as an ArraySize followed by one Counter element per
' entry.
Imports System.Xml


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Container
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.JobManagement.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.JobManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Shortcut
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.SMTPAdvancedFDP
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Policy
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Administration.Parameter
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Container
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.JobManagement.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.JobManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Shortcut
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.SMTPAdvancedFDP
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Policy
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Administration.Parameter
#End If
Namespace Utility

Partial Public Class CMessageUtility

#Region "Maintenance Append Test Tool"

    ''' <summary>
    ''' Maintenanceﾌｧｲﾙ形式でのXML文字列生成
    ''' </summary>
    ''' <param name="abbr">生成したXML要素</param>
    ''' <param name="MessageNamespace">XMLファイルのName Space</param>
    ''' <returns>XML形式の文字列</returns>
    ''' <remarks></remarks>
    Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As Device.Address.CAbbr, ByVal MessageNamespace As String) As String
        ' All the clearing below is done on AbbrCopy. The Select Case then restores fields by
        ' reading them from abbr, so abbr must still hold the mode-specific settings when this is
        ' called.
        Dim AbbrCopy As CAbbr = abbr.Copy
        Dim retXml As String

        ' Any exception in this block ends in the Catch and an empty return value. This includes a
        ' Nothing SendConfiguration, AddressInfo or FaxConfiguration on the copy.
        Try
            '共通要素の削除
            AbbrCopy.SendConfiguration.AddressInfo.AbbrNo = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.BoxMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.EmailMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.FaxMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.IfaxMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.SmbMode = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.SmimeData = Nothing
            AbbrCopy.SendConfiguration.AddressInfo.WebDavMode = Nothing
            AbbrCopy.SendConfiguration.NotificationMode = Nothing
            AbbrCopy.SendConfiguration.EmailInfo = Nothing
            AbbrCopy.EnableCommunicationSetting = Nothing
            AbbrCopy.FaxConfiguration.FaxCommonMode = Nothing
            AbbrCopy.FaxConfiguration.FaxSendMode = Nothing
            AbbrCopy.FaxConfiguration.IfaxMode = Nothing
            AbbrCopy.FaxConfiguration.NetworkFaxMode = Nothing

            ' SendMode itself is not cleared, so it still selects the branch. The match is an
            ' exact, case-sensitive string comparison. Email, Smb, Box and WebDav put back the
            ' object from abbr; Ftp and IPAddressFax put back the result of Copy() and then edit
            ' its PortNo.
            Select Case AbbrCopy.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    AbbrCopy.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    AbbrCopy.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    AbbrCopy.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    AbbrCopy.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                    ' Ifax settings are restored only when the source has both a FaxConfiguration
                    ' and its IfaxMode. Inside that branch, FaxCommonMode.Copy() is called without
                    ' a check, so a Nothing FaxCommonMode ends in the Catch.
                    If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                        AbbrCopy.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy
                        ' The copied capability, when present, is always marked as Ifax-capable,
                        ' whatever the source held.
                        If AbbrCopy.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                            AbbrCopy.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If
                        AbbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Fax"
                    AbbrCopy.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                    ' Unlike the Ifax and SipFax cases, FaxConfiguration and FaxCommonMode are
                    ' read here without Nothing checks. If either is missing, the exception leads
                    ' to an empty result.
                    AbbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    ' When the line setting is automatic, the explicit CommLine value is cleared
                    ' on the copy.
                    If AbbrCopy.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                        AbbrCopy.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                    End If
                Case "Ftp"
                    AbbrCopy.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                    ' PortNo is a string and only an exact "0" is changed. For example, "0"
                    ' becomes "1", while "21", "" or " 0" pass through unchanged.
                    If AbbrCopy.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                        AbbrCopy.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                    End If
                Case "WebDav"
                    AbbrCopy.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                Case "SipFax"
                    AbbrCopy.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                    ' SipFax restores NetworkFaxMode and FaxCommonMode independently, each only
                    ' when the source has it.
                    If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                        AbbrCopy.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                    End If
                    If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        AbbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                    End If
                Case "IPAddressFax"
                    ' Same port rule as Ftp: an exact "0" port becomes "1" on the copied
                    ' IPAddressFax settings.
                    AbbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                    If AbbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                        AbbrCopy.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                    End If
                    If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                        AbbrCopy.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                    End If
                    If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        AbbrCopy.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
            End Select
            ' Runs after every branch. It drops InOutSide only when Enable is exactly the empty
            ' string; an Enable of Nothing does not match, because String.Empty.Equals(Nothing) is
            ' False.
            If AbbrCopy.FaxConfiguration IsNot Nothing AndAlso AbbrCopy.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso AbbrCopy.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso String.Empty.Equals(AbbrCopy.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                AbbrCopy.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If

            'タイプ変更にてタイプに影響のないパラメータがクリアされたもの
            With AbbrCopy.SendConfiguration.AddressInfo
                ' For Icon, ImageType and IconID are kept and the photo fields are cleared. For
                ' Photo, all four fields are cleared, ImageType included. Any other ImageType
                ' leaves the fields untouched.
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

            ' After serializing, empty CertificationData and NumberOfOriginal elements are removed
            ' as literal text. Only the exact self-closing forms match.
            retXml = CXmlSerializeUtility.GetSerializedXml(AbbrCopy, GetType(CAbbr), MessageNamespace)
            retXml = retXml.Replace("<CertificationData />", "")
            ' An empty CertSize element found after the first character causes the whole
            ' SmimeSetting element to be handed to delTag.
            If retXml.IndexOf("<CertSize />") > 0 Then
                retXml = delTag(retXml, "SmimeSetting")
            End If
            retXml = retXml.Replace("<NumberOfOriginal />", "")
            Return retXml
        Catch ex As Exception
            Return ""
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Serializes a group address and returns only the content of its GroupAbbr root, with
    ''' ArraySize added before the member entries and a few empty or monochrome values replaced.
    ''' Returns an empty string if serialization or XML loading throws.
    ''' </summary>
    Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
        Dim GroupAbbrCopy As CGroupAbbr = GroupAbbr.Copy
        Dim SendXML As String

        Try
            SendXML = CXmlSerializeUtility.GetSerializedXml(GroupAbbrCopy, GetType(CGroupAbbr), MessageNamespace)

            Dim xDoc As New XmlDocument
            ' LoadXml throws on malformed serializer output, and the outer Catch then returns an
            ' empty string.
            xDoc.LoadXml(SendXML)

            'xmlnsの設定
            Dim nsmgr As New XmlNamespaceManager(xDoc.NameTable)
            nsmgr.AddNamespace("m", MessageNamespace)
            Try
                ' The "//AbbrNo" path matches elements with no namespace anywhere in the document.
                ' The count becomes ArraySize, inserted as the first child of the first match's
                ' parent. For example, three AbbrNo members produce <ArraySize>3</ArraySize> ahead
                ' of them.
                Dim Nodes As XmlNodeList = xDoc.SelectNodes("//AbbrNo")
                If Nodes.Count > 0 Then
                    Dim parentNode As XmlNode = Nodes(0).ParentNode
                    Dim e2 As XmlElement = xDoc.CreateElement("ArraySize")
                    e2.InnerText = Nodes.Count.ToString()

                    parentNode.InsertBefore(e2, parentNode.FirstChild)
                End If

                ' If anything in this inner Try fails, for example when no GroupAbbr node is
                ' found, SendXML keeps the full serialized text. The root tags are then removed by
                ' the string replacements below.
                SendXML = xDoc.SelectSingleNode("//GroupAbbr").InnerXml
            Catch ex As Exception
            End Try
            'ScanがないとShortcutに載せれないため積極的にScanに設定しておく
            SendXML = SendXML.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
            'グループアドレスが向かう先はコントローラー側であり、置き換えて検証する
            SendXML = SendXML.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
            ' An empty IconID element gets the fixed value 8193.
            SendXML = SendXML.Replace("<IconID />", "<IconID>8193</IconID>")
            ' The opening root tag is removed only when it carries one of these two exact
            ' namespace declarations. Every closing GroupAbbr tag is removed unconditionally.
            SendXML = SendXML.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
            SendXML = SendXML.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
            SendXML = SendXML.Replace("</GroupAbbr>", "")
            Return SendXML
        Catch ex As Exception
            ' Reached when Copy, serialization or LoadXml throws. Failures inside the inner Try do
            ' not reach here.
            Return ""
        Finally
        End Try

    End Function

    ''' <summary>
    ''' Returns an AuthCounter fragment for one authenticated user. A Nothing AuthUserSetting,
    ''' AuthCounter or counter list throws to the caller, because there is no Try.
    ''' </summary>
    Public Shared Function GetUserCounter(ByVal userCnt As Device.UserAuth.CUserInfo) As String
        Dim ReturnXML As String = ""

        ReturnXML = "<AuthCounter>"
        ReturnXML &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
        ' UserType is always written as User, whatever the user object holds.
        ReturnXML &= "<UserType>User</UserType>"
        '全ジョブ数
        ReturnXML &= "<TotalCounterList>"
        ' ArraySize is written before the Counter elements and equals the number of loop
        ' iterations. For example, an empty list gives <ArraySize>0</ArraySize> and no Counter,
        ' since the loop runs from 0 to -1.
        ReturnXML &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (userCnt.AuthCounter.TotalCounterList.Count - 1)
            With userCnt.AuthCounter.TotalCounterList(ii)
                ' Each entry becomes a Counter element whose Type and Count are concatenated as
                ' text. For example, an entry with CounterType "Total" and Count 5 gives
                ' <Counter><Type>Total</Type><Count>5</Count></Counter>.
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</TotalCounterList>"
        'コピージョブ数
        ReturnXML &= "<CopyCounterList>"
        ' The copy, print and scan/fax lists repeat the same ArraySize-then-Counter pattern. The
        ' list order Total, Copy, Print, ScanFax is fixed.
        ReturnXML &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (userCnt.AuthCounter.CopyCounterList.Count - 1)
            With userCnt.AuthCounter.CopyCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</CopyCounterList>"
        'プリントジョブ数
        ReturnXML &= "<PrintCounterList>"
        ReturnXML &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (userCnt.AuthCounter.PrintCounterList.Count - 1)
            With userCnt.AuthCounter.PrintCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</PrintCounterList>"
        'スキャン/ファックスジョブ数
        ReturnXML &= "<ScanFaxCounterList>"
        ReturnXML &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (userCnt.AuthCounter.ScanFaxCounterList.Count - 1)
            With userCnt.AuthCounter.ScanFaxCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</ScanFaxCounterList>"
        ReturnXML &= "</AuthCounter>"

        Return ReturnXML

    End Function

    ''' <summary>
    ''' Same four-list layout as GetUserCounter, but under a TrackCounter root. It is keyed by
    ''' TrackSetting.TrackID and reads the lists from TrackCounter.
    ''' </summary>
    Public Shared Function GetTrackCounter(ByVal trackCnt As Device.UserAuth.CTrackInfo) As String
        Dim ReturnXML As String = ""

        ReturnXML = "<TrackCounter>"
        ReturnXML &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
        ' TrackType is always written as Private, whatever the track object holds.
        ReturnXML &= "<TrackType>Private</TrackType>"
        '全ジョブ数
        ReturnXML &= "<TotalCounterList>"
        ' As with the user counters, ArraySize equals the Count of the list it precedes, and an
        ' empty list yields zero Counter elements.
        ReturnXML &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (trackCnt.TrackCounter.TotalCounterList.Count - 1)
            With trackCnt.TrackCounter.TotalCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</TotalCounterList>"
        'コピージョブ数
        ReturnXML &= "<CopyCounterList>"
        ReturnXML &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (trackCnt.TrackCounter.CopyCounterList.Count - 1)
            With trackCnt.TrackCounter.CopyCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</CopyCounterList>"
        'プリントジョブ数
        ReturnXML &= "<PrintCounterList>"
        ReturnXML &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (trackCnt.TrackCounter.PrintCounterList.Count - 1)
            With trackCnt.TrackCounter.PrintCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</PrintCounterList>"
        'スキャン/ファックスジョブ数
        ReturnXML &= "<ScanFaxCounterList>"
        ReturnXML &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For ii As Integer = 0 To (trackCnt.TrackCounter.ScanFaxCounterList.Count - 1)
            With trackCnt.TrackCounter.ScanFaxCounterList(ii)
                ReturnXML &= "<Counter>"
                ReturnXML &= "<Type>" & .CounterType & "</Type>"
                ReturnXML &= "<Count>" & .Count.ToString & "</Count>"
                ReturnXML &= "</Counter>"
            End With
        Next
        ReturnXML &= "</ScanFaxCounterList>"
        ReturnXML &= "</TrackCounter>"

        Return ReturnXML

    End Function

#End Region

End Class

End Namespace
