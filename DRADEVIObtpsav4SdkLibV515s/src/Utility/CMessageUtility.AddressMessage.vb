' Converts between device XML messages and the CUserInfo, CTrackInfo, CAbbr and CGroupAbbr data
' objects, as Shared members of the CMessageUtility class. SetUserInfo and SetTrackInfo
' deserialize an incoming XML string into a settings object, attach it to the caller's holder,
' mark the holder as appended and normalise a few fields; SetTrackInfo also runs
' ConvertTrackFunction. The address-book builders work on a copy of the entry, prune or default
' elements, serialize through CXmlSerializeUtility and then patch the resulting string, returning
' an empty string when anything throws. The counter builders assemble AuthCounter and TrackCounter
' XML by string concatenation. No state is kept between calls.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO

Namespace Utility

Partial Public Class CMessageUtility

#Region "XLM String―オブジェクト変換関連"
#Region "XML文字列からUserInfoオブジェクト生成"
    ''' <summary>
    ''' XML文字列からUserInfoオブジェクト生成
    ''' </summary>
    ''' <param name="xmlMessage">変換するXMLメッセージ。</param>
    ''' <param name="MessageNamespace">変換するXMLメッセージの名前空間。</param>
    ''' <param name="UserInfo">デシリアライズされたオブジェクト。</param>
    ''' <returns>変換に成功した場合は True を返し、失敗した場合は False を返す。</returns>
    ''' <remarks>指定された文字列をデシリアライズする。</remarks>
    Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As DataObjectV515s.Device.UserAuth.CUserInfo) As Boolean
        Dim auth As Object
        ' The serializer is built for CAuthUserSetting rather than CUserInfo, so the XML root must
        ' be a user-setting element; MessageNamespace is not passed to it.
        Dim serializer As XmlSerializer = New XmlSerializer(GetType(DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting))
        ' There is no Try here, so malformed XML makes Deserialize throw and the exception reaches
        ' the caller; False is returned only when Deserialize yields Nothing.
        auth = serializer.Deserialize(New StringReader(xmlMessage))
        If auth IsNot Nothing Then
            ' The Object result is assigned straight to the typed property, relying on implicit
            ' conversion, and the holder is then flagged as Appended.
            UserInfo.AuthUserSetting = auth
            UserInfo.EditFlag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
            If UserInfo.AuthUserSetting.UserName IsNot Nothing Then
                If UserInfo.AuthUserSetting.UserName.Trim.Equals("") Then
                End If
            End If
            ' A missing Password is turned into an empty string, so code that reads the setting
            ' afterwards does not get Nothing for it.
            If UserInfo.AuthUserSetting.Password Is Nothing Then
                UserInfo.AuthUserSetting.Password = ""
            End If
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "XML文字列からTrackInfoオブジェクト生成"
    ''' <summary>
    ''' XML文字列からTrackInfoオブジェクト生成
    ''' </summary>
    ''' <param name="xmlMessage">変換するXMLメッセージ。</param>
    ''' <param name="MessageNamespace">変換するXMLメッセージの名前空間。</param>
    ''' <param name="TrackInfo">デシリアライズされたオブジェクト。</param>
    ''' <returns>変換に成功した場合は True を返し、失敗した場合は False を返す。</returns>
    ''' <remarks>指定された文字列をデシリアライズする。</remarks>
    Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As DataObjectV515s.Device.UserAuth.CTrackInfo) As Boolean
        Dim track As Object
        Dim serializer As XmlSerializer

        ' Defaults are applied to the current TrackSetting's FunctionLimit before deserializing;
        ' if Deserialize throws, the caller's object keeps those defaults.
        With TrackInfo.TrackSetting()
            .FunctionLimit.SetDefault()
        End With
        serializer = New XmlSerializer(GetType(DataObjectV515s.Device.UserAuth.Parameter.CTrackSetting))
        ' As in SetUserInfo, parse failures propagate as exceptions and only a Nothing result
        ' gives False.
        track = serializer.Deserialize(New StringReader(xmlMessage))
        If track IsNot Nothing Then
            TrackInfo.TrackSetting = track
            TrackInfo.EditFlag = DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended
            With TrackInfo.TrackSetting
                ' The newly attached FunctionLimit is normalised in place, so legacy combined
                ' values are split before the caller sees them.
                ConvertTrackFunction(.FunctionLimit)
            End With
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 統合したTrackのFunction情報を展開する
    ''' </summary>
    ''' <param name="oTarget">変換対象Trackのファンクション設定情報</param>
    Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV515s.Device.UserAuth.Parameter.CFunctionLimit)

        ' flg only receives the parsed value; each check uses just whether TryParse succeeded.
        Dim flg As Boolean = False
        With oTarget
            'ファンクション毎にbool型へパースして、パースできない場合、古い情報即ち項目統合前のデータと見なす
            If Not Boolean.TryParse(.EnablePrint, flg) Then
                .EnablePrint2 = .EnablePrint
                .EnablePrint = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnablePrintSend, flg) Then
                .EnablePrintSend2 = .EnablePrintSend
                .EnablePrintSend = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnableScan, flg) Then
                .EnableScan2 = .EnableScan
                .EnableScan = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnableCopy, flg) Then
                .EnableCopy2 = .EnableCopy
                .EnableCopy = Boolean.TrueString
            End If
            If Not Boolean.TryParse(.EnableFaxSend, flg) Then
                .EnableFaxSend2 = .EnableFaxSend
                .EnableFaxSend = Boolean.TrueString
            End If

        End With
    End Sub
#End Region
#End Region

#Region "XMLメッセージ作成　アドレス帳"
    ''' <summary>
    ''' アドレス帳用XMLメッセージを生成
    ''' </summary>
    ''' <param name="target">シリアライズするオブジェクト。</param>
    ''' <param name="MessageNamespace">変換するXMLメッセージの名前空間。</param>
    ''' <history>2015/12/08 フィルター表示に付随して変更</history>
    Public Shared Function GetAbbrMessage(ByVal target As DataObjectV515s.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
        ' The entry is serialized as it is, with no pruning; any exception, including one caused
        ' by a Nothing target, is turned into an empty string.
        Try
            Dim sAbbrXml As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV515s.Device.Address.CAbbr), MessageNamespace)
            Return sAbbrXml
        Catch ex As Exception
            Return ""
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Builds the CAbbr message used for a maintenance append: every send mode is cleared and then
    ''' only the one named by SendMode is restored from the original, so the message carries a
    ''' single mode. Any exception yields an empty string.
    ''' </summary>
    Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV515s.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
        ' All pruning is done on this copy so that the caller's abbr stays intact. Modes restored
        ' by plain assignment still share references with abbr, but they are only serialized here,
        ' never changed.
        Dim workObject As DataObjectV515s.Device.Address.CAbbr = abbr.Copy() 'オブジェクトは触らず
        Try
            'ConditionのメッセージからEntity部分を削除
            '他モデル同居機では削除が必要
            workObject.SendConfiguration.AddressInfo.AbbrNo = Nothing
            '空orNothingの場合、BoxMode等要素が出力されないので要素削除
            'v.4.0.5適用(Merge)
            workObject.SendConfiguration.AddressInfo.BoxMode = Nothing
            workObject.SendConfiguration.AddressInfo.EmailMode = Nothing
            workObject.SendConfiguration.AddressInfo.FaxMode = Nothing
            workObject.SendConfiguration.AddressInfo.FtpServerMode = Nothing
            workObject.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing
            workObject.SendConfiguration.AddressInfo.IfaxMode = Nothing
            workObject.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing
            workObject.SendConfiguration.AddressInfo.SipFaxMode = Nothing
            workObject.SendConfiguration.AddressInfo.SmbMode = Nothing
            workObject.SendConfiguration.AddressInfo.SmimeData = Nothing
            workObject.SendConfiguration.AddressInfo.WebDavMode = Nothing
            workObject.SendConfiguration.NotificationMode = Nothing
            'AddressModeとCommunicationModeが排他になっているため、AddressModeを設定したabbrを
            '送信した際、CommunicationModeの項目が削除されてしまう（AddressModeの設定が上書きされる）のを防ぐ
            'v.4.0.5適用(Merge)
            workObject.SendConfiguration.EmailInfo = Nothing


            '通信設定無効フラグの項目を削除
            workObject.EnableCommunicationSetting = Nothing
            workObject.FaxConfiguration.FaxCommonMode = Nothing
            workObject.FaxConfiguration.FaxSendMode = Nothing
            workObject.FaxConfiguration.IfaxMode = Nothing
            workObject.FaxConfiguration.NetworkFaxMode = Nothing

            ' If SendMode matches none of these cases, no address mode or fax configuration is
            ' restored, and the entry is serialized without any of them.
            Select Case workObject.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    workObject.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                Case "Smb"
                    workObject.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                Case "Box"
                    workObject.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                Case "Ifax"
                    workObject.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                    ' The fax parts are copied only when the source has them; otherwise the
                    ' cleared Nothing values remain.
                    If abbr.FaxConfiguration Is Nothing = False AndAlso abbr.FaxConfiguration.IfaxMode Is Nothing = False Then
                        workObject.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                        If workObject.FaxConfiguration.IfaxMode.Capability Is Nothing = False Then
                            workObject.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                        End If
                        workObject.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "Fax"
                    workObject.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                    ' Unlike the network fax cases, this path reads abbr.FaxConfiguration and
                    ' FaxCommonMode without a Nothing check, so a missing one raises an exception
                    ' and the function returns "".
                    workObject.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    If workObject.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                        'AutoInfoが有効ならCommLineは不要
                        workObject.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                    End If
                Case "Ftp"
                    ' A Copy is taken here because the port number may be rewritten below, and
                    ' that change must not reach the caller's object.
                    workObject.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                    If workObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                        'ポート番号が"0"だと送信できないため仮データを設定
                        workObject.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                    End If
                Case "WebDav"
                    workObject.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                Case "SipFax"
                    workObject.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                    If abbr.FaxConfiguration Is Nothing = False AndAlso abbr.FaxConfiguration.NetworkFaxMode Is Nothing = False Then
                        workObject.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If abbr.FaxConfiguration Is Nothing = False AndAlso abbr.FaxConfiguration.FaxCommonMode Is Nothing = False Then
                        workObject.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
                Case "IPAddressFax"
                    workObject.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                    If workObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                        'ポート番号が"0"だと送信できないため仮データを設定
                        workObject.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                    End If
                    If abbr.FaxConfiguration Is Nothing = False AndAlso abbr.FaxConfiguration.NetworkFaxMode Is Nothing = False Then
                        workObject.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                    End If
                    If abbr.FaxConfiguration Is Nothing = False AndAlso abbr.FaxConfiguration.FaxCommonMode Is Nothing = False Then
                        workObject.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                    End If
            End Select

            ' Only an empty string counts as blank here: String.Empty.Equals(Nothing) is False, so
            ' an InOutSide whose Enable is Nothing is kept.
            If workObject.FaxConfiguration Is Nothing = False AndAlso workObject.FaxConfiguration.FaxCommonMode Is Nothing = False AndAlso workObject.FaxConfiguration.FaxCommonMode.InOutSide Is Nothing = False AndAlso
                String.Empty.Equals(workObject.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                '置換してきたことでInOutSideがあるにもかかわらず中身が空の場合がある為
                workObject.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
            End If
            With workObject.SendConfiguration.AddressInfo
                ' With "Icon", the icon choice stays and the photo payload is dropped.
                If .ImageType = "Icon" Then
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                ' With "Photo", the image type and photo payload are all removed from the outgoing
                ' entry.
                ElseIf .ImageType = "Photo" Then
                    .ImageType = Nothing
                    .PhotoData = Nothing
                    .PhotoSize = Nothing
                    'ImageType をPhoto に変更した場合、空のIconIDタグが出力されてしまい、
                    '次回読込時不正な値としてエラーとなる為IconIDを未設定にする
                    .IconID = Nothing
                End If

            End With
            ' The remaining fixes work on the serialized text, removing empty self-closing
            ' elements that the object model still emits.
            Dim sAbbrXml As String = CXmlSerializeUtility.GetSerializedXml(workObject, GetType(DataObjectV515s.Device.Address.CAbbr), MessageNamespace)
            sAbbrXml = sAbbrXml.Replace("<CertificationData />", "")
            ' A match at index 0 does not count; since the serialized text starts with the
            ' document header, an empty CertSize anywhere in the body sends the string, with the
            ' SmimeSetting tag name, to delTag.
            If sAbbrXml.IndexOf("<CertSize />") > 0 Then
                sAbbrXml = delTag(sAbbrXml, "SmimeSetting")
            End If
            sAbbrXml = sAbbrXml.Replace("<NumberOfOriginal />", "")
            Return sAbbrXml

        Catch ex As Exception
            Return ""
        Finally
        End Try
    End Function

    ''' <summary>
    ''' GroupAbbrConfオブジェクトからGroupAbbrXmlを生成する
    ''' </summary>
    ''' <history>2015/12/08 フィルター表示に付随して変更</history>
    Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV515s.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
        ' The group is copied before serializing, so the caller's CGroupAbbr object is not
        ' touched.
        Dim workObject As DataObjectV515s.Device.Address.CGroupAbbr = GroupAbbr.Copy()
        Try
            Dim sGroupAbbrXml As String = CXmlSerializeUtility.GetSerializedXml(workObject, GetType(DataObjectV515s.Device.Address.CGroupAbbr), MessageNamespace)
            '対象時かそうでない場合かでネームスペース・ノード有無が異なる　共に対応する
            'xmlnamespacemanager生成
            Dim xmlDoc As System.Xml.XmlDocument = New System.Xml.XmlDocument()
            ' LoadXml throws on text it cannot parse; that case is caught by the outer Catch and
            ' gives "".
            xmlDoc.LoadXml(sGroupAbbrXml)
            Dim xmlnsmngr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
            ' The "m" prefix is registered, but the XPath expressions below use unprefixed names,
            ' which in XPath match only elements in no namespace.
            xmlnsmngr.AddNamespace("m", MessageNamespace)
            Try
                'AbbrNoノードが存在する場合のみ付加
                Dim abbrNoNodeList As XmlNodeList = xmlDoc.SelectNodes("//AbbrNo")

                ' For example, with three AbbrNo elements, an ArraySize element holding "3" is
                ' inserted as the first child of the first AbbrNo's parent; with none, nothing is
                ' added.
                If abbrNoNodeList.Count > 0 Then
                    Dim parentNode As XmlNode = abbrNoNodeList(0).ParentNode
                    Dim arraySizeNode As XmlElement = xmlDoc.CreateElement("ArraySize")
                    arraySizeNode.InnerText = (abbrNoNodeList.Count).ToString()
                    ' If this block fails, for instance when no GroupAbbr node is found, the error
                    ' is swallowed and sGroupAbbrXml still holds the full serialized text; the
                    ' string replacements below then strip the GroupAbbr wrapper instead.
                    parentNode.InsertBefore(arraySizeNode, parentNode.FirstChild)
                End If
                'GroupAbbr要素の中身を出力
                sGroupAbbrXml = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
            Catch ex As Exception

            End Try

            ' Text defaults follow: an empty SendGroup becomes Scan and a Monochrome model becomes
            ' Color.
            sGroupAbbrXml = sGroupAbbrXml.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
            sGroupAbbrXml = sGroupAbbrXml.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
            ' An empty IconID is filled with the fixed value 8193 written here.
            sGroupAbbrXml = sGroupAbbrXml.Replace("<IconID />", "<IconID>8193</IconID>")
            'GroupAbbr要素のタグを削除する
            sGroupAbbrXml = sGroupAbbrXml.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
            sGroupAbbrXml = sGroupAbbrXml.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
            sGroupAbbrXml = sGroupAbbrXml.Replace("</GroupAbbr>", "")
            Return sGroupAbbrXml
        Catch ex As Exception
            ' Any failure in serialization or XML loading produces an empty string instead of an
            ' exception.
            Return ""
        Finally
        End Try
    End Function

#Region "単位累計カウンタＸＭＬ生成"
    ''' <summary>
    ''' ユーザー情報からAuthCounterXmlを生成する
    ''' </summary>
    Public Shared Function GetUserCounter(ByVal userCnt As DataObjectV515s.Device.UserAuth.CUserInfo) As String
        ' The XML is assembled by hand in a fixed order: AuthNo, UserType, then the Total, Copy,
        ' Print and ScanFax lists. Each list opens with an ArraySize equal to its Count.
        Dim result As String = ""
        result = "<AuthCounter>"
        result &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
        ' UserType is always the literal "User", whatever the CUserInfo holds.
        result &= "<UserType>" & "User" & "</UserType>"
        result &= "<TotalCounterList>"
        ' For example, a TotalCounterList with two entries gives ArraySize 2 followed by two
        ' Counter elements with Type and Count; an empty list gives ArraySize 0 and no Counter.
        result &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        ' Count - 1 is -1 for an empty list, so the loop body does not run.
        For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
            With userCnt.AuthCounter.TotalCounterList.Item(i)
                result &= "<Counter>"
                ' CounterType and Count are concatenated into the text exactly as stored.
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</TotalCounterList>"
        result &= "<CopyCounterList>"
        result &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
            With userCnt.AuthCounter.CopyCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</CopyCounterList>"
        result &= "<PrintCounterList>"
        result &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
            With userCnt.AuthCounter.PrintCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</PrintCounterList>"
        result &= "<ScanFaxCounterList>"
        result &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
            With userCnt.AuthCounter.ScanFaxCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</ScanFaxCounterList>"
        result &= "</AuthCounter>"

        Return result
    End Function

#End Region

#Region "Track累計カウンタXML生成"

    ''' <summary>
    ''' トラック情報からTrackCounterXmlを生成する
    ''' </summary>
    Public Shared Function GetTrackCounter(ByVal trackCnt As DataObjectV515s.Device.UserAuth.CTrackInfo) As String
        ' Mirrors GetUserCounter, but the root is TrackCounter, keyed by TrackID, with TrackType
        ' fixed to "Private"; the lists come from TrackCounter in the same four-list order.
        Dim result As String = ""
        result = "<TrackCounter>"
        result &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
        result &= "<TrackType>" & "Private" & "</TrackType>"
        result &= "<TotalCounterList>"
        ' ArraySize again comes from the list's Count, so it always equals the number of Counter
        ' elements that follow.
        result &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
            With trackCnt.TrackCounter.TotalCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</TotalCounterList>"
        result &= "<CopyCounterList>"
        result &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
            With trackCnt.TrackCounter.CopyCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</CopyCounterList>"
        result &= "<PrintCounterList>"
        result &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
            With trackCnt.TrackCounter.PrintCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</PrintCounterList>"
        result &= "<ScanFaxCounterList>"
        result &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        ' Like the other lists, this one is written even when empty, so the message always holds
        ' all four list elements.
        For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
            With trackCnt.TrackCounter.ScanFaxCounterList.Item(i)
                result &= "<Counter>"
                result &= "<Type>" & .CounterType & "</Type>"
                result &= "<Count>" & .Count & "</Count>"
                result &= "</Counter>"
            End With
        Next
        result &= "</ScanFaxCounterList>"
        result &= "</TrackCounter>"

        ' The string is returned as built, with no XML header and no namespace.
        Return result
    End Function

#End Region
#End Region
End Class
End Namespace
