' Converts between device XML messages and the user, track, address-book (Abbr) and group-address
' data objects, and writes user and track counter reports as XML text. The Set functions
' deserialize a received XML string into an object passed by reference, mark it Registered and
' then normalize some fields. The Abbr and GroupAbbr functions first serialize a copy through
' CXmlSerializeUtility.GetSerializedXml and then edit the result as a string or DOM. The counter
' functions build their XML by plain concatenation in a fixed element order. All functions are
' Shared and keep no state between calls.
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter

Namespace Utility
    Partial Public Class CMessageUtility

#Region "UserInfo関連関数"
        ''' <summary>
        ''' UserInfo要求応答用インスタンスにデータをセット
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ(Xml)</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <param name="UserInfo">UserInfo要求応答用インスタンス</param>
        ''' <returns>True、エラーの場合false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetUserInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef UserInfo As DataObjectV64.Device.UserAuth.CUserInfo) As Boolean
            ' Xmlのデシリアライズを行う

            Dim xs As XmlSerializer = New XmlSerializer(GetType(DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting))
            ' The root element expected here comes from the CAuthUserSetting type's own XML
            ' mapping. Deserialize throws on malformed XML or on a different root, and nothing
            ' here catches it, so such input raises an exception instead of returning False.
            Dim obj As Object = xs.Deserialize(New IO.StringReader(xmlMessage))
            If obj IsNot Nothing Then
                ' The whole AuthUserSetting is replaced, so every value the caller's instance held
                ' before is discarded.
                UserInfo.AuthUserSetting = CType(obj, DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting)
            Else
                Return False
            End If

            ' EditFlag is set only after a successful parse; on the False path the caller's
            ' UserInfo keeps its old EditFlag.
            UserInfo.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered

            If (UserInfo.AuthUserSetting.UserName IsNot Nothing) Then
                If UserInfo.AuthUserSetting.UserName.Trim().Equals("") Then
                    'nop
                End If
            End If
            ' A missing Password element deserializes as Nothing; it is turned into an empty
            ' string so later readers of Password always get a string.
            If UserInfo.AuthUserSetting.Password Is Nothing Then
                UserInfo.AuthUserSetting.Password = ""
            End If
            Return True
        End Function

#End Region

#Region "TrackInfo関連関数"
        ''' <summary>
        ''' TrackInfo要求応答用インスタンスにデータをセット
        ''' </summary>
        ''' <param name="xmlMessage">受信メッセージ(Xml)</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <param name="TrackInfo">TrackInfo要求応答用インスタンス</param>
        ''' <returns>True、エラーの場合false</returns>
        ''' <remarks></remarks>
        Public Shared Function SetTrackInfo(ByVal xmlMessage As String, ByVal MessageNamespace As String, _
          ByRef TrackInfo As DataObjectV64.Device.UserAuth.CTrackInfo) As Boolean

            '3.0で追加された機能制限の初期化処理
            With TrackInfo.TrackSetting
                ' Requires TrackInfo.TrackSetting and its FunctionLimit to be non-null on entry,
                ' otherwise this line throws before any XML is read.
                .FunctionLimit.SetDefault()
            End With

            ' Xmlのデシリアライズを行う
            Dim xs As XmlSerializer
            ' The XmlRootAttribute overrides the root name, so the message must be rooted at a
            ' Track element, e.g. "<Track>...</Track>". A different root makes Deserialize throw,
            ' and that exception is not caught here.
            xs = New XmlSerializer(GetType(DataObjectV64.Device.UserAuth.Parameter.CTrackSetting), New XmlRootAttribute("Track"))
            Dim obj As Object = xs.Deserialize(New IO.StringReader(xmlMessage))
            If obj IsNot Nothing Then
                TrackInfo.TrackSetting = CType(obj, DataObjectV64.Device.UserAuth.Parameter.CTrackSetting)
            Else
                Return False
            End If

            ' As in SetUserInfo, the object is marked Registered only once the parse has
            ' succeeded.
            TrackInfo.EditFlag = DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered

            With TrackInfo.TrackSetting
                ' Runs after the new TrackSetting is in place, so it normalizes the flags that
                ' came from the message.
                ConvertTrackFunction(.FunctionLimit)
            End With

            Return True
        End Function

        ''' <summary>
        ''' 文字列のFunctionLimitをConvertする
        ''' </summary>
        ''' <param name="oTarget"></param>
        ''' <remarks></remarks>
        Private Shared Sub ConvertTrackFunction(ByRef oTarget As DataObjectV64.Device.UserAuth.Parameter.CFunctionLimit)
            ' The parsed value is discarded; only whether TryParse succeeds matters.
            Dim bTemp As Boolean = False
            With oTarget
                ' Each flag arrives as a string. Text that Boolean.TryParse accepts ("True" or
                ' "False", any case, surrounding spaces allowed) is left unchanged, and the
                ' matching *2 field keeps whatever was deserialized. Any other text, e.g.
                ' "Limited", is moved into EnablePrint2 and EnablePrint becomes "True". A missing
                ' element (Nothing) also fails the parse, giving EnablePrint2 = Nothing and
                ' EnablePrint = "True".
                If Boolean.TryParse(.EnablePrint, bTemp) = False Then
                    .EnablePrint2 = .EnablePrint
                    .EnablePrint = Boolean.TrueString
                End If
                ' The same rule applies to EnablePrintSend and EnablePrintSend2.
                If Boolean.TryParse(.EnablePrintSend, bTemp) = False Then
                    .EnablePrintSend2 = .EnablePrintSend
                    .EnablePrintSend = Boolean.TrueString
                End If
                ' The same rule applies to EnableScan and EnableScan2.
                If Boolean.TryParse(.EnableScan, bTemp) = False Then
                    .EnableScan2 = .EnableScan
                    .EnableScan = Boolean.TrueString
                End If
                ' The same rule applies to EnableCopy and EnableCopy2.
                If Boolean.TryParse(.EnableCopy, bTemp) = False Then
                    .EnableCopy2 = .EnableCopy
                    .EnableCopy = Boolean.TrueString
                End If
                ' The same rule applies to EnableFaxSend and EnableFaxSend2.
                If Boolean.TryParse(.EnableFaxSend, bTemp) = False Then
                    .EnableFaxSend2 = .EnableFaxSend
                    .EnableFaxSend = Boolean.TrueString
                End If
            End With
        End Sub

#End Region

#Region "Abbr関連関数"
        ''' <summary>
        ''' Abbr要求応答用Xmlを取得
        ''' </summary>
        ''' <param name="target">取得したいAbbr要求応答用インスタンス</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <returns>Abbr要求応答用Xml、エラーの場合空の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAbbrMessage(ByVal target As DataObjectV64.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
            ' Any exception from serialization is turned into an empty string, so callers must
            ' treat "" as a failure.
            Try
                Dim result As String = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV64.Device.Address.CAbbr), MessageNamespace)

                Return result
            Catch ex As Exception
                Return ""
            Finally
            End Try
        End Function

        ''' <summary>
        ''' Abbr要求応答用Xml取得（メンテナンス追記アドレス用）
        ''' </summary>
        ''' <param name="abbr">Abbr要求応答用インスタンス</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <returns>Abbr要求応答用Xml、エラーの場合空の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetAbbrMessageForMaintenanceAppend(ByVal abbr As DataObjectV64.Device.Address.CAbbr, ByVal MessageNamespace As String) As String
            ' The fields below are cleared on target and later restored from abbr. This relies on
            ' Copy giving target its own SendConfiguration and FaxConfiguration objects, otherwise
            ' the restore would read values that were already cleared. Copy runs outside the Try,
            ' so a null abbr throws to the caller instead of returning "".
            Dim target As DataObjectV64.Device.Address.CAbbr = abbr.Copy()
            Try
                Dim ret As String
                ' Every per-mode block is cleared here and the Select below restores only the
                ' block named by SendMode. For example, SendMode "Smb" leaves SmbMode as the only
                ' mode. AbbrNo, GroupAbbrNo and SmimeData are cleared and never restored.
                target.SendConfiguration.AddressInfo.AbbrNo = Nothing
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

                ' These blocks are left out of the message entirely.
                target.SendConfiguration.NotificationMode = Nothing
                target.SendConfiguration.EmailInfo = Nothing

                target.EnableCommunicationSetting = Nothing

                ' Assumes target.FaxConfiguration exists; if it is Nothing this throws and the
                ' function returns "". The fax blocks come back only for the Ifax, Fax, SipFax and
                ' IPAddressFax branches.
                target.FaxConfiguration.FaxCommonMode = Nothing
                target.FaxConfiguration.FaxSendMode = Nothing
                target.FaxConfiguration.IfaxMode = Nothing
                target.FaxConfiguration.NetworkFaxMode = Nothing

                ' A SendMode that matches no Case, e.g. an empty string, leaves every mode block
                ' and fax block cleared.
                Select Case target.SendConfiguration.AddressInfo.SendMode
                    Case "Email"
                        target.SendConfiguration.AddressInfo.EmailMode = abbr.SendConfiguration.AddressInfo.EmailMode
                    Case "Smb"
                        target.SendConfiguration.AddressInfo.SmbMode = abbr.SendConfiguration.AddressInfo.SmbMode
                    Case "Box"
                        target.SendConfiguration.AddressInfo.BoxMode = abbr.SendConfiguration.AddressInfo.BoxMode
                    Case "Ifax"
                        target.SendConfiguration.AddressInfo.IfaxMode = abbr.SendConfiguration.AddressInfo.IfaxMode
                        ' IfaxMode and FaxCommonMode are copied only when abbr has a
                        ' FaxConfiguration with an IfaxMode. FaxCommonMode is copied without its
                        ' own null check, so a null one throws and the function returns "".
                        If abbr.FaxConfiguration IsNot Nothing Then
                            If abbr.FaxConfiguration.IfaxMode IsNot Nothing Then
                                target.FaxConfiguration.IfaxMode = abbr.FaxConfiguration.IfaxMode.Copy()
                                If target.FaxConfiguration.IfaxMode.Capability IsNot Nothing Then
                                    ' The copied Ifax capability is always marked as Ifax-capable
                                    ' when a Capability block exists.
                                    target.FaxConfiguration.IfaxMode.Capability.IsIfaxCapability = True
                                End If
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "Fax"
                        target.SendConfiguration.AddressInfo.FaxMode = abbr.SendConfiguration.AddressInfo.FaxMode
                        ' The Fax case dereferences abbr.FaxConfiguration.FaxCommonMode and its
                        ' CommLine without null checks; a missing one throws and the function
                        ' returns "".
                        target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                        ' When the line is set to automatic, the explicit CommLine value is
                        ' cleared. For example, IsAutoInfo = True with a stored line value leaves
                        ' CommLine = Nothing.
                        If target.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = True Then
                            target.FaxConfiguration.FaxCommonMode.CommLine.CommLine = Nothing
                        End If
                    Case "Ftp"
                        target.SendConfiguration.AddressInfo.FtpServerMode = abbr.SendConfiguration.AddressInfo.FtpServerMode.Copy()
                        ' The port is compared as a string: "0" becomes "1", while "21" and "00"
                        ' are left unchanged.
                        If target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "0" Then
                            target.SendConfiguration.AddressInfo.FtpServerMode.PortNo = "1"
                        End If
                    Case "WebDav"
                        target.SendConfiguration.AddressInfo.WebDavMode = abbr.SendConfiguration.AddressInfo.WebDavMode
                    Case "SipFax"
                        target.SendConfiguration.AddressInfo.SipFaxMode = abbr.SendConfiguration.AddressInfo.SipFaxMode
                        If abbr.FaxConfiguration IsNot Nothing Then
                            ' "Is Nothing = False" is the same test as IsNot Nothing.
                            ' NetworkFaxMode and FaxCommonMode are each copied only if present.
                            If abbr.FaxConfiguration.NetworkFaxMode Is Nothing = False Then
                                target.FaxConfiguration.NetworkFaxMode = abbr.FaxConfiguration.NetworkFaxMode.Copy()
                            End If
                            If abbr.FaxConfiguration.FaxCommonMode Is Nothing = False Then
                                target.FaxConfiguration.FaxCommonMode = abbr.FaxConfiguration.FaxCommonMode.Copy()
                            End If
                        End If
                    Case "IPAddressFax"
                        target.SendConfiguration.AddressInfo.IPAddressFaxMode = abbr.SendConfiguration.AddressInfo.IPAddressFaxMode.Copy()
                        ' Same port rule as the Ftp case: only the exact string "0" is replaced
                        ' with "1".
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

                ' Runs for every SendMode. An InOutSide whose Enable is exactly the empty string
                ' is dropped. A Nothing Enable is kept, because String.Empty.Equals(Nothing) is
                ' False.
                If target.FaxConfiguration IsNot Nothing AndAlso target.FaxConfiguration.FaxCommonMode IsNot Nothing _
                    AndAlso target.FaxConfiguration.FaxCommonMode.InOutSide IsNot Nothing _
                    AndAlso String.Empty.Equals(target.FaxConfiguration.FaxCommonMode.InOutSide.Enable) Then
                    target.FaxConfiguration.FaxCommonMode.InOutSide = Nothing
                End If

                With target.SendConfiguration.AddressInfo
                    ' "Icon" keeps ImageType and IconID and drops the photo fields. "Photo" clears
                    ' all four fields. Any other value, including Nothing, leaves all four as they
                    ' are.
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

                ' Serializes the trimmed copy; the caller's abbr is not passed to the serializer.
                ret = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV64.Device.Address.CAbbr), MessageNamespace)

                ' A text-level removal that matches only this exact self-closing spelling, with
                ' the space before "/>".
                ret = ret.Replace("<CertificationData />", "")
                ' An empty CertSize element means the whole SmimeSetting element is removed with
                ' delTag. A match at index 0 is not counted by the "> 0" test.
                If ret.IndexOf("<CertSize />") > 0 Then
                    ret = delTag(ret, "SmimeSetting")
                End If

                ' Removes an empty NumberOfOriginal element, again matching only this exact
                ' spelling.
                ret = ret.Replace("<NumberOfOriginal />", "")

                Return ret
            Catch ex As Exception
                ' Any exception in the pruning, serialization or text edits yields an empty
                ' string.
                Return ""
            Finally
            End Try
        End Function
#End Region

#Region "GroupAbbr関連関数"
        ''' <summary>
        ''' GroupAbbr要求応答用Xmlを取得
        ''' </summary>
        ''' <param name="GroupAbbr">取得したいGroupAbbr要求応答用インスタンス</param>
        ''' <param name="MessageNamespace">Xmlの構成を表す文字列</param>
        ''' <returns>GroupAbbr要求応答用Xml、エラーの場合空の文字列</returns>
        ''' <remarks></remarks>
        Public Shared Function GetGroupAbbrMessage(ByVal GroupAbbr As DataObjectV64.Device.Address.CGroupAbbr, ByVal MessageNamespace As String) As String
            ' Copy runs outside the Try, so a null GroupAbbr throws to the caller.
            Dim target As DataObjectV64.Device.Address.CGroupAbbr = GroupAbbr.Copy()
            Try
                Dim ret As String
                'ArraySize追加
                ret = CXmlSerializeUtility.GetSerializedXml(target, GetType(DataObjectV64.Device.Address.CGroupAbbr), MessageNamespace)
                ' The XML is reloaded as a DOM so that a count element can be inserted in the
                ' right place.
                Dim xmlDoc As XmlDocument = New XmlDocument()
                xmlDoc.LoadXml(ret)

                Dim nsmgr As XmlNamespaceManager = New XmlNamespaceManager(xmlDoc.NameTable)
                nsmgr.AddNamespace("m", MessageNamespace)
                Try
                    ' Counts every AbbrNo element with no namespace anywhere in the document and
                    ' assumes they share the parent of the first one. For example, three AbbrNo
                    ' elements put <ArraySize>3</ArraySize> as that parent's first child.
                    Dim groupAbbrNum As XmlNodeList = xmlDoc.SelectNodes("//AbbrNo")
                    If groupAbbrNum.Count > 0 Then
                        Dim groupAbbrDatas As XmlNode = groupAbbrNum(0).ParentNode
                        Dim arraysize As XmlElement = xmlDoc.CreateElement("ArraySize")
                        arraysize.InnerText = groupAbbrNum.Count.ToString()
                        groupAbbrDatas.InsertBefore(arraysize, groupAbbrDatas.FirstChild)
                    End If

                    ' Keeps only the content of the first GroupAbbr element, which drops its
                    ' wrapper. If no GroupAbbr element exists, the NullReferenceException is
                    ' swallowed by the inner Catch. In that case ret still holds the original
                    ' serialized text, without the ArraySize element.
                    ret = xmlDoc.SelectSingleNode("//GroupAbbr").InnerXml
                Catch ex As Exception
                End Try

                ' Fills placeholders in the text: an empty SendGroup becomes "Scan", a Model of
                ' Monochrome becomes Color, and an empty IconID gets a fixed value.
                ret = ret.Replace("<SendGroup />", "<SendGroup>Scan</SendGroup>")
                ret = ret.Replace("<Model>Monochrome</Model>", "<Model>Color</Model>")
                ret = ret.Replace("<IconID />", "<IconID>8193</IconID>")

                ' These removals take effect only when ret still contains the GroupAbbr wrapper,
                ' e.g. after the inner Catch. Only these two exact opening-tag spellings are
                ' removed.
                ret = ret.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-2"">", "")
                ret = ret.Replace("<GroupAbbr xmlns:m=""http://www.dradevio.com/service/OpenAPI-3-3"">", "")
                ret = ret.Replace("</GroupAbbr>", "")
                Return ret
            Catch ex As Exception
                ' Failures in serialization or LoadXml return an empty string.
                Return ""
            Finally
            End Try
        End Function

#End Region


#Region "UserCounter要求応答用関数"
        ''' <summary>
        ''' UserCounter要求応答用Xmlを取得
        ''' </summary>
        ''' <param name="userCnt">取得したいユーザインスタンス</param>
        ''' <returns>Xmlメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetUserCounter(ByVal userCnt As DataObjectV64.Device.UserAuth.CUserInfo) As String
            ' Builds the report by concatenation in a fixed order: AuthNo, UserType, then five
            ' lists, each starting with ArraySize equal to its Count. AuthCounter, its five lists
            ' and TotalCounterData must be non-null, and exceptions are not caught here.
            Dim msg As String = ""

            msg = "<AuthCounter>"
            msg = msg & "<AuthNo>" & userCnt.AuthUserSetting.AuthNo & "</AuthNo>"
            ' UserType is always written as "User", whatever the data holds.
            msg = msg & "<UserType>User</UserType>"
            msg = msg & "<TotalCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            ' With Count 0 the loop body never runs, giving <ArraySize>0</ArraySize> and no
            ' Counter elements. With two entries, two Counter elements follow ArraySize 2.
            For i As Integer = 0 To userCnt.AuthCounter.TotalCounterList.Count - 1
                With userCnt.AuthCounter.TotalCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</TotalCounterList>"
            msg = msg & "<TotalCounterData>"
            ' TotalCounterData is written between the total list and the copy list, and its two
            ' rates are formatted with ToString.
            msg = msg & "<Nin1TotalRate>" & userCnt.AuthCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            msg = msg & "<DuplexTotalRate>" & userCnt.AuthCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            msg = msg & "</TotalCounterData>"

            msg = msg & "<CopyCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.CopyCounterList.Count - 1
                With userCnt.AuthCounter.CopyCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</CopyCounterList>"
            msg = msg & "<PrintCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.PrintCounterList.Count - 1
                With userCnt.AuthCounter.PrintCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</PrintCounterList>"
            msg = msg & "<ScanFaxCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.ScanFaxCounterList.Count - 1
                With userCnt.AuthCounter.ScanFaxCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</ScanFaxCounterList>"
            ' The user report ends with OtherCounterList, whereas the track report uses
            ' OtherTrackCounterList.
            msg = msg & "<OtherCounterList>"
            msg = msg & "<ArraySize>" & userCnt.AuthCounter.OtherCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To userCnt.AuthCounter.OtherCounterList.Count - 1
                With userCnt.AuthCounter.OtherCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</OtherCounterList>"
            msg = msg & "</AuthCounter>"

            Return msg
        End Function

#End Region

#Region "TrackCounter要求応答用関数"
        ''' <summary>
        ''' TrackCounter要求応答用Xmlを取得
        ''' </summary>
        ''' <param name="trackCnt">取得したいTrackインスタンス</param>
        ''' <returns>Xmlメッセージ</returns>
        ''' <remarks></remarks>
        Public Shared Function GetTrackCounter(ByVal trackCnt As DataObjectV64.Device.UserAuth.CTrackInfo) As String
            ' Same layout and preconditions as GetUserCounter, but keyed by TrackID, with
            ' TrackType in place of UserType and OtherTrackCounterList as the last list.
            Dim msg As String = ""

            msg = "<TrackCounter>"
            msg = msg & "<TrackID>" & trackCnt.TrackSetting.TrackID & "</TrackID>"
            ' TrackType is always written as "Private".
            msg = msg & "<TrackType>Private</TrackType>"
            msg = msg & "<TotalCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.TotalCounterList.Count.ToString() & "</ArraySize>"

            ' An empty list yields ArraySize 0 and no Counter elements, as in the user report.
            For i As Integer = 0 To trackCnt.TrackCounter.TotalCounterList.Count - 1
                With trackCnt.TrackCounter.TotalCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</TotalCounterList>"
            msg = msg & "<TotalCounterData>"
            ' The rates are formatted with ToString, in the same position as in the user report.
            msg = msg & "<Nin1TotalRate>" & trackCnt.TrackCounter.TotalCounterData.Nin1TotalRate.ToString() & "</Nin1TotalRate>"
            msg = msg & "<DuplexTotalRate>" & trackCnt.TrackCounter.TotalCounterData.DuplexTotalRate.ToString() & "</DuplexTotalRate>"
            msg = msg & "</TotalCounterData>"

            msg = msg & "<CopyCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.CopyCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.CopyCounterList.Count - 1
                With trackCnt.TrackCounter.CopyCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</CopyCounterList>"
            msg = msg & "<PrintCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.PrintCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.PrintCounterList.Count - 1
                With trackCnt.TrackCounter.PrintCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</PrintCounterList>"
            msg = msg & "<ScanFaxCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.ScanFaxCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.ScanFaxCounterList.Count - 1
                With trackCnt.TrackCounter.ScanFaxCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</ScanFaxCounterList>"
            ' This element name differs from the user report's OtherCounterList.
            msg = msg & "<OtherTrackCounterList>"
            msg = msg & "<ArraySize>" & trackCnt.TrackCounter.OtherTrackCounterList.Count.ToString() & "</ArraySize>"

            For i As Integer = 0 To trackCnt.TrackCounter.OtherTrackCounterList.Count - 1
                With trackCnt.TrackCounter.OtherTrackCounterList.Item(i)
                    msg = msg & "<Counter>"
                    msg = msg & "<Type>" & .CounterType & "</Type>"
                    msg = msg & "<Count>" & .Count & "</Count>"
                    msg = msg & "</Counter>"
                End With
            Next
            msg = msg & "</OtherTrackCounterList>"
            msg = msg & "</TrackCounter>"

            Return msg
        End Function

#End Region

    End Class
End Namespace
