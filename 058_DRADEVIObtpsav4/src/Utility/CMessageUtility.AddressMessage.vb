' Converts between device XML messages and the user, track, address-book and counter objects.
' SetUserInfo and SetTrackInfo deserialize incoming XML with XmlSerializer into the ByRef object
' and mark it Registered. SetTrackInfo also passes the function limits through
' ConvertTrackFunction. The address methods work in the other direction: they serialize a CAbbr or
' CGroupAbbr with CXmlSerializeUtility.GetSerializedXml, patch the resulting text with fixed
' string replacements, and return an empty string on any failure. The counter methods build
' AuthCounter and TrackCounter XML by concatenation, with one ArraySize-prefixed block per counter
' list; none of the methods reads or writes class fields.
Option Strict Off
Option Explicit On
Imports System.Text.RegularExpressions
Imports System.Xml
Imports System.Security.Cryptography.X509Certificates

Namespace Utility
    Partial Public Class CMessageUtility
#Region "IAuthInfoSetting"

        ''' <summary>
        ''' 認証ユーザ情報からユーザ情報にコンバート
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="UserInfo">変換対象のインスタンス</param>
        ''' <returns>処理成否</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As DataObjectV66.Device.UserAuth.CUserInfo) As Boolean
            'xmlからの値取得用変数の初期化
            Dim userAuthXml As Object = Nothing
            ' The serializer is built for CAuthUserSetting with that type's default root, so
            ' xmlMessage must use that root element. A malformed or mismatched document makes
            ' Deserialize throw, and because there is no Try the exception reaches the caller with
            ' UserInfo not yet touched.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting))
            userAuthXml = serializer.Deserialize(New System.IO.StringReader(xmlMessage))

            ' The False branch is reached only when Deserialize yields Nothing; parse errors throw
            ' instead of arriving here.
            If (Not userAuthXml Is Nothing) Then
                '内部変数への格納
                UserInfo.AuthUserSetting = DirectCast(userAuthXml, DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting)
                ' Every successful load sets EditFlag to Registered, overwriting whatever flag the
                ' instance carried before.
                UserInfo.EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                If UserInfo.AuthUserSetting.UserName Is Nothing = False Then
                    UserInfo.AuthUserSetting.UserName.Trim().Equals("")
                End If
                'パスワードがnullの場合は空文字
                If UserInfo.AuthUserSetting.Password Is Nothing = True Then
                    ' A Password element that is absent deserializes as Nothing, so it is replaced
                    ' with an empty string and callers never see Nothing here.
                    UserInfo.AuthUserSetting.Password = ""
                End If
                Return True
            Else
                'xmlの格納を失敗した場合はfalseを返す
                Return False
            End If
        End Function

        ''' <summary>
        ''' トラック情報から将来対応させた機能制限情報を削除
        ''' </summary>
        ''' <param name="xmlMessage"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <param name="TrackInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As DataObjectV66.Device.UserAuth.CTrackInfo) As Boolean
            'function制限をデフォルトに初期化
            TrackInfo.TrackSetting.FunctionLimit.SetDefault()
            ' The root is overridden to "Track", so the message must have a Track root element
            ' instead of the class's default root name. SetDefault above acts on the instance's
            ' current TrackSetting, which the assignment below replaces. If Deserialize throws,
            ' that reset remains on the caller's object and the exception propagates.
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV66.Device.UserAuth.Parameter.CTrackSetting), New System.Xml.Serialization.XmlRootAttribute("Track"))
            Dim XmlTrackInfo As Object = serializer.Deserialize(New System.IO.StringReader(xmlMessage))
            If Not XmlTrackInfo Is Nothing Then
                ' The deserialized object replaces TrackSetting as a whole, so its FunctionLimit
                ' is the one from the message, not the defaulted one.
                TrackInfo.TrackSetting = DirectCast(XmlTrackInfo, DataObjectV66.Device.UserAuth.Parameter.CTrackSetting)
                TrackInfo.EditFlag = DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                With TrackInfo.TrackSetting
                    ' The freshly deserialized limits are normalised before success is reported.
                    ConvertTrackFunction(.FunctionLimit)
                End With
                Return True
            Else
                ' Reached only when Deserialize yields Nothing; TrackInfo then keeps its old
                ' TrackSetting with defaulted function limits.
                Return False
            End If
        End Function
        ''' <summary>
        ''' Each of the five Enable* values that Boolean.TryParse rejects is moved to its matching
        ''' *2 property and replaced with "True". Accepted values such as "false" stay as they are,
        ''' and their *2 property is left untouched. For example, EnablePrint "Limited" becomes
        ''' EnablePrint2 "Limited" and EnablePrint "True". A Nothing value also fails TryParse,
        ''' which gives *2 = Nothing and a main value of "True".
        ''' </summary>
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV66.Device.UserAuth.Parameter.CFunctionLimit)
            ' buf only receives the parsed value, which is never read; only TryParse's success
            ' flag decides each branch.
            Dim buf As Boolean = False
            With oTarget
                If Boolean.TryParse(.EnablePrint, buf) = False Then
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnablePrintSend, buf) = False Then
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableScan, buf) = False Then
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableCopy, buf) = False Then
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableFaxSend, buf) = False Then
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If
            End With
        End Sub

#End Region

#Region "IAddressSetting"

        '----------------------------------------------------
        ' Method  : Function GetAbbrMessage(ByVal target As DataObjectV66.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
        ' Param   : target is CAbbr
        '----------------------------------------------------
        Public Shared Function GetAbbrMessage(ByVal target As DataObjectV66.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
            ' Any exception raised during serialization is swallowed and reported as an empty
            ' string, so callers must treat "" as failure.
            Try
                Dim strMessage As String

                strMessage = CXmlSerializeUtility.GetSerializedXml( _
                        target, _
                        GetType(DataObjectV66.Device.Address.CAbbr), _
                        MessageNamespace)

                Return strMessage
            Catch ex As Exception
                Return ""
            Finally
            End Try
        End Function

        '----------------------------------------------------
        ' Method  : Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV66.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
        ' Param   : abbr is CAbbr
        '----------------------------------------------------
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV66.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
            ' The Copy is taken outside the Try, so a Nothing abbr raises to the caller instead of
            ' producing an empty string. Below, fields are cleared on target while the kept values
            ' are read back from abbr.
            Dim target As DataObjectV66.Device.Address.CAbbr = abbr.Copy()

            Try
                Dim strMessage As String

                'OperationID        ＨＭ‐０９
                'OperationName      アドレス追加
                'RevisionNumber     Rev.112

                'アドレス帳追加の場合
                '① Address情報
                '　Abbr
                '　　Abbr_1
                '　　　AbbrNo : NULLセット

                '② SendConfiguration情報
                '　SendConfiguration
                '　　AddressInfo
                '　　　AbbrNo : NULLセット
                '　　　***
                '　　　送り先のモードの1つ分のみセット 受け取ったMessageをセット

                '③ FaxConfigration情報
                '　Faxonfiguration
                '　　***
                '　　　モードの1つ分のみセット 受け取ったMessageをセット

                '④ EnableCommunicationSetting
                '　　null

                target.SendConfiguration.AddressInfo.AbbrNo = Nothing

                ' Every send mode is cleared first so that only the mode picked by SendMode in the
                ' Select below is serialized, giving one destination type per message.
                target.SendConfiguration.AddressInfo.BoxMode = Nothing
                target.SendConfiguration.AddressInfo.EmailMode = Nothing
                target.SendConfiguration.AddressInfo.FaxMode = Nothing
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing
                target.SendConfiguration.AddressInfo.SmbMode = Nothing
                target.SendConfiguration.AddressInfo.SmimeData = Nothing
                target.SendConfiguration.AddressInfo.WebDavMode = Nothing

                ' Notification, e-mail info and the communication setting are never restored, so
                ' they are always absent from this message.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                target.EnableCommunicationSetting = Nothing

                ' The FaxConfiguration sub-modes are likewise cleared, and only the Ifax, Fax,
                ' SipFax and IPAddressFax cases refill any of them.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing

                ' Matching uses exact, case-sensitive strings. A SendMode that is unrecognised or
                ' Nothing leaves every mode cleared, so the address is serialized without any
                ' destination mode.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"             'Email
                        target.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"             'Smb
                        target.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode

                    Case "Box"             'Box
                        target.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode

                    Case "Ifax"             'Ifax
                        target.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' Fax-side settings are filled only when abbr has a FaxConfiguration with
                        ' an IfaxMode. In that case FaxCommonMode is copied too; otherwise both
                        ' stay Nothing.
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                                target.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                                If target.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                    ' The capability flag is forced to True on the copied IfaxMode
                                    ' whenever a Capability object exists.
                                    target.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                                End If
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If

                    Case "Fax"             'Fax
                        target.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When IsAutoInfo is set, the explicit CommLine value is dropped so that
                        ' only the automatic setting goes out.
                        If target.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            target.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If

                    Case "Ftp"             'Ftp
                        target.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' A port of "0" is rewritten to "1" before sending, and any other text
                        ' passes through unchanged. For example, "0" serializes as 1 and "21"
                        ' stays 21.
                        If target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If

                    Case "WebDav"             ' WebDav
                        target.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode

                    Case "SipFax"             '　SipFax
                        target.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        ' NetworkFaxMode and FaxCommonMode are copied independently, each only
                        ' when abbr has it, so either can remain Nothing.
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If

                    Case "IPAddressFax"             '　IPAddressFax
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' Same port rule as FTP: "0" becomes "1", and every other value is kept.
                        If target.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            target.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If

                End Select

                ' An InOutSide block whose Enable is exactly the empty string is removed. A
                ' Nothing Enable does not satisfy String.Empty.Equals, so in that case the block
                ' is kept.
                If target.FaxConfiguration IsNot Nothing Then
                    If target.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                        If target.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing Then
                            If String.Empty.Equals(target.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                                target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                            End If
                        End If
                    End If
                End If

                With target.SendConfiguration.AddressInfo
                    ' With ImageType "Icon" the photo payload is dropped, while ImageType and
                    ' IconID stay. With "Photo" all four image fields are cleared, so no image
                    ' information is sent. Any other ImageType leaves them untouched.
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


                ' Serialization happens only after all the object edits above, so the cleared
                ' members are absent from the text.
                strMessage = CXmlSerializeUtility.GetSerializedXml( _
                        target, _
                        GetType(DataObjectV66.Device.Address.CAbbr), _
                        MessageNamespace)

                ' The later edits work on literal text, so they depend on the serializer writing
                ' these elements self-closed and without attributes.
                strMessage = strMessage.Replace("<CertificationData />", "")
                ' When an empty CertSize element appears in the message, delTag is called with
                ' "SmimeSetting" before the text is returned.
                If strMessage.IndexOf("<CertSize />") > 0 Then
                    strMessage = delTag(strMessage, "SmimeSetting")
                End If
                strMessage = strMessage.Replace("<NumberOfOriginal />", "")

                Return strMessage
            Catch ex As Exception
                ' Any failure during editing or serialization returns an empty string. One example
                ' is the Fax case meeting a Nothing FaxConfiguration in abbr.
                Return ""
            Finally
            End Try
        End Function


        '----------------------------------------------------
        ' Method  : Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV66.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
        ' Param   : GroupAbbr is CGroupAbbr
        '----------------------------------------------------
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV66.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
            ' The copy is made outside the Try, so a Nothing GroupAbbr raises to the caller
            ' instead of returning "".
            Dim _GroupAbbr As DataObjectV66.Device.Address.CGroupAbbr = GroupAbbr.Copy()

            Try
                Dim strMessage As String

                strMessage = CXmlSerializeUtility.GetSerializedXml( _
                        _GroupAbbr, _
                        GetType(DataObjectV66.Device.Address.CGroupAbbr), _
                        MessageNamespace)

                ' The serialized text is reparsed so that its members can be counted; a LoadXml
                ' failure lands in the outer Catch and returns "".
                Dim xmlDoc As New XmlDocument
                xmlDoc.LoadXml(strMessage)
                Dim xmlNamespace As New XmlNamespaceManager(xmlDoc.NameTable)
                xmlNamespace.AddNamespace("m", MessageNamespace)

                ' Errors in this block are swallowed. If no GroupAbbr node exists,
                ' SelectSingleNode returns Nothing and strMessage keeps the text serialized above,
                ' without ArraySize, and the replacements below still run on it. The XPath queries
                ' use unprefixed names, so they match only elements with no namespace.
                Try
                    ' Count
                    Dim xmlNodes As XmlNodeList = xmlDoc.SelectNodes("//AbbrNo")
                    ' ArraySize holds the number of AbbrNo elements anywhere in the document and
                    ' is inserted as the first child of the first AbbrNo's parent. For example,
                    ' three members give <ArraySize>3</ArraySize> at the top of that parent.
                    If xmlNodes.Count > 0 Then
                        Dim xmlNodeForCnt As XmlNode = xmlNodes(0).ParentNode
                        Dim xmlElementForCnt As XmlElement = xmlDoc.CreateElement("ArraySize")
                        xmlElementForCnt.InnerText = xmlNodes.Count.ToString()
                        ' The InnerXml taken next strips the GroupAbbr wrapper and carries the
                        ' inserted ArraySize into the message text.
                        xmlNodeForCnt.InsertBefore(xmlElementForCnt, xmlNodeForCnt.FirstChild)
                    End If

                    ' Remove Group Abbr
                    strMessage = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
                Catch ex1 As Exception
                End Try

                ' fix send group and Mode is Monochrome
                strMessage = strMessage.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                ' These replacements apply to whichever text came out of the inner Try: an empty
                ' SendGroup becomes Scan, and a Model of Monochrome becomes Color.
                strMessage = strMessage.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")

                ' An empty IconID element is filled with the fixed value 8193.
                strMessage = strMessage.Replace("<IconID />", "<IconID>8193</IconID>")
                ' remove GroupAbbr Node
                strMessage = strMessage.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                ' These removals matter when the inner step fell back to the full serialized text.
                ' They match only two exact opening tags with fixed namespace declarations, so any
                ' other attribute form stays in place.
                strMessage = strMessage.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                strMessage = strMessage.Replace("</GroupAbbr>", "")
                Return strMessage
            Catch ex As Exception
                ' A failure in serialization, parsing or the replacements yields an empty string.
                Return ""
            Finally
            End Try
        End Function

#End Region


#Region "ICounterSetting"

        ''' <summary>
        ''' ユーザカウンタ情報を返す
        ''' </summary>
        ''' <param name="userCnt">ユーザカウンタ情報インスタンス</param>
        ''' <returns>ユーザカウンタ文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserCounter(ByVal userCnt As DataObjectV66.Device.UserAuth.CUserInfo) As String

            ' The message is built by concatenation with no Try, so a Nothing AuthUserSetting,
            ' AuthCounter or counter list throws to the caller.
            Dim message As String = ""

            'AuthCounter
            message = "<AuthCounter>"
            message &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            ' UserType is always the literal User, whatever the user.
            message &= "<UserType>User</UserType>"

            'TotalCounterList
            message &= "<TotalCounterList>"
            ' Each list opens with an ArraySize equal to its Count, followed by one Counter per
            ' entry in list order. An empty list gives <ArraySize>0</ArraySize> and no Counter
            ' elements. For example, two entries give ArraySize 2 followed by two Counter blocks,
            ' each holding Type then Count.
            message &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.TotalCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                ' Setting typeCounter to Nothing only drops the local reference; the list entry
                ' itself is unaffected.
                typeCounter = Nothing
            Next
            message &= "</TotalCounterList>"

            'TotalCounterData
            message &= "<TotalCounterData>"
            ' TotalCounterData is a single block holding the two rates, not a list, so it has no
            ' ArraySize.
            message &= "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            message &= "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            message &= "</TotalCounterData>"

            'CopyCounterList
            message &= "<CopyCounterList>"
            ' Same ArraySize-then-Counter layout as the total list, applied to the copy counters.
            message &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.CopyCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</CopyCounterList>"

            'PrintCounterList
            message &= "<PrintCounterList>"
            message &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.PrintCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</PrintCounterList>"

            'ScanFaxCounterList
            message &= "<ScanFaxCounterList>"
            ' Scan and fax counters share one list, written in the same layout.
            message &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</ScanFaxCounterList>"

            'OtherCounterList
            message &= "<OtherCounterList>"
            ' OtherCounterList closes the set; the order written here is total list, total data,
            ' copy, print, scan/fax, then other.
            message &= "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.OtherCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</OtherCounterList>"

            'AuthCounterの終了タグ
            message &= "</AuthCounter>"

            ' The returned text is a bare AuthCounter element with no XML declaration or
            ' namespace.
            Return message
        End Function

        ''' <summary>
        ''' トラックカウンタ情報を返す
        ''' </summary>
        ''' <param name="trackCnt">トラックカウンタ情報インスタンス</param>
        ''' <returns>XMLメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackCounter(ByVal trackCnt As DataObjectV66.Device.UserAuth.CTrackInfo) As String

            ' This follows the same layout as GetUserCounter but reads TrackCounter and writes
            ' TrackID where AuthNo was. Its final list is OtherTrackCounterList instead of
            ' OtherCounterList, and a Nothing member also throws to the caller here.
            Dim message As String = ""

            'TrackCounter
            message = "<TrackCounter>"
            message &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            ' TrackType is always written as Private, whatever the track.
            message &= "<TrackType>Private</TrackType>"

            'TotalCounterList
            message &= "<TotalCounterList>"
            ' ArraySize equals the list's Count, and the loop then writes one Counter per entry in
            ' order. An empty list yields ArraySize 0 with no Counter elements.
            message &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.TotalCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</TotalCounterList>"

            'TotalCounterData
            message &= "<TotalCounterData>"
            ' As in the user counter, the two rates are written directly inside TotalCounterData
            ' without any ArraySize.
            message &= "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            message &= "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            message &= "</TotalCounterData>"

            'CopyCounterList
            message &= "<CopyCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.CopyCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</CopyCounterList>"

            'PrintCounterList
            message &= "<PrintCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.PrintCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</PrintCounterList>"

            'ScanFaxCounterList
            message &= "<ScanFaxCounterList>"
            message &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</ScanFaxCounterList>"

            'OtherTrackCounterList
            message &= "<OtherTrackCounterList>"
            ' The last list uses its own element name, OtherTrackCounterList, but follows the same
            ' ArraySize-then-Counter pattern.
            message &= "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString() & "</ArraySize>"
            For i As Integer = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
                Dim typeCounter As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.OtherTrackCounterList(i)
                message &= "<Counter>"
                message &= "<Type>" & typeCounter.CounterType & "</Type>"
                message &= "<Count>" & typeCounter.Count & "</Count>"
                message &= "</Counter>"
                typeCounter = Nothing
            Next
            message &= "</OtherTrackCounterList>"

            'TrackCounterの終了タグ
            message &= "</TrackCounter>"

            ' The returned text is a bare TrackCounter element with no declaration or namespace.
            Return message
        End Function

#End Region

    End Class
End Namespace
