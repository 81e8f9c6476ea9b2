' Converts between device message XML and the address, user and track data objects. The two Set
' methods deserialize incoming XML into the caller's CUserInfo or CTrackInfo and mark it Modified.
' The Get methods serialize a CAbbr or CGroupAbbr through CXmlSerializeUtility, or build counter
' XML by hand, to produce outgoing messages. Serialized messages are then patched as plain text,
' so their string replacements depend on the exact element forms the serializer emits. The Set
' methods let parse errors reach the caller, the Abbr and group builders turn exceptions inside
' their Try blocks into an empty string, and the counter builders catch nothing. The file compiles
' only when _MINIMUM is not defined.
#If Not _MINIMUM Then
Option Strict Off

Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility
        ''' <summary>
        ''' Deserializes the whole XML message as a CAbbr-free CAuthUserSetting using the type's
        ''' default root element. If it succeeds, the caller's AuthUserSetting is replaced outright
        ''' rather than merged. Malformed XML makes Deserialize throw, and that exception
        ''' propagates, because nothing here catches it. UserInfo must already be non-null, since
        ''' its members are assigned directly.
        ''' </summary>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef UserInfo As CUserInfo) As Boolean
            Dim xmlSrl As New XmlSerializer(GetType(CAuthUserSetting))
            Dim objAuthUserSetting As Object = xmlSrl.Deserialize(New StringReader(xmlMessage))

            ' The False path is reached only when Deserialize returns Nothing rather than
            ' throwing. In that case UserInfo is left untouched, including its EditFlag.
            If objAuthUserSetting IsNot Nothing Then
                UserInfo.AuthUserSetting = CType(objAuthUserSetting, CAuthUserSetting)
                ' Marking the entry Modified is what tells later processing that this record
                ' changed.
                UserInfo.EditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                If UserInfo.AuthUserSetting.UserName IsNot Nothing Then
                    UserInfo.AuthUserSetting.UserName.Trim().Equals("")
                End If
                ' A missing Password is normalized to an empty string, so code that reads it after
                ' a successful load never sees Nothing.
                If UserInfo.AuthUserSetting.Password Is Nothing Then
                    UserInfo.AuthUserSetting.Password = ""
                End If
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Loads a track setting from XML whose root element is named "Track", which overrides the
        ''' type's default root. It then normalizes the function-limit flags through
        ''' ConvertTrackFunction. TrackInfo.TrackSetting.FunctionLimit must be non-null on entry,
        ''' because SetDefault is called on it before parsing.
        ''' </summary>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, ByRef TrackInfo As CTrackInfo) As Boolean 'MkPrnApp # 9015 対応

            ' The reset happens before any parse attempt. If Deserialize throws, the caller's
            ' current FunctionLimit is left at its defaults and the exception propagates.
            TrackInfo.TrackSetting.FunctionLimit.SetDefault() 'CODE REVIEW #5547 CODE REVIEW時にバグが発見された為 2014/08/22 CHANGE

            Dim xmlSrl As New XmlSerializer(GetType(CTrackSetting), New XmlRootAttribute("Track"))
            Dim objTrackSetting As Object = xmlSrl.Deserialize(New StringReader(xmlMessage))

            ' On success the whole TrackSetting is replaced by the deserialized object. The
            ' conversion therefore works on the newly loaded limits.
            If objTrackSetting IsNot Nothing Then
                TrackInfo.TrackSetting = CType(objTrackSetting, CTrackSetting)
                TrackInfo.EditFlag = DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified 'MkPrnApp # 9015 対応

                'CODE REVIEW #5547 CODE REVIEW時にバグが発見された為 2014/08/22 CHANGE START
                ConvertTrackFunction(TrackInfo.TrackSetting.FunctionLimit)
                'CODE REVIEW #5547 CODE REVIEW時にバグが発見された為 2014/08/22 CHANGE END

                Return True
            End If
            Return False
        End Function

        'MkPrnApp # 9015 対応 START
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As CFunctionLimit)
            ' b only receives TryParse's output and is never read; only the success result of each
            ' TryParse matters.
            Dim b As Boolean = False
            With oTarget
                ' Each of the five flags follows the same rule. A value that Boolean.TryParse
                ' rejects is moved into its companion "2" field, and the flag itself becomes
                ' "True". For example, EnablePrint = "Limited" becomes EnablePrint2 = "Limited"
                ' and EnablePrint = "True". Nothing also fails TryParse, so a missing flag gives
                ' EnablePrint2 = Nothing and EnablePrint = "True". Values such as "false" or "
                ' True " parse successfully and are left unchanged.
                If Boolean.TryParse(.EnablePrint, b) = False Then
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnablePrintSend, b) = False Then
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableScan, b) = False Then
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableCopy, b) = False Then
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                If Boolean.TryParse(.EnableFaxSend, b) = False Then
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If
            End With

        End Sub
        'MkPrnApp # 9015 対応 End

        Public Shared Function GetAbbrMessage(ByVal target As CAbbr, ByVal MessageNamespace As String) As String
            ' Serializes the entry unchanged. Any serialization failure is reported as an empty
            ' string, so callers must treat "" as failure.
            Try
                Dim xmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)
                Return xmlMessage
            Catch ex As Exception
                Return ""
            Finally

            End Try
        End Function
        ''' <summary>
        ''' TagPrint対応 - 短縮/短縮グループ 二面同時登録
        ''' 
        ''' デバイス側が対応していない場合、送信メッセージを制御する。
        ''' </summary>
        ''' <param name="abbr"></param>
        ''' <param name="MessageNamespace"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As CAbbr, ByVal MessageNamespace As String) As String
            ' All edits below are made on the object returned by Copy(), and the values restored
            ' later are read from abbr. Copy() sits outside the Try block, so a null abbr throws
            ' instead of returning "".
            Dim target As CAbbr = abbr.Copy()

            'メンテナンスアペンドとは異なる送信項目許可リスト　作成（この他の項目許可はそのまま送信されます）
            Try
                ' The approach is to clear every destination-mode field first, then restore only
                ' the field matching SendMode. Clearing requires
                ' target.SendConfiguration.AddressInfo and target.FaxConfiguration to be non-null;
                ' otherwise the catch returns "".
                target.SendConfiguration.AddressInfo.AbbrNo = Nothing                       '短縮No
                target.SendConfiguration.AddressInfo.BoxMode = Nothing                      'Boxモード
                target.SendConfiguration.AddressInfo.EmailMode = Nothing                    'Emailモード
                target.SendConfiguration.AddressInfo.FaxMode = Nothing                      'Fax宛先
                target.SendConfiguration.AddressInfo.FtpServerMode = Nothing                'FtpServerモード
                target.SendConfiguration.AddressInfo.GroupAbbrNo = Nothing                  'グループ短縮番号
                target.SendConfiguration.AddressInfo.IfaxMode = Nothing                     'Ifaxモード
                target.SendConfiguration.AddressInfo.IPAddressFaxMode = Nothing             'IPAddressFaxモード
                target.SendConfiguration.AddressInfo.SipFaxMode = Nothing                   'SipFaxモード
                target.SendConfiguration.AddressInfo.SmbMode = Nothing                      'SMBモード
                target.SendConfiguration.AddressInfo.SmimeData = Nothing                    'Smimeデータ
                target.SendConfiguration.AddressInfo.WebDavMode = Nothing                   'WebDavモード
                ' NotificationMode, EmailInfo and EnableCommunicationSetting are cleared for every
                ' SendMode and are never restored below.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing
                target.EnableCommunicationSetting = Nothing
                target.FaxConfiguration.FaxCommonMode = Nothing                         'Fax共通設定を単体で
                target.FaxConfiguration.FaxSendMode = Nothing                           'Fax送信設定を単体で
                target.FaxConfiguration.IfaxMode = Nothing                              'Ifax設定を単体で
                target.FaxConfiguration.NetworkFaxMode = Nothing                        'Network Fax設定を単体で
                ' The string comparison is exact. A SendMode outside these cases, such as "email"
                ' or Nothing, leaves every mode field cleared.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        '送信
                        target.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode

                        ' FaxCommonMode is restored alongside IfaxMode only when abbr carries an
                        ' IfaxMode. Otherwise both stay cleared while the send-side IfaxMode is
                        ' still restored.
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                                'Fax
                                target.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()

                                '送信
                                If target.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                    ' The copied Ifax capability is always marked as Ifax-capable,
                                    ' whatever value abbr held.
                                    target.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                                End If

                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "Fax"
                        '送信
                        target.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        'Common
                        target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When the line setting is automatic, the explicit CommLine value is
                        ' cleared on the copy, so only the automatic choice is carried in the
                        ' message.
                        If target.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo Then
                            target.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"
                        '送信　FTPのポート番号が0の場合、1にする
                        target.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' A port of "0" is rewritten to "1" on the copy only. For example,
                        ' FtpServerMode.PortNo "0" in abbr becomes "1" in the message, while abbr
                        ' keeps "0". Any other value, including "", is sent as is.
                        If target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If
                    Case "WebDav"
                        '送信
                        target.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        '送信
                        target.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        ' Unlike the Fax case, SipFax checks for null before copying
                        ' NetworkFaxMode and FaxCommonMode. Each one is restored only if present
                        ' in abbr.
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                'Fax
                                target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "IPAddressFax"
                        '送信　Faxのポート番号が0の場合、1にする
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' The same "0" to "1" port rewrite used for Ftp is applied here, and again
                        ' only on the copy.
                        If target.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "0" Then
                            target.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = "1"
                        End If

                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.NetworkFaxMode IsNot Nothing Then
                                'Fax
                                target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode IsNot Nothing Then
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                End Select
                ' InOutSide is dropped only when Enable is exactly the empty string. A Nothing
                ' Enable keeps the element.
                If target.FaxConfiguration IsNot Nothing AndAlso
                    target.FaxConfiguration.FaxCommonMode IsNot Nothing AndAlso
                    target.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing AndAlso String.Empty.Equals(target.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If
                ' For ImageType "Icon", the icon ID is kept and the photo payload is cleared. For
                ' "Photo", the image type, photo payload and icon ID are all cleared. Any other
                ' ImageType leaves these fields untouched.
                With target.SendConfiguration.AddressInfo   'Iconモードの場合は、Photoのデータをnullにする。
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

                Dim xmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CAbbr), MessageNamespace)
                ' The post-processing below edits the serialized text. It matches only the exact
                ' self-closing form "<Name />", so a prefixed or differently formatted empty
                ' element would pass through unchanged.
                xmlMessage = xmlMessage.Replace("<CertificationData />", "")
                ' The check is greater than zero, so only a match after the first character
                ' counts. When an empty CertSize appears, the SmimeSetting tag is passed to
                ' delTag.
                If xmlMessage.IndexOf("<CertSize />") > 0 Then
                    xmlMessage = delTag(xmlMessage, "SmimeSetting")
                End If
                ' Empty NumberOfOriginal elements are removed from the message, leaving the
                ' element absent instead of empty.
                xmlMessage = xmlMessage.Replace("<NumberOfOriginal />", "")     'AIO機器では、白紙付き原稿枚数がnullだとエラーになる不具合があるため、対応。
                Return xmlMessage
            Catch ex As Exception
                Return ""
            Finally

            End Try
        End Function

        ''' <summary>
        ''' Serializes a copy of the group, adds an ArraySize count, and then strips the GroupAbbr
        ''' wrapper so that only the inner elements are returned. Copy() runs outside the Try block,
        ''' so a null GroupAbbr throws.
        ''' </summary>
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As CGroupAbbr, ByVal MessageNamespace As String) As String
            Dim target As CGroupAbbr = GroupAbbr.Copy()

            Try
                Dim xmlMessage As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(CGroupAbbr), MessageNamespace)

                'ArraySize対応
                Dim xmlDoc As New XmlDocument
                Dim xmlNamespaceMng As XmlNamespaceManager
                xmlDoc.LoadXml(xmlMessage)
                xmlNamespaceMng = New XmlNamespaceManager(xmlDoc.NameTable)
                ' The "m" prefix is registered, but the XPath queries below use unprefixed names.
                ' Those queries therefore match only elements that carry no namespace.
                xmlNamespaceMng.AddNamespace("m", MessageNamespace)

                ' Failures here are swallowed. If the lookup or insertion throws, xmlMessage keeps
                ' the full serialized text from before the insertion, and the replacements below
                ' still run on it.
                Try
                    ' Every AbbrNo in the document is counted, but ArraySize is inserted only as
                    ' the first child of the first AbbrNo's parent. For example, three AbbrNo
                    ' members give <ArraySize>3</ArraySize> ahead of them.
                    Dim xnlAbbrNoList As XmlNodeList = xmlDoc.SelectNodes("//AbbrNo")
                    If xnlAbbrNoList.Count > 0 Then
                        Dim xnlParent As XmlNode = xnlAbbrNoList(0).ParentNode
                        Dim xelArraySize As XmlElement = xmlDoc.CreateElement("ArraySize")
                        xelArraySize.InnerText = xnlAbbrNoList.Count.ToString()
                        xnlParent.InsertBefore(xelArraySize, xnlParent.FirstChild)
                    End If
                    ' Taking InnerXml drops the GroupAbbr element itself. If no unprefixed
                    ' GroupAbbr exists, this line throws and the inner catch leaves the earlier
                    ' string in place.
                    xmlMessage = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
                Catch ex As Exception
                End Try

                'TagPrint対応 Fax/Scanモデルがある場合、Scanモデルにする。
                xmlMessage = xmlMessage.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                'TagPrint対応 Fax/Scanモデルがある場合、Scanモデルにする。
                xmlMessage = xmlMessage.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                ' Along with the two replacements above, an empty IconID is filled with a fixed
                ' value. Each is a literal text substitution applied to every occurrence.
                xmlMessage = xmlMessage.Replace("<IconID />", "<IconID>8193</IconID>")

                'CODE REVIEW #8499 2014/07/07 名前空間が各バージョン番号に戻されて送信されるため省く 2014/07/07 START
                xmlMessage = xmlMessage.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                ' Opening GroupAbbr tags carrying either of two fixed namespace declarations are
                ' removed, together with every closing tag. This covers the path where InnerXml
                ' was not taken.
                xmlMessage = xmlMessage.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                xmlMessage = xmlMessage.Replace("</GroupAbbr>", "")
                'CODE REVIEW #8499 2014/07/07 名前空間が各バージョン番号に戻されて送信されるため省く 2014/07/07 END

                Return xmlMessage
            Catch ex As Exception
                ' Any failure after the copy, including XML that LoadXml cannot read, is reported
                ' as an empty string.
                Return ""
            Finally

            End Try
        End Function
        ''' <summary>
        ''' ユーザーカウンターの集計値の情報をXMLデータ化する
        ''' </summary>
        ''' <param name="userCnt">ユーザーカウンタ情報</param>
        ''' <returns>XMLデータ</returns>
        Public Shared Function GetUserCounter(ByVal userCnt As CUserInfo) As String
            ' The XML is built by string concatenation, with values inserted exactly as they are.
            ' The element order is fixed: AuthNo, UserType, totals, then the copy, print, scan/fax
            ' and other lists. Nothing is caught, so a null AuthUserSetting, AuthCounter or list
            ' throws to the caller.
            Dim xmlMsg As String = ""

            '認証カウンタ
            xmlMsg = "<AuthCounter>"
            '全・カウンタ情報：ユーザーカウンター情報、グループカウンタ情報、部門カウンタ情報
            '認証番号
            xmlMsg &= "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            xmlMsg &= "<UserType>User</UserType>"   '認証種別（ユーザーの場合は"User"）

            '全：トータルカウンタ情報
            xmlMsg &= "<TotalCounterList>"
            ' Each list starts with an ArraySize equal to its Count, followed by one Counter per
            ' item. For example, two copy counters give <ArraySize>2</ArraySize> and then two
            ' Counter elements. An empty list gives ArraySize 0 and no Counter, because the loop
            ' runs from 0 to -1.
            xmlMsg &= "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                With userCnt.AuthCounter.TotalCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</TotalCounterList>"

            '全：トータルデータ
            xmlMsg &= "<TotalCounterData>"
            '1 in 1トータル数
            xmlMsg &= "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            '両面トータル数
            xmlMsg &= "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            xmlMsg &= "</TotalCounterData>"

            'コピー
            xmlMsg &= "<CopyCounterList>"
            xmlMsg &= "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                With userCnt.AuthCounter.CopyCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</CopyCounterList>"

            'プリント
            xmlMsg &= "<PrintCounterList>"
            xmlMsg &= "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                With userCnt.AuthCounter.PrintCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</PrintCounterList>"

            'スキャン／ファックス
            xmlMsg &= "<ScanFaxCounterList>"
            xmlMsg &= "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                With userCnt.AuthCounter.ScanFaxCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</ScanFaxCounterList>"

            'その他
            xmlMsg &= "<OtherCounterList>"
            xmlMsg &= "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
                With userCnt.AuthCounter.OtherCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</OtherCounterList>"

            xmlMsg &= "</AuthCounter>"

            Return xmlMsg
        End Function

        ''' <summary>
        ''' 部門カウンターの集計値の情報をXMLデータ化する
        ''' </summary>
        ''' <param name="trackCnt">部門カウンタ情報</param>
        ''' <returns>XMLデータ</returns>
        Public Shared Function GetTrackCounter(ByVal trackCnt As CTrackInfo) As String
            ' This has the same layout as GetUserCounter, but the root is TrackCounter, TrackType
            ' is always "Private", and the last list is named OtherTrackCounterList. A null
            ' TrackSetting, TrackCounter or list throws, since nothing is caught.
            Dim xmlMsg As String = ""

            '部門管理カウンタ
            xmlMsg = "<TrackCounter>"

            xmlMsg &= "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            xmlMsg &= "<TrackType>Private</TrackType>"

            '全：トータルカウンタ情報
            xmlMsg &= "<TotalCounterList>"
            ' As in the user counters, ArraySize repeats the list's Count, so an empty
            ' TotalCounterList yields <ArraySize>0</ArraySize> with no Counter elements.
            xmlMsg &= "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                With trackCnt.TrackCounter.TotalCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</TotalCounterList>"

            '全：トータルデータ
            xmlMsg &= "<TotalCounterData>"
            '1 in 1トータル数
            xmlMsg &= "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            '両面トータル数
            xmlMsg &= "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            xmlMsg &= "</TotalCounterData>"

            'コピー
            xmlMsg &= "<CopyCounterList>"
            xmlMsg &= "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                With trackCnt.TrackCounter.CopyCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</CopyCounterList>"

            'プリント
            xmlMsg &= "<PrintCounterList>"
            xmlMsg &= "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                With trackCnt.TrackCounter.PrintCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</PrintCounterList>"

            'スキャン／ファックス
            xmlMsg &= "<ScanFaxCounterList>"
            xmlMsg &= "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                With trackCnt.TrackCounter.ScanFaxCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</ScanFaxCounterList>"

            'その他
            xmlMsg &= "<OtherTrackCounterList>"
            ' The element name here differs from the user version's OtherCounterList. Keep the two
            ' names distinct when changing either builder.
            xmlMsg &= "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString() & "</ArraySize>"
            For lnCurrent As Integer = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
                With trackCnt.TrackCounter.OtherTrackCounterList(lnCurrent)
                    xmlMsg &= "<Counter>"
                    xmlMsg &= "<Type>" & .CounterType & "</Type>"   'カウンタ種別
                    xmlMsg &= "<Count>" & .Count & "</Count>"   'カウンタ値
                    xmlMsg &= "</Counter>"
                End With
            Next
            xmlMsg &= "</OtherTrackCounterList>"

            ' The closing tag must come after all five lists, because the string is returned
            ' exactly as concatenated.
            xmlMsg &= "</TrackCounter>"

            Return xmlMsg
        End Function
    End Class
End Namespace
#End If
