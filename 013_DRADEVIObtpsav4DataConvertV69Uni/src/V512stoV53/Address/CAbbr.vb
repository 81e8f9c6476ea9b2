' Converts V512s address-book abbreviation entries into V53 entries in three ways.
' CreateCollection builds a new collection from the entries whose send mode passes
' IsEnableSendMode, and it fills each one through ConvertItem. MoveCollection writes converted
' entries into the NotRegistered or Deleted slots of an existing V53 list, from a start index
' onward, and keeps each slot's own AbbrNo. ConvertItem copies fields one at a time and adds a few
' fixed values and one correction. The Convert overloads instead fill a defaulted object by
' reflection and apply no send-mode filter. Every conversion maps EditFlag through
' CCommon.GetEditFlag.
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address
Imports DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Common
Imports DRADEVIO.BT.PSA.V4.DataConvertV69.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.Address

    ''' <summary>
    ''' v512s -> v53
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' AbbrNolistをV53用に変換します
        ''' </summary>
        ''' <remarks>V69では送信モードが不一致なら取り込まない！</remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbrCollection _
                                                 ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbrCollection
            ' The result holds only the accepted entries, in source order, so its count can be
            ' lower than that of sourceList. Source EditFlag values are not checked here, unlike
            ' in MoveCollection.
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbrCollection

            For Each orgItem As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbr In sourceList

                If IsEnableSendMode(orgItem) Then
                    ' Nothing is passed as dest, so ConvertItem creates a new V53 entry and only
                    ' its return value is used.
                    dest.Add(ConvertItem(orgItem, Nothing))
                End If

            Next

            Return dest

        End Function
        ''' <summary>
        ''' フィールドの移動
        ''' </summary>
        ''' <param name="sourceList">移動元のリスト</param>
        ''' <param name="destList">移動先のリスト</param>
        ''' <param name="intStartIndex">移動先のリストの開始インデックス</param>
        ''' <returns>target内で登録されあ有効データ数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer
            Dim index As Integer
            ' Holds the indexes of free destination slots and grows by one element at a time with
            ' ReDim Preserve. It stays Nothing when no slot is free, which is why the move loop is
            ' guarded by intTargetCount.
            Dim intTarget() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            Dim intDestListMaxIndex As Integer = 0
            ' Points to the next free slot to fill. When the loops end it equals the number of
            ' entries placed, and that number is returned.
            Dim intSourceIndex As Integer = 0

            With destList
                ' Nothing is moved unless intStartIndex is at or below the last index of destList.
                ' Otherwise 0 is returned and destList is untouched.
                If intStartIndex <= .Count - 1 Then
                    ' Scans from intStartIndex to the end of the list. Example: with Count 8 and
                    ' intStartIndex 5, where slot 5 is Registered, slot 6 NotRegistered and slot 7
                    ' Deleted, intTarget becomes {6, 7} and intTargetCount becomes 2.
                    For index = intStartIndex To .Count - 1
                        Select Case .Item(index).EditFlag
                            Case CEnumDefine.EEditFlag.NotRegistered, CEnumDefine.EEditFlag.Deleted
                                '移動可能なインデックスを取得
                                ReDim Preserve intTarget(intTargetCount)
                                intTarget(intTargetCount) = index
                                intTargetCount += 1
                            ' Slots that hold live data are never overwritten. Any flag other than
                            ' NotRegistered or Deleted, including Appended, leaves the slot in
                            ' place.
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                '何もしない
                        End Select
                    Next

                    '移動
                    If intTargetCount > 0 Then

                        ' Source entries fill the free slots one each, in collection order. Blank
                        ' or Deleted source entries and those with a rejected send mode take no
                        ' slot. Entries beyond the free slots are not placed, since intTarget
                        ' holds only the free indexes. In the example, two placed
                        ' entries land in 6 and 7 and 2 is returned.
                        For Each orgItem As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbr In sourceList
                            Select Case orgItem.EditFlag
                                Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered

                                    ' The second test stops placement once every free slot is
                                    ' used. Later source entries are still visited but are
                                    ' ignored.
                                    If IsEnableSendMode(orgItem) AndAlso intSourceIndex < intTargetCount Then
                                        '並び順はコレクション順に複製します
                                        Dim strAbbrNo As String = destList(intTarget(intSourceIndex)).AbbrNo
                                        ' The slot object is not Nothing, so ConvertItem fills
                                        ' that same object and does not create a new one. Any
                                        ' property that ConvertItem does not assign keeps the
                                        ' value the slot already had.
                                        ConvertItem(orgItem, destList(intTarget(intSourceIndex)))
                                        destList(intTarget(intSourceIndex)).AbbrNo = strAbbrNo
                                        intSourceIndex += 1
                                    End If
                            End Select
                        Next

                    End If

                End If
            End With

            ' The result is zero when intStartIndex is past the last index, when no slot is free,
            ' or when no source entry qualifies.
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Decides whether an entry can be converted at all. An entry whose WhatIsMySendMode is
        ''' NotRegistered is rejected, and any other send mode is accepted. CreateCollection and
        ''' MoveCollection call it, but Convert does not.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered, CEnumDefine.SendModeType.NotRegistered
                    '"e-DocBox", "フォルダを範囲指定してスキャン(SMB)", "フォルダを範囲指定してスキャン"
                    Return False
                Case Else
                    '使用可
            End Select

            Return True
        End Function

        ''' <summary>
        ''' 個別機能をV53に変換します
        ''' </summary>
        ''' <param name="source">V512s機能情報</param>
        ''' <param name="dest">V53機能情報</param>
        ''' <remarks>ファイル差分によるフィールド違いはこの階層で行われます</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbr, _
                              ByRef dest As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbr _
                              ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbr

            ' A Nothing dest gets a new object. Because dest is ByRef, the caller's variable
            ' receives that object too, and the same reference is returned.
            If dest Is Nothing Then dest = New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '-----------------------------------
                '非同期パラメータを初期化
                '-----------------------------------
                .ReferLicence = New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '------------------------------------------
                '  送信設定
                '------------------------------------------
                With .SendConfiguration
                    ' SendConfiguration and its nested objects are not recreated. The nested With
                    ' blocks write into the objects dest already has, so those objects must exist
                    ' on dest.
                    .SendGroup = source.SendConfiguration.SendGroup
                    '------------------------------------------
                    '  通知方法
                    '------------------------------------------
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    '-----------------------------------
                    '送信時のメール件名・本文
                    '-----------------------------------
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    '-----------------------------------
                    '宛先情報
                    '-----------------------------------
                    With .AddressInfo
                        ' Every transport block below is copied regardless of SendMode, so
                        ' settings for modes other than the selected one are carried over as well.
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
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '-----------------------------------
                        'ローカル宛先登録番号
                        '-----------------------------------
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        '-----------------------------------
                        '宛先グループローカル登録番号
                        '-----------------------------------
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        '-----------------------------------
                        '証明書設定
                        '-----------------------------------
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                '------------------------------------------
                '  ＦＡＸ設定
                '------------------------------------------
                With .FaxConfiguration
                    ' Only Model is taken from NetworkFaxMode; its other properties keep whatever
                    ' values dest already had.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    '------------------------------------------
                    '  共通設定
                    '------------------------------------------
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        ' IsEcmOFF and IsV34ModemOFF are never both left True. If the source has
                        ' True for both, the result is IsEcmOFF True and IsV34ModemOFF False. The
                        ' check reads the dest values just assigned, so it must stay after both
                        ' copies.
                        If .IsV34ModemOFF = True AndAlso .IsEcmOFF = True Then
                            .IsV34ModemOFF = False
                        End If
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    '------------------------------------------
                    '  送信モード
                    '------------------------------------------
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

                    '------------------------------------------
                    '  Ｉ－ＦＡＸ設定
                    '------------------------------------------
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V512s resolution flags are strings and the V53 flags are
                                ' Booleans, so each value passes through ChengeBoolean.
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

                ' EditFlag is mapped through CCommon.GetEditFlag rather than copied, and it is the
                ' last field ConvertItem sets.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''V512sに対応するまで
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, because VB string comparison
            ' treats Nothing as equal to "". Any other text goes to CBool. CBool accepts True or
            ' False in any letter case and numeric strings, where nonzero means True. On any other
            ' text it throws InvalidCastException, which passes out of ConvertItem.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' 機能リストをV53用に変換します
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbrCollection _
                                                 ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbrCollection
            ' Converts every entry with no send-mode or edit-flag filter, so the result has
            ' exactly one item per source entry, in the same order.
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbrCollection

            For Each orgItem As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbr In sourceList
                dest.Add(Convert(orgItem))
            Next

            Return dest

        End Function

        ''' <summary>
        ''' 個別の機能をV53に変換します
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.BT.PSA.V4.DataObjectV512s.Device.Address.CAbbr _
                                    ) As DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbr
            Dim dest As New DRADEVIO.BT.PSA.V4.DataObjectV53.Device.Address.CAbbr
            ' Defaults are set before the reflection transfer so the transfer writes over them.
            ' EditFlag is set afterwards, so the mapped source flag replaces whatever the transfer
            ' left there.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
