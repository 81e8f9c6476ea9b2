' Converts address book entries from the V71 data model to the V401 model, either into new V401
' lists or by overwriting chosen slots of an existing V401 list. CreateCollection and
' MoveCollection filter sources through IsEnableSendMode and hand each kept entry to ConvertItem,
' which copies fields by hand into a new or existing V401 object. Convert takes a separate path:
' it applies defaults and a reflection-based transfer, and it does not filter by send mode. Every
' path ends by mapping the V71 edit flag through CCommon.GetEditFlag, so the V401 entry carries
' the matching edit state.
Namespace V71toV401.Address

    ''' <summary>
    ''' Converts address book entries from the V71 data model to V401. Results go either into new
    ''' lists or into existing slots of a V401 list.
    ''' </summary>
    Public Class CAbbr

        Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) _
        As DataObjectV401.Device.Address.CAbbrCollection
            ' The result always starts empty, so an empty source list gives an empty collection
            ' rather than Nothing.
            Dim destList As New DataObjectV401.Device.Address.CAbbrCollection()
            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped. The rest keep their source
                ' order, and ConvertItem receives Nothing so that it builds a fresh V401 object
                ' for each one.
                If IsEnableSendMode(source) Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' ソース側のリストの中から編集状況にあったものを対象リストの後ろへ追加する
        ''' </summary>
        ''' <param name="sourceList">ソース側のリスト　ここの順番になるよう対象リストの末尾に追加する</param>
        ''' <param name="destList">対象側のリスト</param>
        ''' <param name="intStartIndex">キーマップ動的の対象リスト側の開始index</param>
        Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, _
        ByRef destList As DataObjectV401.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer
            ' MoveCollection pairs eligible source entries with destination slots in order. The
            ' first eligible source goes into the first Appended or Modified slot at or after
            ' intStartIndex, the second into the next such slot, and so on. The return value is
            ' the number of slots overwritten.
            Dim i As Integer
            ' Holds the destination indexes of Appended or Modified entries in ascending order. It
            ' stays Nothing when no slot matches, which is why the move loop below is guarded by
            ' count.
            Dim arrayEditFlag() As Integer = Nothing
            Dim count As Integer = 0 '編集状況に該当した数 != ソース側のリストそのもの
            Dim moveCount As Integer = 0 '実際に移動した数
            Dim source As DataObjectV71.Device.Address.CAbbr

            ' When intStartIndex is at or past the end of destList, nothing is scanned or moved
            ' and the function returns 0.
            If intStartIndex < destList.Count Then
                '移動させる
                '追加/更新された項目のインデックス配列を作成
                For i = intStartIndex To destList.Count - 1
                    ' Only Appended and Modified destination entries become target slots. Entries
                    ' with any other flag are skipped and are never overwritten.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            'カウント数で拡張
                            ReDim Preserve arrayEditFlag(count)
                            '一応、更新/追加を意味するindexで補欠しておく
                            arrayEditFlag(count) = i
                            '編集状況に該当した数をインクリメント
                            count += 1
                    End Select
                Next

                '移動
                If 0 < count Then
                    ' Eligible source entries beyond count are not moved.
                    For Each source In sourceList
                        '移動すべきソース側の編集状態かどうか
                        Select Case source.EditFlag
                            ' Registered source entries are eligible here, but a destination slot
                            ' must be Appended or Modified. Example: destList has 5 items and
                            ' intStartIndex is 2. If items 2 and 4 are Appended or Modified and
                            ' item 3 is not, arrayEditFlag is {2, 4} and count is 2. Three
                            ' eligible sources then fill slots 2 and 4, the third is ignored, and
                            ' the function returns 2.
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' A source must pass both the edit-flag test and the send-mode
                                ' test before it uses up a slot. Failing either leaves moveCount
                                ' unchanged.
                                If IsEnableSendMode(source) Then
                                    'ダンプしたデータを変換して目的の場所に格納する
                                    If moveCount >= count Then Exit For
                                    ' The slot was already dereferenced during the scan, so it is
                                    ' not Nothing. ConvertItem therefore overwrites that existing
                                    ' V401 object in place instead of creating a new one.
                                    ConvertItem(source, destList.Item(arrayEditFlag(moveCount)))
                                    '実際にコピーした数を加算
                                    moveCount += 1
                                End If
                            Case Else
                                'pass
                        End Select
                    Next
                End If

            End If

            ' The return value can be lower than count when there are fewer eligible sources than
            ' open slots.
            Return moveCount
        End Function

        ''' <summary>
        ''' Decides whether an entry is carried over, based only on the mode that WhatIsMySendMode
        ''' reports for the source.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean

            Dim mode As DataObjectV71.Device.Common.CEnumDefine.SendModeType

            mode = source.WhatIsMySendMode()
            ' Every Case label is NotRegistered, so only that mode returns False and any other
            ' mode falls through to True.
            Select Case mode
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '返す内容に含まれないので、これらの項目はコピーしない
                    Return False
                Case Else
                    'pass
            End Select

            Return True

        End Function

        ''' <summary>
        ''' Copies a V71 entry field by field into dest and returns dest. It reads each nested V401
        ''' object, such as SendConfiguration, AddressInfo and FaxConfiguration, from dest and
        ''' writes into it rather than replacing it. Any field not copied here keeps the value dest
        ''' already held.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV71.Device.Address.CAbbr, _
        ByRef dest As DataObjectV401.Device.Address.CAbbr) As DataObjectV401.Device.Address.CAbbr

            Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr
            Dim sendConfig As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CSendConfiguration
            Dim notifyMode As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CNotificationMode
            Dim emailMode_notify As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CEmailMode
            Dim emailInfo As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CEmailInfo
            Dim addrInfo As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CAddressInfo
            Dim emailMode As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CEmailMode
            Dim ftp As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CFtpServerMode
            Dim Smb As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CSmbMode
            Dim box As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CBoxMode
            Dim fax As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CFaxMode
            Dim ifax As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CIfaxMode
            Dim sipFax As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CSipFaxMode
            Dim ipFax As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CIPAddressFaxMode
            Dim webDab As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CWebDavMode
            Dim faxConfig As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CFaxConfiguration
            Dim faxCommon As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CFaxCommonMode
            Dim commLine As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CCommLine
            Dim inOutSide As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CInOutSide
            Dim faxSend As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CFaxSendMode
            Dim Timer As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CTimer
            Dim timeAccess As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CTimeAccessValue
            Dim ifaxMode As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CIfaxCapability
            Dim capability As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CCapability
            Dim resolution As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CResolutionCapability
            Dim PaperCapability As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CPaperCapability
            Dim Compression As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CCompression

            ' Because dest is ByRef, a caller that passes a Nothing variable gets the newly
            ' created object back in that variable as well as in the return value.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CAbbr()
            abbr = dest

            abbr.AbbrNo = source.AbbrNo
            abbr.Name = source.Name
            abbr.SearchKey = source.SearchKey
            abbr.IsWellUse = source.IsWellUse
            abbr.EnableCommunicationSetting = source.EnableCommunicationSetting

            '制約情報の設定
            abbr.ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter.CReferLicence()
            ' The ReferLicence object is replaced on every call. UseReferLicence and ReferGroupNo
            ' are always set to these fixed values; only ReferPossibleLevel comes from the source.
            abbr.ReferLicence.UseReferLicence = "Level"
            abbr.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            abbr.ReferLicence.ReferGroupNo = "0"

            '送信設定
            sendConfig = abbr.SendConfiguration
            sendConfig.SendGroup = source.SendConfiguration.SendGroup
            notifyMode = sendConfig.NotificationMode
            notifyMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            emailMode_notify = notifyMode.EmailMode
            emailMode_notify.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
            ' Clearing these locals only drops the local references. The values already written
            ' remain in dest.
            emailMode_notify = Nothing
            notifyMode = Nothing
            '送信設定情報(Emailの件名/本文のNo.)
            emailInfo = sendConfig.EmailInfo
            emailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            emailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
            emailInfo = Nothing
            sendConfig.TargetAddressType = source.SendConfiguration.TargetAddressType
            '送信先
            addrInfo = sendConfig.AddressInfo
            ' The send mode is copied, but all per-mode blocks below are still copied whatever
            ' that mode is. So FTP, SMB, box, fax, IFAX, SIP fax, IP fax and WebDAV settings all
            ' carry over together.
            addrInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode

            'Email security
            emailMode = addrInfo.EmailMode
            emailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
            emailMode = Nothing

            '各モードごとにコピー
            'FTP
            ftp = addrInfo.FtpServerMode
            ftp.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
            ' Credentials are copied exactly as they are held in the V71 object, with no
            ' conversion.
            ftp.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
            ftp.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
            ftp.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
            ftp.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
            ftp.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
            ftp.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
            ftp.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
            ftp = Nothing

            'SMB
            Smb = addrInfo.SmbMode
            Smb.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
            Smb.User = source.SendConfiguration.AddressInfo.SmbMode.User
            Smb.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
            Smb.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
            Smb = Nothing

            'box
            box = addrInfo.BoxMode
            box.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
            box.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
            box = Nothing

            'fax
            fax = addrInfo.FaxMode
            fax.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
            fax = Nothing

            'ifax
            ifax = addrInfo.IfaxMode
            ifax.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
            ifax = Nothing

            'SIPFax
            sipFax = addrInfo.SipFaxMode
            sipFax.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
            sipFax = Nothing

            'IPAddressFax
            ipFax = addrInfo.IPAddressFaxMode
            ipFax.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            ipFax.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
            ipFax = Nothing

            'webdav
            webDab = addrInfo.WebDavMode
            webDab.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
            webDab.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
            webDab.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
            webDab.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
            webDab.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
            webDab.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
            webDab.User = source.SendConfiguration.AddressInfo.WebDavMode.User
            webDab = Nothing

            'Set Abbr Number
            addrInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            addrInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

            'set AddressInfo DB field
            addrInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            ' The S/MIME certificate is copied together with its size field, with no check that
            ' CertSize matches CertData.
            addrInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            addrInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            addrInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
            addrInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

            addrInfo = Nothing
            sendConfig = Nothing

            'ファクス設定
            faxConfig = abbr.FaxConfiguration
            ' The network fax model is written through the nested NetworkFaxMode of dest, so that
            ' object must already exist on dest.
            faxConfig.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

            faxCommon = faxConfig.FaxCommonMode
            faxCommon.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
            'CoomLine
            commLine = faxCommon.CommLine
            commLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
            ' Line is copied without change, and the check below uses its source value.
            commLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            ' The source Line must be non-null, since Equals on Nothing throws. When neither
            ' test matches, commLine.CommLine
            ' keeps the value dest already held, because it is never copied from source.
            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True Then
                commLine.CommLine = "None"
            End If
            commLine = Nothing
            faxCommon.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            faxCommon.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            faxCommon.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
            '両面
            inOutSide = faxCommon.InOutSide
            ' Both the enable flag and the side are copied, even when Enable is false.
            inOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            inOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
            inOutSide = Nothing
            faxCommon.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            faxCommon.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
            faxCommon = Nothing
            'Sendモード
            faxSend = faxConfig.FaxSendMode
            faxSend.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            faxSend.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            faxSend.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            faxSend.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            faxSend.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
            Timer = faxSend.Timer
            ' The timer time is copied even when the timer is disabled, so the hour and minute
            ' carry over unchanged.
            Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
            timeAccess = Timer.TimeAccessValue
            timeAccess.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
            timeAccess.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
            timeAccess = Nothing
            Timer = Nothing
            faxSend.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            faxSend.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
            faxSend = Nothing

            'IFaxMode
            ifaxMode = faxConfig.IfaxMode
            capability = ifaxMode.Capability
            capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

            'Resolution Capability
            resolution = capability.ResolutionCapability
            ' The source resolution values go through ChengeBoolean, so an empty value becomes
            ' False. A value that cannot be read as Boolean throws, and the conversion then stops
            ' partway with dest already partly written.
            resolution.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
            resolution.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
            resolution.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
            resolution.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
            resolution.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
            resolution = Nothing

            'Paper Capability
            PaperCapability = capability.PaperCapability
            ' Unlike the resolution flags, the paper width flags are assigned directly with no
            ' string conversion.
            PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
            PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
            PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
            PaperCapability = Nothing

            'Compression
            Compression = capability.Compression
            Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
            Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
            Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
            Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
            Compression = Nothing

            capability = Nothing
            ifaxMode = Nothing

            faxConfig = Nothing

            ' The edit flag is set last, after all fields, and is mapped through
            ' CCommon.GetEditFlag rather than copied, since the V71 and V401 edit-flag enums are
            ' separate types.
            abbr.EditFlag = DataConvertV71.UnityToUnity.V71toV401.Common.CCommon.GetEditFlag(source.EditFlag)

            abbr = Nothing
            Return dest

        End Function

        ''' <summary>
        ''' Turns an empty string into False. In Visual Basic a Nothing string also compares equal
        ''' to "", so Nothing also gives False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                ' Uses Visual Basic string-to-Boolean conversion: "True" and "False" in any letter
                ' case work, and numeric text such as "0" or "1" gives False or True. Any other
                ' text throws InvalidCastException.
                Return CType(strParam, System.Boolean)
            End If
        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this converts every source entry, including those whose send
        ''' mode is NotRegistered, and it uses the reflection-based overload instead of ConvertItem.
        ''' </summary>
        Public Shared Function Convert( _
        ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) _
        As DataObjectV401.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV401.Device.Address.CAbbrCollection()
            For Each source As DataObjectV71.Device.Address.CAbbr In sourceList
                ' Calls the single-item overload below, so each entry gets defaults, a reflection
                ' transfer and a mapped edit flag.
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert( _
        ByVal source As DataObjectV71.Device.Address.CAbbr) _
         As DataObjectV401.Device.Address.CAbbr

            Dim dest As New DataObjectV401.Device.Address.CAbbr()
            ' Defaults are applied before the transfer, so any property that the reflection copy
            ' does not set keeps its default value.
            dest.SetDefault(True)
            ' CObj passes dest as Object. The transfer's own matching rules decide which
            ' properties are copied.
            CTransferByReflection.Transfer(source, CObj(dest))
            ' The edit flag is assigned after the transfer, so the mapped value replaces whatever
            ' the reflection copy may have written into EditFlag.
            dest.EditFlag = _
            DataConvertV71.UnityToUnity.V71toV401.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
