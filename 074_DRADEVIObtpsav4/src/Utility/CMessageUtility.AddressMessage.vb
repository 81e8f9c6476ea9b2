' Converts between device XML messages and the address-book, user-authentication and tracking data
' objects. SetUserInfo and SetTrackInfo deserialize an incoming XML string into a settings object,
' attach it to the caller's info object (passed ByRef) and mark that object Modified; SetTrackInfo
' then normalizes the function-limit flags through ConvertTrackFunction. The three address
' builders serialize through CXmlSerializeUtility.GetSerializedXml and patch the resulting text
' with string replacements; the two that work on a copy also prune it first, and all three return
' an empty string when an exception occurs. The counter builders assemble XML by concatenation,
' writing each counter list as an ArraySize element followed by its Counter entries.
Imports System.Management

Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace Utility
Partial Public Class CMessageUtility


#Region "Auth関連"
    ''' <summary>
    ''' UserInfo設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="UserInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As DataObjectV55.Device.UserAuth.CUserInfo) As Boolean

        ' Holds the raw deserializer result, which is only cast after the null check below.
        Dim Obj As Object
        '★1シリアライザー
        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting))
        '★2デシリアライズ実行
        Dim reader As New System.Xml.XmlTextReader(New System.IO.StringReader(xmlMessage))
        ' With Significant, whitespace that carries no meaning between elements is skipped, and
        ' only significant whitespace is reported to the serializer.
        reader.WhitespaceHandling = System.Xml.WhitespaceHandling.Significant
        reader.Normalization = True
        ' With DTD processing prohibited, a message containing a DTD makes the reader throw an
        ' XmlException, and a Nothing resolver means no external resource is fetched; such
        ' exceptions are not caught here and reach the caller.
        reader.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        reader.XmlResolver = Nothing
        ' Deserialize throws InvalidOperationException when the root element does not match
        ' CAuthUserSetting's XML mapping, so malformed input raises an exception rather than
        ' producing False.
        Obj = ser.Deserialize(reader)

        '★3キャスト
        If Obj IsNot Nothing Then
            ' The existing AuthUserSetting is replaced wholesale by the deserialized object; none
            ' of the previous setting's fields carry over.
            UserInfo.AuthUserSetting = DirectCast(Obj, DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting)
            ' EditFlag is set only on success; a False return leaves both EditFlag and
            ' AuthUserSetting as they were.
            UserInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
            'キーはUserNameとする。
            'Null/EmptyはDBへ保存する際、自動で空("")文字となるのでここで設定しない。
            If UserInfo.AuthUserSetting.UserName IsNot Nothing AndAlso UserInfo.AuthUserSetting.UserName.Trim().Equals("") Then
            End If
            ' A Password element missing from the message deserializes to Nothing; it is
            ' normalized to an empty string so later readers of Password get "" rather than
            ' Nothing.
            If UserInfo.AuthUserSetting.Password Is Nothing Then
                UserInfo.AuthUserSetting.Password = ""
            End If
            ' Reached whenever Deserialize returned an object, whatever UserName contains.
            Return True
        Else
            ' Only a Nothing result from Deserialize leads here; unparsable XML throws before this
            ' point.
            Return False
        End If

    End Function

    ''' <summary>
    ''' TrackInfo設定
    ''' </summary>
    ''' <param name="xmlMessage"></param>
    ''' <param name="MessageNamespace"></param>
    ''' <param name="TrackInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As DataObjectV55.Device.UserAuth.CTrackInfo) As Boolean

        '旧情報引継
        With TrackInfo.TrackSetting
            ' The reset runs on the current TrackSetting before parsing, so its FunctionLimit is
            ' already defaulted even if Deserialize then throws or returns Nothing. On success the
            ' whole TrackSetting object is replaced by the cast below.
            .FunctionLimit.SetDefault()
        End With

        Dim Obj As Object
        '★1シリアライザー
        Dim ser As New System.Xml.Serialization.XmlSerializer(GetType(DataObjectV55.Device.UserAuth.Parameter.CTrackSetting))
        '★2デシリアライズ実行
        Dim reader As New System.Xml.XmlTextReader(New System.IO.StringReader(xmlMessage))
        reader.WhitespaceHandling = System.Xml.WhitespaceHandling.Significant
        reader.Normalization = True
        reader.DtdProcessing = System.Xml.DtdProcessing.Prohibit
        reader.XmlResolver = Nothing
        ' Same reader settings and exception behaviour as in SetUserInfo; a root element that does
        ' not match CTrackSetting's mapping throws InvalidOperationException.
        Obj = ser.Deserialize(reader)

        '★3キャスト
        If Obj IsNot Nothing Then
            ' Replaces the TrackSetting object; the defaulted FunctionLimit set above belongs to
            ' the old object, not to this one.
            TrackInfo.TrackSetting = DirectCast(Obj, DataObjectV55.Device.UserAuth.Parameter.CTrackSetting)
            TrackInfo.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified
            '機能制限内容を変換
            With TrackInfo.TrackSetting
                ' Runs after the replacement, so the freshly deserialized limit strings are the
                ' ones being normalized.
                ConvertTrackFunction(.FunctionLimit)
            End With
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' 機能制限内容変換
    ''' </summary>
    ''' <param name="oTarget"></param>
    ''' <remarks></remarks>
    Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV55.Device.UserAuth.Parameter.CFunctionLimit)
        ' Receives the TryParse output only to satisfy the call; the code uses just the success
        ' flag, never the parsed value.
        Dim vResult As Boolean = False
        ' Each of the five flags follows the same rule: a value that Boolean.TryParse accepts
        ' ("True" or "False", any case, surrounding whitespace allowed) is left as it is, and
        ' anything else is moved to the matching ...2 field while the flag itself becomes
        ' Boolean.TrueString.
        With oTarget
            'Print
            If Not Boolean.TryParse(.EnablePrint, vResult) Then
                ' Example: EnablePrint "Limit" gives EnablePrint2 = "Limit" and EnablePrint =
                ' "True"; EnablePrint "false" leaves both fields untouched; EnablePrint Nothing
                ' also fails TryParse, so EnablePrint2 becomes Nothing and EnablePrint becomes
                ' "True".
                .EnablePrint2 = .EnablePrint
                .EnablePrint = Boolean.TrueString
            End If
            'Print/Send
            If Not Boolean.TryParse(.EnablePrintSend, vResult) Then
                .EnablePrintSend2 = .EnablePrintSend
                .EnablePrintSend = Boolean.TrueString
            End If
            'Scan
            If Not Boolean.TryParse(.EnableScan, vResult) Then
                .EnableScan2 = .EnableScan
                .EnableScan = Boolean.TrueString
            End If
            'Copy
            If Not Boolean.TryParse(.EnableCopy, vResult) Then
                .EnableCopy2 = .EnableCopy
                .EnableCopy = Boolean.TrueString
            End If
            'Fax
            If Not Boolean.TryParse(.EnableFaxSend, vResult) Then
                .EnableFaxSend2 = .EnableFaxSend
                .EnableFaxSend = Boolean.TrueString
            End If

        End With
    End Sub


#End Region

#Region "アドレス管理関連"
    ''' <summary>
    ''' CAbbrをXMLに変換
    ''' </summary>
    ''' <param name="target">XMLに変換するCAbbr</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' ※utilityのCXmlSerializeUtility.GetSerializedXmlを呼び出します
    ''' ※Namespaceに含まれる"http://www.dradevio.com/service/OpenAPI-3-3"の部分を直接記述すると不具合が発生します
    ''' </remarks>
    Public Shared Function GetAbbrMessage(ByVal target As DataObjectV55.Device.Address.CAbbr, ByVal MessageNamespace As String) As String

        ' Any exception from serialization is swallowed, so callers must treat an empty string as
        ' failure.
        Try
            'シリアライズする
            Dim XML As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV55.Device.Address.CAbbr), MessageNamespace)

            'Return
            Return XML
        Catch ex As Exception
            ' An empty string is the only failure signal; no exception leaves this method.
            Return ("")
        End Try

    End Function

    ''' <summary>
    ''' アドレス情報成型処理
    ''' TCR追記用
    ''' </summary>
    ''' <param name="abbr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV55.Device.Address.CAbbr, ByVal MessageNamespace As String) As String

        'コピー
        Dim obj As DataObjectV55.Device.Address.CAbbr = abbr.Copy

        ' Everything below runs inside the Try, so a NullReferenceException from a missing
        ' SendConfiguration, FaxConfiguration or mode object, or a serialization error, yields an
        ' empty string.
        Try
            'コピーした宛先情報を加工
            With obj

                'アドレスモードの一旦初期化
                .SendConfiguration.AddressInfo.AbbrNo = Nothing
                ' Every address mode and fax sub-configuration is cleared so that only the mode
                ' matching SendMode is refilled below; AbbrNo, GroupAbbrNo, SmimeData,
                ' NotificationMode, EmailInfo and EnableCommunicationSetting are cleared and never
                ' restored.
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
                '通知モード一旦削除
                .SendConfiguration.NotificationMode = Nothing
                .SendConfiguration.EmailInfo = Nothing
                .EnableCommunicationSetting = Nothing
                .FaxConfiguration.FaxCommonMode = Nothing
                .FaxConfiguration.FaxSendMode = Nothing
                .FaxConfiguration.IfaxMode = Nothing
                .FaxConfiguration.NetworkFaxMode = Nothing


                ' A SendMode that matches none of the cases, including Nothing, leaves every mode
                ' and fax sub-configuration cleared in the output.
                Select Case .SendConfiguration.AddressInfo.SendMode

                    Case "Email"
                        .SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode

                    Case "Smb"
                        .SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode

                    Case "Box"
                        .SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode

                    Case "Ifax"
                        .SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' The Ifax fax settings are copied only when the source has them;
                        ' otherwise the output carries IfaxMode without any fax configuration.
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                            .FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy
                            If .FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                '必須パラメータのため設定
                                .FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                            End If
                            ' This reads abbr.FaxConfiguration.FaxCommonMode without its own null
                            ' check; if that is Nothing, the exception is caught and the method
                            ' returns "".
                            .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                    Case "Fax"
                        .SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' Unlike the Ifax and network-fax branches, the Fax branch copies
                        ' FaxCommonMode without checking that it exists.
                        .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When the line is chosen automatically, the explicit CommLine value is
                        ' removed so only the automatic setting is sent.
                        If .FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            .FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If

                    Case "Ftp"
                        .SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode
                        ' The port is compared as a string, so exactly "0" becomes "1" and values
                        ' such as "21" pass unchanged.
                        If .SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            '必須パラメータ
                            .SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If

                    Case "WebDav"
                        .SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode

                    Case "SipFax"
                        .SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        ' The SipFax and IPAddressFax branches copy NetworkFaxMode and
                        ' FaxCommonMode independently, each only when the source has it.
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            .FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy
                        End If

                    Case "IPAddressFax"
                        .SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode
                        ' Same rule as for FTP: a PortNo of exactly "0" is raised to "1".
                        If .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            '必須パラメータ
                            .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                            .FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy
                        End If
                        If abbr.FaxConfiguration IsNot Nothing AndAlso abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                            .FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        End If

                End Select

                ' InOutSide is dropped only when Enable is exactly the empty string; an Enable of
                ' Nothing keeps the element, because String.Empty.Equals(Nothing) is False.
                If .FaxConfiguration IsNot Nothing AndAlso .FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso _
                    .FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing Then
                    If String.Empty.Equals(.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                        .FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                    End If
                End If

                'アイコンorフォト
                With .SendConfiguration.AddressInfo
                    ' For "Icon", IconID is kept and the photo fields are removed; for "Photo",
                    ' ImageType, the photo fields and IconID are all removed; any other ImageType
                    ' leaves these fields as they are.
                    If .ImageType = "Icon" Then
                        '値を入れてはいけないものをkill
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                    ElseIf .ImageType = "Photo" Then
                        '値を入れてはいけないものをKill
                        .ImageType = Nothing
                        .PhotoData = Nothing
                        .PhotoSize = Nothing
                        .IconID = Nothing
                    End If
                End With

            End With

            'シリアライズする
            Dim XML As String = CXmlSerializeUtility.GetSerializedXml(obj, GetType(DataObjectV55.Device.Address.CAbbr), MessageNamespace)
            ' After serialization, empty elements are removed by exact text match on the
            ' serializer's self-closing form.
            XML = XML.Replace("<CertificationData />", "")
            ' An empty CertSize element causes the whole SmimeSetting element to be removed
            ' through delTag, not just the empty tag.
            If XML.IndexOf("<CertSize />") > 0 Then
                XML = delTag(XML, "SmimeSetting")
            End If
            XML = XML.Replace("<NumberOfOriginal />", "")

            'Return
            Return XML
        Catch ex As Exception
            Return ("")
        End Try

    End Function

    ''' <summary>
    ''' CGroupAbbrをXMLに変換
    ''' </summary>
    ''' <param name="GroupAbbr">XMLに変換するCGroupAbbr</param>
    ''' <returns></returns>
    ''' <remarks>
    ''' ※utilityのCXmlSerializeUtility.GetSerializedXmlを呼び出します
    ''' ※Namespaceに含まれる"http://www.dradevio.com/service/OpenAPI-3-3"の部分を直接記述すると不具合が発生します
    ''' </remarks>
    Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV55.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String

        'コピー
        Dim obj As DataObjectV55.Device.Address.CGroupAbbr = GroupAbbr.Copy

        ' The outer Try returns "" when serialization or LoadXml fails; the inner Try below only
        ' guards the ArraySize step and the wrapper extraction.
        Dim XML As String
        Dim xmlDoc As System.Xml.XmlDocument
        Dim nameSpaceManager As System.Xml.XmlNamespaceManager
        Try
            'シリアライズする
            XML = CXmlSerializeUtility.GetSerializedXml(obj, GetType(DataObjectV55.Device.Address.CGroupAbbr), MessageNamespace)

            'ここから下は、ArraySizeの追加処理
            'XMLオブジェクト生成
            xmlDoc = New System.Xml.XmlDocument
            ' Parsing the serialized text into a DOM is what allows the element to be inserted
            ' below.
            xmlDoc.LoadXml(XML)
            nameSpaceManager = New System.Xml.XmlNamespaceManager(xmlDoc.NameTable)
            nameSpaceManager.AddNamespace("m", MessageNamespace)

            '追加要素作成
            Try
                ' The unprefixed XPath matches only AbbrNo elements that have no namespace.
                ' Example: three such elements give ArraySize 3, inserted as the first child of
                ' the parent of the first match, even if the three elements sit under different
                ' parents.
                Dim nodes As Xml.XmlNodeList = xmlDoc.SelectNodes("//AbbrNo")
                If nodes.Count > 0 Then
                    Dim ParentNode As Xml.XmlNode = nodes(0).ParentNode
                    Dim AddElem As Xml.XmlElement = xmlDoc.CreateElement("ArraySize")
                    AddElem.InnerText = nodes.Count.ToString
                    ParentNode.InsertBefore(AddElem, ParentNode.FirstChild)
                End If
                ' The ArraySize insertion changes only xmlDoc, so it reaches XML only if this
                ' extraction succeeds; if no GroupAbbr element is found, the inner Catch keeps the
                ' original serialized text unchanged.
                XML = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
            Catch ex As Exception
            End Try

            ' These replacements fill in defaults by exact text match: an empty SendGroup becomes
            ' Scan, a Monochrome Model becomes Color, and an empty IconID gets the fixed value
            ' 8193.
            XML = XML.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
            XML = XML.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
            XML = XML.Replace("<IconID />", "<IconID>8193</IconID>")
            ' These remove the GroupAbbr wrapper in case the text still has one, matching a start
            ' tag with either of two fixed namespace declarations plus the end tag.
            XML = XML.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
            XML = XML.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
            XML = XML.Replace("</GroupAbbr>", "")

            'Return
            Return XML
        Catch ex As Exception
            Return ("")
        End Try

    End Function

#End Region

#Region "ユーザーカウンタ取得関連"
    ''' <summary>
    ''' ユーザーカウンター情報XML取得
    ''' </summary>
    ''' <param name="userCnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUserCounter(ByVal userCnt As DataObjectV55.Device.UserAuth.CUserInfo) As String
        ' Values are concatenated as they are, so the AuthNo, CounterType and Count text appears
        ' verbatim in the output.
        Dim xml As String = ""
        Dim i As Integer 'カウンタのIDx
        'カウンター内容
        xml = "<AuthCounter>"
        ' There is no Try here, so a Nothing AuthUserSetting, AuthCounter or counter list throws
        ' NullReferenceException to the caller.
        xml = xml & "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
        xml = xml & "<UserType>User</UserType>"

        'Total Counter List

        xml = xml & "<TotalCounterList>"
        ' ArraySize always precedes the entries and equals the list's Count. Example: two counters
        ' give <ArraySize>2</ArraySize> followed by two Counter elements; an empty list gives
        ' ArraySize 0, and the loop from 0 to -1 does not run.
        xml = xml & "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString & "</ArraySize>"

        For i = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.TotalCounterList(i)

            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"

        Next
        xml = xml & "</TotalCounterList>"

        '▼Copyカウンタ
        xml = xml & "<CopyCounterList>"
        ' The Copy, Print and ScanFax lists repeat the Total pattern, and they are always emitted
        ' in the order Total, Copy, Print, ScanFax.
        xml = xml & "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.CopyCounterList(i)
            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"
        Next
        xml = xml & "</CopyCounterList>"

        '▼Printカウンタ
        xml = xml & "<PrintCounterList>"
        xml = xml & "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.PrintCounterList(i)
            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"
        Next
        xml = xml & "</PrintCounterList>"

        '▼ScanFaxカウンタ
        xml = xml & "<ScanFaxCounterList>"
        xml = xml & "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = userCnt.AuthCounter.ScanFaxCounterList(i)
            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"
        Next
        xml = xml & "</ScanFaxCounterList>"
        ' Closes the root only after all four lists, so the output is one AuthCounter element with
        ' AuthNo, UserType and the four lists in fixed order.
        xml = xml & "</AuthCounter>"

        'Return
        Return xml
    End Function

#End Region

#Region "トラッキングカウンタ取得関連"
    'ユーザーとトラッキング情報に差異がある場合があるため、両者で分離を行います。2008/06/12
    ''' <summary>
    ''' トラッキングカウンター取得
    ''' </summary>
    ''' <param name="trackCnt"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTrackCounter(ByVal trackCnt As DataObjectV55.Device.UserAuth.CTrackInfo) As String
        Dim xml As String = ""
        Dim i As Integer 'カウンタのIDx
        'カウンター内容
        xml = "<TrackCounter>"
        ' Mirrors GetUserCounter, but takes its identifier from TrackSetting.TrackID and writes a
        ' fixed TrackType of Private; a Nothing TrackSetting or TrackCounter throws to the caller.
        xml = xml & "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
        xml = xml & "<TrackType>Private</TrackType>"

        'Total Counter List

        xml = xml & "<TotalCounterList>"
        ' The same ArraySize-then-Counter layout applies: ArraySize equals each list's Count, and
        ' an empty list writes ArraySize 0 with no entries.
        xml = xml & "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString & "</ArraySize>"

        For i = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.TotalCounterList(i)

            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"

        Next
        xml = xml & "</TotalCounterList>"

        '▼Copyカウンタ
        xml = xml & "<CopyCounterList>"
        xml = xml & "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.CopyCounterList(i)
            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"
        Next
        xml = xml & "</CopyCounterList>"

        '▼Printカウンタ
        xml = xml & "<PrintCounterList>"
        xml = xml & "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.PrintCounterList(i)
            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"
        Next
        xml = xml & "</PrintCounterList>"

        '▼ScanFaxカウンタ
        xml = xml & "<ScanFaxCounterList>"
        xml = xml & "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString & "</ArraySize>"
        For i = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
            Dim Counter As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter = trackCnt.TrackCounter.ScanFaxCounterList(i)
            xml = xml & "<Counter>"
            xml = xml & "<Type>" & Counter.CounterType & "</Type>"
            xml = xml & "<Count>" & Counter.Count & "</Count>"
            xml = xml & "</Counter>"
        Next
        xml = xml & "</ScanFaxCounterList>"
        ' The result is a single TrackCounter element whose four lists appear in the order Total,
        ' Copy, Print, ScanFax.
        xml = xml & "</TrackCounter>"

        'Return
        Return xml
    End Function

#End Region

End Class
End Namespace
