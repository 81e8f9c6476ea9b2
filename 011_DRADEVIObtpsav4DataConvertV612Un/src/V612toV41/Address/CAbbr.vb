' Converts abbreviated (speed-dial) address entries from the V612 model to the V41 model, either
' into new collections or by writing into existing V41 entries. CreateCollection and
' MoveCollection both go through ConvertItem, which copies fields explicitly and filters entries
' with IsEnableSendMode. The Convert overloads instead apply defaults and a reflection transfer,
' with no filtering. MoveCollection is the update path: it reuses V41 slots already marked
' Modified or Deleted and keeps each slot's own AbbrNo. Every path ends by mapping the edit flag
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV41.Common
Imports V6 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports V6Common = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports V41Common = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace V612toV41.Address

    ''' <summary>
    ''' 短縮宛先情報クラス
    ''' </summary>
    ''' <remarks></remarks>

    Public Class CAbbr
        ''' <summary>
        ''' 短縮宛先一覧を作成する
        ''' </summary>
        ''' <param name="sourceList">変換前の一覧</param>
        ''' <returns>変換後の一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V6.CAbbrCollection) As V41.CAbbrCollection
            ' 変換後のコレクションを作成し、設定を行う
            Dim result As New V41.CAbbrCollection
            ' Entries rejected by IsEnableSendMode are dropped entirely, so the result can be
            ' shorter than sourceList; an empty source gives an empty collection.
            For Each source As V6.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V41 entry instead of
                    ' writing into an existing one.
                    result.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' 登録ではなく更新で使用する/データベースに登録されている場合のみ変換される
        ''' </summary>
        ''' <param name="sourceList">変換前のデータ</param>
        ''' <param name="destList">変換後のデータ</param>
        ''' <param name="intStartIndex">更新開始インデックス</param>
        ''' <returns>変換されたデータの総数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V6.CAbbrCollection, ByRef destList As V41.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' Works in two passes. First it records, from intStartIndex on, the positions in
            ' destList whose entries are Modified or Deleted. Then it walks sourceList and
            ' overwrites those positions in order with the V41 form of each source entry that is
            ' Registered, Appended or Modified and passes IsEnableSendMode. destList is changed in
            ' place; no entries are added or removed, and the return value is the number of slots
            ' overwritten.
            Dim i As Integer
            Dim listIndex As Integer
            Dim intIndex As Integer
            ' intList holds the recorded destList positions and stays Nothing when none are found;
            ' listIndex counts them and intIndex counts the slots already filled.
            Dim intList() As Integer = Nothing

            ' 状態を初期化
            listIndex = 0
            intIndex = 0

            ' 既存のオブジェクトで更新があるものの添え字を調査し配列に保持
            With destList

                ' No indexes are collected, and nothing is overwritten, unless intStartIndex is
                ' at most Count - 1.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with five entries and intStartIndex 2, if entries 2, 3 and 4 are
                    ' Modified, Registered and Deleted, intList becomes {2, 4} and listIndex
                    ' becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V41Common.CEnumDefine.EEditFlag.Modified, _
                                 V41Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per match, keeping positions in
                                ' ascending order so that slots are filled front to back.
                                ReDim Preserve intList(listIndex)
                                intList(listIndex) = i
                                listIndex = listIndex + 1
                            Case Else
                                ' 何もしない
                        End Select
                    Next i
                End If

                ' 変換対象のオブジェクトが存在する場合 
                If listIndex > 0 Then

                    ' 添え字配列を順番に参照
                    For Each itemV6 As V6.CAbbr In sourceList
                        ' Continuing the example, take send-enabled source entries A Registered, B
                        ' Deleted, C Modified and D Appended. A goes into slot 2 and C into slot
                        ' 4. B is skipped by its flag, and D is skipped because both slots are
                        ' used, so 2 is returned.
                        Select Case itemV6.EditFlag
                            Case V6Common.CEnumDefine.EEditFlag.Registered, _
                                 V6Common.CEnumDefine.EEditFlag.Appended, _
                                 V6Common.CEnumDefine.EEditFlag.Modified
                                ' The intIndex < listIndex check stops reads past the end of
                                ' intList once every recorded slot is filled; extra qualifying
                                ' source entries are ignored, not appended.
                                If IsEnableSendMode(itemV6) AndAlso intIndex < listIndex Then
                                    ' 変換
                                    Dim strAbbrNo As String = .Item(intList(intIndex)).AbbrNo
                                    ' The existing entry is not Nothing, so ConvertItem fills that
                                    ' object instead of creating a new one.
                                    CAbbr.ConvertItem(itemV6, .Item(intList(intIndex)))
                                    .Item(intList(intIndex)).AbbrNo = strAbbrNo
                                    intIndex = intIndex + 1
                                End If
                            Case Else
                                ' 何もしない
                        End Select
                    Next

                End If

            End With

            ' Returns 0 when destList has no Modified or Deleted entry at or after intStartIndex,
            ' or when no source entry qualifies.
            Return intIndex

        End Function

        ''' <summary>
        ''' sourceが変換対象か
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>False:スキャン専用とPC宛先は変換しない</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As V6.CAbbr) As Boolean
            ' Returns False only when the source's send mode is NotRegistered; every other send
            ' mode counts as convertible.
            Select Case source.WhatIsMySendMode
                Case V6Common.CEnumDefine.SendModeType.NotRegistered, _
                     V6Common.CEnumDefine.SendModeType.NotRegistered, _
                     V6Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select
            Return True
        End Function

        ''' <summary>
        ''' 短縮宛先情報クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V6.CAbbr, ByRef dest As V41.CAbbr) As V41.CAbbr

            ' 未作成の場合は作成する
            If dest Is Nothing Then
                ' A new entry is created only when the caller passes Nothing; because dest is
                ' ByRef, the caller's variable then refers to the new object as well.
                dest = New V41.CAbbr
            End If

            ' Fields are copied one by one, so any V41 field not named below keeps whatever value
            ' dest already had, which matters when MoveCollection reuses an existing entry.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is always replaced with a new object. Only the permitted level
                ' comes from the source; the use mode is fixed to "Level" and the group number to
                ' "0", unlike CGroupAbbr, which copies all three.
                .ReferLicence = New V41.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' The SendConfiguration and FaxConfiguration sections are written into the
                ' sub-objects dest already holds, so those objects must exist on dest before this
                ' runs.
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
                        ' Every per-mode block below is copied whatever the SendMode is, so the
                        ' V41 entry carries the settings of all transport types, not only the
                        ' active one.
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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' 再設計で追加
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
                            ' CommLine itself is not copied. dest's value is set to "None" only
                            ' when the source uses "Line3" or "Line4"; otherwise it stays as it
                            ' already was on dest.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line3") _
                               OrElse source.FaxConfiguration.FaxCommonMode.CommLine.CommLine.Equals("Line4") Then
                                .CommLine = "None"
                            End If
                        End With


                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        ' バージョン番号削除時に追加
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
                        ' 再設計で追加 終了

                    End With

                    With .IfaxMode

                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V612 resolution flags are strings; ChengeBoolean turns each
                                ' one into a Boolean, so "True" becomes True and an empty value
                                ' becomes False.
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
                    ' 再設計で追加 終了

                End With
                ' EditFlag is set last through CCommon.GetEditFlag instead of being copied, since
                ' the two models use separate EEditFlag enumerations.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object held in dest, whether it was passed in or created above.
            Return dest

        End Function

        ''' <summary>
        ''' Converts a flag string to Boolean. An empty string gives False, and so does Nothing,
        ''' since Visual Basic compares Nothing as equal to "". Otherwise CBool parses the text:
        ''' "True" or "1" give True, "False" or "0" give False, and any other text raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

        ''' <summary>
        ''' 短縮宛先一覧を変換する
        ''' </summary>
        ''' <param name="sourceList">変換前の一覧</param>
        ''' <returns>変換後の一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As V6.CAbbrCollection) As V41.CAbbrCollection
            ' 変換後のコレクションを作成し、設定を行う
            Dim result As New V41.CAbbrCollection
            ' Unlike CreateCollection, every entry is converted with no send-mode filter, so the
            ' result has as many entries as sourceList.
            For Each source As V6.CAbbr In sourceList
                result.Add(CAbbr.Convert(source))
            Next
            Return result
        End Function

        ''' <summary>
        ''' 短縮宛先情報クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>変換後のデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As V6.CAbbr) As V41.CAbbr

            Dim result As New V41.CAbbr

            ' デフォルト値を設定
            result.SetDefault(True)

            ' The transfer runs after SetDefault so that whatever it writes replaces the defaults;
            ' fields it leaves alone keep their default values.
            CTransferByReflection.Transfer(source, CType(result, Object))

            ' EditFlag is assigned after the transfer so that the value mapped by
            ' CCommon.GetEditFlag is the one kept.
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result

        End Function

    End Class
End Namespace
