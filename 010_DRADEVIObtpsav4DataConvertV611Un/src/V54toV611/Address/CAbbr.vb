' Converts address-book abbreviation entries from the V54 data objects to the V611 ones, by three
' routes. CreateCollection builds a new V611 collection from every V54 entry whose send mode
' passes IsEnableSendMode, and fills each entry with ConvertItem's field-by-field copy.
' MoveCollection instead overwrites existing V611 entries in place, pairing the Modified entries
' of the source with the Modified slots of the destination in order. The two Convert overloads
' skip the send-mode filter, start each item from SetDefault(True) and copy through
' CTransferByReflection.Transfer. Every route finishes an item by mapping EditFlag through
' CCommon.GetEditFlag.
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V54toV611.Common
Imports KmV61 = DRADEVIO.bt.psa.v4.dataObjectV611
Imports KmV54 = DRADEVIO.bt.psa.v4.dataObjectV54

Namespace V54toV611.Address
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so there is no shared state and the
    ''' methods can be called in any order.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        '''複数アイテム作成処理
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As KmV54.Device.Address.CAbbrCollection _
                                    ) As KmV61.Device.Address.CAbbrCollection

            ' Items are added in source order, so an empty source, or one where every entry is
            ' filtered out, gives an empty collection rather than Nothing.
            Dim destList As New KmV61.Device.Address.CAbbrCollection

            For Each source As KmV54.Device.Address.CAbbr In sourceList
                'ファイルに保存できないモードであれば無視
                If IsEnableSendMode(source) Then
                    With destList
                        ' Passing Nothing as dest makes ConvertItem create a fresh V611 item,
                        ' which it fills and then returns for Add.
                        .Add(ConvertItem(source, Nothing))
                    End With
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        '''複数アイテム移動処理
        ''' </summary>
        ''' <returns>
        '''アイテムの移動数
        ''' </returns>
        Public Shared Function MoveCollection(ByVal sourceList As KmV54.Device.Address.CAbbrCollection _
                                    , ByRef destList As KmV61.Device.Address.CAbbrCollection _
                                    , ByVal intStartIndex As Integer _
                                     ) As Integer
            Dim intCount As Integer
            ' Holds the destination indices of the Modified slots. It grows by one element at a
            ' time through ReDim Preserve and stays Nothing when no slot qualifies.
            Dim aryIndex() As Integer = Nothing
            ' Counts the slots found in the destination scan and caps how many source items can be
            ' written.
            Dim intMoveCount As Integer = 0
            ' Counts the source items actually written and is the return value, so it never
            ' exceeds intMoveCount.
            Dim intTargetCount As Integer = 0

            ' Nothing is moved and 0 is returned unless the start index is below Count.
            If intStartIndex < destList.Count Then
                With destList
                    ' Only slots from intStartIndex to the end are considered; earlier slots are
                    ' never overwritten.
                    For intCount = intStartIndex To .Count - 1 Step 1
                        ' Only destination slots whose EditFlag is Modified are recorded as
                        ' targets; any other flag leaves the slot untouched.
                        Select Case .Item(intCount).EditFlag
                            Case KmV61.Device.Common.CEnumDefine.EEditFlag.Modified, KmV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                '編集可能であれば


                                ReDim Preserve aryIndex(intMoveCount)
                                ' Example: with five destination items, intStartIndex 2, and items
                                ' 2 and 4 Modified, aryIndex ends as {2, 4} and intMoveCount as 2.
                                aryIndex(intMoveCount) = intCount
                                intMoveCount = intMoveCount + 1
                            Case Else
                                '上記以外の場合はスルー
                        End Select
                    Next
                End With

                '移動対象のデータが１件でもあったら


                If intMoveCount > 0 Then

                    ' Source items are matched to the recorded slots purely by position: the n-th
                    ' qualifying source item goes to the n-th recorded slot.
                    For Each source As KmV54.Device.Address.CAbbr In sourceList
                        ' A source item must be Modified and have a sendable mode; any other item
                        ' neither uses up a slot nor adds to the count.
                        Select Case source.EditFlag
                            Case KmV54.Device.Common.CEnumDefine.EEditFlag.Modified, KmV54.Device.Common.CEnumDefine.EEditFlag.Modified, KmV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                'アイテムの状態が上記の場合処理する

                                If IsEnableSendMode(source) AndAlso intTargetCount < intMoveCount Then
                                    'アイテムの設定タイプを見て
                                    'ファイルに保存できないモードであれば
                                    '無視


                                    With destList
                                        ' The slot's current item is passed in, so ConvertItem
                                        ' finds dest not Nothing and overwrites that object's
                                        ' fields instead of building a new one. Continuing the
                                        ' example, if three source items qualify, the first two
                                        ' fill slots 2 and 4 and the third is left out because
                                        ' intTargetCount has reached intMoveCount.
                                        ConvertItem(source, .Item(aryIndex(intTargetCount)))
                                    End With
                                    intTargetCount = intTargetCount + 1


                                End If
                            Case Else
                                'その他は無視


                        End Select

                    Next

                End If


            End If


            ' Returns 0 when intStartIndex is not below Count or no slot is Modified. Otherwise it
            ' returns the number of slots overwritten, which is less than intMoveCount when fewer
            ' source items qualify.
            Return intTargetCount
        End Function

        ''' <summary>
        ''' アイテムの設定タイプを見てファイルに保存できるかチェック
        ''' </summary>
        Private Shared Function IsEnableSendMode( _
                    ByVal source As KmV54.Device.Address.CAbbr _
                                ) As Boolean

            ' Only the NotRegistered send mode gives False; every other value falls through to
            ' True.
            Select Case source.WhatIsMySendMode
                Case KmV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, KmV54.Device.Common.CEnumDefine.SendModeType.NotRegistered, KmV54.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
            End Select
            Return True
        End Function


        ''' <summary>
        ''' アイテムごとに変換処理
        ''' </summary>
        Public Overloads Shared Function ConvertItem( _
                    ByVal source As KmV54.Device.Address.CAbbr _
                    , ByRef dest As KmV61.Device.Address.CAbbr _
                             ) As KmV61.Device.Address.CAbbr

            ' When dest is Nothing a new item is created, and because dest is ByRef the caller's
            ' variable is set to it too. Otherwise the existing object is updated and the same
            ' reference is returned.
            If dest Is Nothing Then dest = New KmV61.Device.Address.CAbbr


            ' CAbadcの親クラスのならんだ順にコピー
            ' AddNewの場合は別処理
            With dest
                'アイテムをコピー

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '送信可能レベルは再判断
                .ReferLicence = New KmV61.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '関連するクラスから下に順番に処理
                With .SendConfiguration '送信設定情報
                    '直アドレスを見て送信可否を決める
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' The nested objects under dest are written through here rather than replaced,
                    ' so SendConfiguration and each sub-object must already exist on dest. Any
                    ' member not assigned below keeps whatever dest held before.
                    With .NotificationMode   '通知設定
                        '宛先登録：必要な項目全てコピー
                        '宛先登録：項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                        '対応するにはフィールドをすべてコピーしなおす必要がある
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode     'Eメールモード
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    With .EmailInfo    'Eメールアドレス情報
                        '宛先登録：必要な項目全てコピー
                        '宛先登録：項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                        '対応するにはフィールドをすべてコピーしなおす必要がある
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo    'アドレス情報
                        '宛先登録：必要な項目全てコピー
                        '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                        '対応するにはフィールドをすべてコピーしなおす必要がある

                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '<!-- Eメール -->
                        With .EmailMode 'Eメールモード
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        '<!-- 指定フォルダーに保存 -->
                        With .FtpServerMode   'FTPサーバーモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある

                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With

                        With .SmbMode   'SMBモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある

                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        With .BoxMode   'ボックスモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        '<!-- ファクス -->
                        With .FaxMode 'ファクスモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '<!-- Internetファクス -->
                        With .IfaxMode  'Internetファクス
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '<!-- IP-FAX  -->
                        With .SipFaxMode     'SIPFAXモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        '<!-- IAddress-fax  -->
                        With .IPAddressFaxMode 'IPAddressfaxモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        With .WebDavMode    'WebDavモード
                            '宛先登録：必要な項目全てコピー
                            '項目の内容を別の変数にコピーすると同じ内容が入ってしまう
                            '対応するにはフィールドをすべてコピーしなおす必要がある
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        'Eメール情報グループではないので番号は別でコピー
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        ' AbbrNo is set twice, once on the entry itself and once inside
                        ' AddressInfo, each from its own source field.
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        'グループではないので別でコピー'
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'IFAX関連はV54から変更ないが、pcw向けに追加
                With .FaxConfiguration
                    ' Only Model is taken from NetworkFaxMode; its other members keep dest's
                    ' existing values.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'ファクス共通設定
                    With .FaxCommonMode
                        ' The fax common, fax send and Ifax capability groups are copied field by
                        ' field with no conversion, apart from the resolution flags below.
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        '回線情報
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

                    'ファクス送信設定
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
                                ' The V54 resolution flags are strings while the V611 properties
                                ' are Boolean, so each one goes through ChengeBoolean. For
                                ' example, "True" becomes True and "" becomes False.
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


                ' EditFlag is set last and mapped through CCommon.GetEditFlag, because the V54 and
                ' V611 edit-flag enums are separate types in different namespaces.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to, so callers can use either the
            ' return value or the ByRef argument.
            Return dest
        End Function

        ''' <summary>
        ''' Maps a V54 string flag to Boolean. Nothing or "" gives False, because VB compares
        ''' Nothing as equal to "". Any other text goes to CBool, which accepts "True" or "False" in
        ''' any case, or a number where nonzero is True; other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        '''変換処理(複数アイテム用)
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As KmV54.Device.Address.CAbbrCollection _
                                    ) As KmV61.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every source item, including NotRegistered
            ' ones, and uses the reflection route rather than ConvertItem.
            Dim destList As New KmV61.Device.Address.CAbbrCollection

            For Each source As KmV54.Device.Address.CAbbr In sourceList
                '各アイテムを１件変換する
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' バージョンアップ時のアイテムごとに変換処理
        ''' </summary>
        Public Overloads Shared Function Convert( _
                    ByVal source As KmV54.Device.Address.CAbbr _
                                ) As KmV61.Device.Address.CAbbr
            ' Each new item is reset with SetDefault(True) before Transfer, so any member that
            ' Transfer does not set keeps the value SetDefault gave it.
            Dim dest As New KmV61.Device.Address.CAbbr
            ' クラスの初期化
            dest.SetDefault(True)

            ' Transfer is handed the item through an Object-typed variable. dest and objDest refer
            ' to the same object, so dest sees everything Transfer writes.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)

            ' This is set after Transfer, so the mapped flag replaces whatever Transfer wrote to
            ' EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)   '現状オブジェクトによってフラグタイプがバラバラであるため'

            Return dest
        End Function


    End Class
End Namespace
