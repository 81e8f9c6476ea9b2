' Turns V5.2.1 abbreviated-address entries into V5.3 entries along two routes. CreateCollection
' and MoveCollection both go through ConvertItem, a member-by-member copy that resets the
' refer-licence block to fixed values, and both skip entries that IsEnableSendMode rejects.
' MoveCollection adds nothing: it overwrites destination entries flagged Modified or Deleted while
' keeping each one's own AbbrNo. Convert keeps every entry and builds each one from SetDefault
' plus CTransferByReflection.Transfer. Every route maps EditFlag through CCommon.GetEditFlag, and
' the class has no fields, so calls share no state.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V521toV53.Common

Namespace V521toV53.Address
Public Class CAbbr

    '----------------------------------------------------------------------
    '　機能：短縮コレクション作成処理
    '　引数：変換元リスト
    '　戻値：CAbbrクラスのコレクション
    '----------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

        '変換先のリストを生成する
        Dim result As New DataObjectV53.Device.Address.CAbbrCollection

        Dim SourceItem As DataObjectV521.Device.Address.CAbbr
        For Each SourceItem In sourceList
            ' Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            ' sourceList. An empty source gives an empty collection.
            If CAbbr.IsEnableSendMode(SourceItem) = True Then
                ' Nothing is passed as dest, so ConvertItem creates a fresh V5.3 entry for each
                ' kept item.
                result.Add(ConvertItem(SourceItem, Nothing))
            End If
        Next
        Return result
    End Function

    '----------------------------------------------------------------------
    '　機能：短縮リスト差分ID移送処理
    '　引数：変換元リスト（移送元）
    '　　　：変換先リスト（移送先）
    '　　　：開始HitNo
    '　戻値：移送できた<差分ID>の数
    '----------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV53.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        '差分IDリスト
        Dim aryEditPostion() As Integer = Nothing

        '----------------------------------
        '操作対象リスト取得
        '----------------------------------
        Dim index As Integer = 0
        ' intIndex counts the destination slots filled so far. It also selects the next slot from
        ' aryEditPostion and becomes the return value. The method works in two passes: it first
        ' collects the positions of reusable destination entries, then fills those positions with
        ' eligible source entries in order.
        Dim intIndex As Integer = 0
        ' destList is ByRef but is never reassigned. Only entries already in it are changed, so
        ' its Count stays the same.
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= (.Count - 1) Then
                ' Example: starting at 2, with the entries at positions 2 to 5 flagged Deleted,
                ' some other flag, Modified, and some other flag, positions 2 and 4 are collected
                ' and index ends at 2.
                For n As Integer = intStartIndex To .Count - 1
                    ' Visual Basic cases do not fall through. The empty Modified and Deleted cases
                    ' simply leave the Select and reach the recording lines below, while every
                    ' other flag skips to the next position.
                    Select Case .Item(n).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' Grows the array by one slot per hit and keeps earlier values, so the
                    ' positions stay in ascending order.
                    ReDim Preserve aryEditPostion(index)
                    aryEditPostion(index) = n
                    index = index + 1
                Next

                '----------------------------------
                'データ移送
                '----------------------------------
                If index > 0 Then
                    Dim SourceItem As DataObjectV521.Device.Address.CAbbr
                    ' Sources are visited in collection order and matched first come, first
                    ' served: the first eligible source fills the lowest collected position.
                    For Each SourceItem In sourceList
                        '-------------------------
                        '更新 or 削除
                        '-------------------------
                        Select Case SourceItem.EditFlag
                            ' Only sources flagged Registered or Appended can move. Modified,
                            ' Deleted and any other flag are passed over.
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Applies the same send-mode filter as CreateCollection, so a
                                ' source whose send mode is NotRegistered never takes a slot.
                                If CAbbr.IsEnableSendMode(SourceItem) = True Then
                                    ' Stops once every collected slot is filled, and any remaining
                                    ' eligible sources are not moved. For example, with two slots
                                    ' and three eligible sources, the third is left out and 2 is
                                    ' returned.
                                    If intIndex >= index Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's value, so
                                    ' the slot's own number is saved first.
                                    Dim strAbbrNo As String = .Item(aryEditPostion(intIndex)).AbbrNo
                                    ' dest is not Nothing here, so ConvertItem changes this
                                    ' existing entry in place. Members that ConvertItem does not
                                    ' assign keep the slot's old values.
                                    CAbbr.ConvertItem(SourceItem, .Item(aryEditPostion(intIndex)))
                                    ' A slot with AbbrNo 5 that receives a source with AbbrNo 12
                                    ' ends with the source's content but AbbrNo 5. Only this
                                    ' top-level AbbrNo is kept; the AbbrNo inside AddressInfo
                                    ' still comes from the source.
                                    .Item(aryEditPostion(intIndex)).AbbrNo = strAbbrNo
                                    intIndex = intIndex + 1
                                End If
                                Continue For
                        End Select
                    Next SourceItem
                End If
            End If
        End With

        ' Returns 0 when no Modified or Deleted slot is found or no source qualifies. Otherwise it
        ' returns the number of slots overwritten, which is never more than the number collected.
        Return intIndex
    End Function

    'データ移送可否
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV521.Device.Address.CAbbr) As Boolean
        ' Returns False only when WhatIsMySendMode is NotRegistered. Every other send mode yields
        ' True.
        Select Case source.WhatIsMySendMode
            Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Copies one V5.2.1 entry onto a V5.3 entry member by member and returns that entry. A Nothing
    ''' dest gets a new object, which also reaches the caller through ByRef. A non-Nothing dest is
    ''' updated in place, which is how MoveCollection reuses slots.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.Address.CAbbr, ByRef dest As DataObjectV53.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

        If dest Is Nothing Then
            dest = New DataObjectV53.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced on every call, so a reused slot loses its earlier
            ' refer-licence settings. Only ReferPossibleLevel comes from the source;
            ' UseReferLicence is always "Level" and ReferGroupNo is always "0".
            .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"
            ' SendConfiguration and the objects nested under it are written through but never
            ' created here. They must already exist on dest, or the assignment throws
            ' NullReferenceException. FaxConfiguration below follows the same rule.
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
                    ' These numbers inside AddressInfo are copied from the source even in
                    ' MoveCollection, which restores only the top-level AbbrNo.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' SmimeSetting is filled member by member on dest's existing object, whereas
                    ' SmimeData takes the source's value in one assignment.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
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
                            ' V5.2.1 stores resolution flags as strings and V5.3 as Booleans, so
                            ' each flag passes through ChengeBoolean; "True" becomes True and an
                            ' empty string becomes False.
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
            ' Set last, so a reused slot in MoveCollection has its old Modified or Deleted flag
            ' replaced by the value mapped from the source's flag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    '文字列をBooleanに変換する
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic, a Nothing string also compares equal to String.Empty, so Nothing gives
        ' False too.
        If strParam = String.Empty Then
            Return False
        End If
        ' Visual Basic's string-to-Boolean conversion accepts "True" and "False" in any letter
        ' case as well as numeric text. For example, "1" gives True and "0" gives False, while any
        ' other text throws InvalidCastException.
        Return CType(strParam, Boolean)

    End Function

    '----------------------------------------------------------------------
    '　機能：短縮コレクション変換処理
    '　引数：変換元リスト
    '　戻値：変換されたらコレクション
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DataObjectV521.Device.Address.CAbbrCollection) As DataObjectV53.Device.Address.CAbbrCollection

        '変換先のリストを生成
        Dim result As New DataObjectV53.Device.Address.CAbbrCollection

        Dim SourceItem As DataObjectV521.Device.Address.CAbbr
        ' Unlike CreateCollection, nothing is filtered out: the result has one item per source
        ' item, in the same order.
        For Each SourceItem In sourceList
            ' This call resolves to the single-item Convert overload below, not to ConvertItem.
            result.Add(Convert(SourceItem))
        Next

        Return result
    End Function

    '----------------------------------------------------------------------
    '　機能：短縮情報変換処理
    '　引数：変換元データ
    '　戻値：変換されたらデータ
    '----------------------------------------------------------------------
    Public Shared Function Convert(ByVal source As DataObjectV521.Device.Address.CAbbr) As DataObjectV53.Device.Address.CAbbr

        ' A new object is built for each call, so nothing from an earlier entry survives.
        ' SetDefault runs first, so members the transfer does not write keep their defaults, and
        ' EditFlag is assigned after the transfer so the mapped value is the final one. No step
        ' here fixes ReferLicence to "Level" and "0" the way ConvertItem does.
        Dim result As New DataObjectV53.Device.Address.CAbbr

        'デフォルト値を設定
        result.SetDefault(True)

        '完全同一メンバー分を処理
        CTransferByReflection.Transfer(source, CObj(result))

        '差分ID
        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        '戻り値
        Return result

    End Function

End Class
End Namespace
