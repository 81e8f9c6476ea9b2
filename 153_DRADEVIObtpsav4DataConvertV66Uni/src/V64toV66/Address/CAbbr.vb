' Converts V64 address-book entries (CAbbr) into V66 ones, either as a new collection or by
' overwriting chosen slots of an existing V66 collection. CreateCollection and MoveCollection both
' pass each source item through IsEnableSendMode and then through ConvertItem, which copies the
' entry field by field into nested V66 objects and maps the edit flag with
' Common.CCommon.GetEditFlag. The two Convert overloads are a separate path with no send-mode
' filter: each new V66 entry starts from SetDefault(True) and is then filled by
' CTransferByReflection.Transfer. ChengeBoolean supports ConvertItem by turning the V64 resolution
' strings into booleans.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Namespace V64toV66.Address
    ''' <summary>
    ''' 目的アドレス帳定義データと元アドレス帳定義データの相互変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        ''' <summary>
        ''' コレクション間相互変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Builds a new V66 collection that keeps the order of the V64 list but leaves out
            ' entries whose send mode is NotRegistered, so it can hold fewer items than
            ' sourceList.
            Dim dest As New DataObjectV66.Device.Address.CAbbrCollection()
            For Each item As DataObjectV64.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(item) Then
                    ' Nothing is passed as dest, so ConvertItem creates a new V66 entry and
                    ' returns it, and that entry is added.
                    dest.Add(ConvertItem(item, Nothing))
                End If
            Next
            Return dest
        End Function

        ''' <summary>
        ''' コレクションの差分データを新プロパティに上書き
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV66.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            Dim intCnt As Integer
            ' Holds the destination positions that may be overwritten. It stays Nothing until the
            ' first match, and max always equals the number of filled elements.
            Dim pickupIndexes() As Integer = Nothing
            Dim max As Integer = 0
            Dim insert As Integer = 0
            Dim Element As DataObjectV64.Device.Address.CAbbr

            ' If intStartIndex is past the last element, Exit Function returns the Integer default
            ' of 0, the same value as when no slot is overwritten.
            With destList
                ' コレクション要素数以上は対象外
                If intStartIndex > (.Count - 1) Then Exit Function

                ' 変更がある要素インデックスを控える
                For intCnt = intStartIndex To (.Count - 1)
                    ' Only destination entries flagged Modified or Deleted are recorded. Both
                    ' cases have an empty body, so they drop out of the Select into the ReDim
                    ' below, while every other flag skips to the next index.
                    Select Case .Item(intCnt).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 該当項目がApp制限外で変更直前に削除のケースは考慮せず
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element for each match, and Preserve keeps the
                    ' indexes already stored.
                    ReDim Preserve pickupIndexes(max)
                    pickupIndexes(max) = intCnt
                    max += 1
                Next

                ' 対象データが存在する場合のみ上書き
                If max > 0 Then
                    ' Source items flagged Add, Delete or None that also pass the send-mode check
                    ' fill the recorded positions in order, and source items flagged Modify are
                    ' passed over. Once every slot is filled, the remaining items are not moved.
                    For Each Element In sourceList
                        Select Case Element.EditFlag
                            Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(Element) Then
                                    If insert >= max Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source number, so the
                                    ' slot's own number is saved first and written back
                                    ' afterwards. As a result each overwritten slot keeps its
                                    ' position number and takes only the source content.
                                    Dim strAbbrNo As String = .Item(pickupIndexes(insert)).AbbrNo
                                    ConvertItem(Element, .Item(pickupIndexes(insert)))
                                    ' Puts the saved number back so the destination numbering is
                                    ' unchanged. Only the top-level AbbrNo is restored, and
                                    ' SendConfiguration.AddressInfo.AbbrNo keeps the value copied
                                    ' from the source.
                                    .Item(pickupIndexes(insert)).AbbrNo = strAbbrNo
                                    insert += 1
                                End If
                        End Select
                    Next
                End If

            End With

            ' Returns how many slots were overwritten. Example: destination indexes 1 to 4 with
            ' Modified at 2 and Deleted at 4 give pickupIndexes {2,4}. An Appended sendable source
            ' item fills slot 2, a NotRegistered one is skipped, and a Deleted sendable one fills
            ' slot 4, so the result is 2.
            Return insert
        End Function

        ''' <summary>
        ''' v66登録可能なアドレス帳のみを取得する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV64.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered and True for every
            ' other send mode. It is the single filter that CreateCollection and MoveCollection
            ' use.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV64.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function
        ''' <summary>
        ''' 目的アドレス帳定義データと元アドレス帳定義データの相互変換
        ''' </summary>
        ''' <param name="source">元アドレス帳定義データ</param>
        ''' <param name="dest">目的アドレス帳定義データ</param>
        ''' <returns>目的アドレス帳定義データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.Address.CAbbr, _
                                    ByRef dest As DataObjectV66.Device.Address.CAbbr) _
                                    As DataObjectV66.Device.Address.CAbbr
            ' Because dest is ByRef, a new entry created here is also written back to the caller's
            ' variable, and the same instance is returned.
            If dest Is Nothing Then dest = New DataObjectV66.Device.Address.CAbbr()

            ' Apart from ReferLicence, the nested objects (SendConfiguration, FaxConfiguration and
            ' their children) are written into and not replaced, so they must already exist on
            ' dest.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' 2014-01-14 ReferLicence用V64だと「Level」,「All」,「None」なのでV66用に「Level」のみの文字列に直す
                .ReferLicence = New DataObjectV66.Device.Address.Parameter.CReferLicence
                ' A new ReferLicence object replaces whatever dest held. Only ReferPossibleLevel
                ' comes from the source, and the group number is always set to "0".
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Copies the send settings for every transport (mail, FTP, SMB, box, fax, Internet
                ' fax, SIP fax, IP address fax, WebDAV) no matter which SendMode the entry uses.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' This AbbrNo lives inside AddressInfo and is separate from the top-level
                        ' AbbrNo that MoveCollection restores.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' The fax settings are copied one to one except the Internet fax resolution flags,
                ' which go through ChengeBoolean.
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The V64 resolution values are read as strings and turned into
                                ' the V66 boolean flags, with an empty string giving False.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The edit flag is set last and mapped through GetEditFlag instead of being
                ' copied, since the V64 and V66 enums are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Empty input returns False without calling CBool. In Visual Basic, comparing a Nothing
        ''' string with "" is also True, so Nothing returns False as well.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                ' CBool accepts "True" or "False" in any case, or a numeric string where zero
                ' gives False. Any other text throws InvalidCastException.
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' 目的クラスのデフォルト値にコピーする(JOBTICKET)
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV64.Device.Address.CAbbrCollection) As DataObjectV66.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry, including NotRegistered
            ' ones, so the result has the same count and order as sourceList.
            Dim dest As New DataObjectV66.Device.Address.CAbbrCollection()

            For Each item As DataObjectV64.Device.Address.CAbbr In sourceList
                dest.Add(Convert(item))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' 目的クラスのデフォルト値にコピーする(JOBTICKET)
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV64.Device.Address.CAbbr) As DataObjectV66.Device.Address.CAbbr
            Dim dest As New DataObjectV66.Device.Address.CAbbr()

            ' Defaults are set before the transfer, so any member that Transfer does not write
            ' keeps its V66 default value.
            dest.SetDefault(True)

            '基本部転送クラスの呼び出し
            Dim CTbase As Object = dest
            ' CTbase refers to the same instance as dest, and dest is what gets returned. The
            ' transfer therefore counts only through changes it makes to that instance.
            CTransferByReflection.Transfer(source, CTbase)

            ' Set after the transfer so the mapped flag is the one that remains on dest.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
