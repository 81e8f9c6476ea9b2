Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V42toV50.Common

Namespace V42toV50.Address

    ''' <summary>
    ''' 共用アドレス帳を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' 共用アドレス帳コレクションクラスを作成する
        ''' </summary>
        ''' <param name="sourceList">元のコレクションクラス</param>
        ''' <returns>変更後のコレクションクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                             ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) _
                             As DataObjectV50.Device.Address.CAbbrCollection

            ' A new collection is built on each call, so an empty source, or one whose entries are
            ' all filtered out, yields an empty collection.
            Dim destList As New DataObjectV50.Device.Address.CAbbrCollection

            For Each source As DataObjectV42.Device.Address.CAbbr In sourceList
                '変換対象のジョブタイプチェック
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V5.0 entry, so each added
                    ' entry is a new object and no earlier destination state is reused.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 共用アドレス帳コレクションクラスの設定を出力先のコレクションクラスコピーする
        ''' </summary>
        ''' <param name="sourceList">共用アドレス帳コレクションクラス</param>
        ''' <param name="destList">(copy先)共用アドレス帳コレクションクラス</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>
        ''' 変換したリストの数
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' index counts the slots actually written and is the return value. intCopyIndex holds
            ' the destination positions eligible for overwrite, and intConvertCount is its length.
            Dim index As Integer = 0
            Dim intCopyIndex() As Integer = Nothing
            Dim intConvertCount As Integer = 0

            '開始インデックス以降に変換するデータがあるか確認する
            If intStartIndex <= destList.Count - 1 Then
                '開始インデックス以降に変換するデータがある
                '開始インデックス以降の編集フラグが「Changed」の場合コピーの対象と判定し、コピー先のインデックスを保持しておく
                '開始インデックス以降の編集フラグが「半角ディスプレイ以外は対応していないデータ」の場合コピー先のインデックスを保持しておく
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only slots whose V5.0 EditFlag is Modified or Registered are collected, and
                    ' slots with other flags are left untouched. Example: with intStartIndex 2 and
                    ' flags Modified, Appended, Registered at positions 2 to 4, intCopyIndex
                    ' becomes {2, 4} and intConvertCount becomes 2.
                    Select Case destList(i).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one element per match and keeps the earlier
                            ' indices. It stays Nothing when no slot qualifies, which is why the
                            ' second loop is guarded by intConvertCount > 0.
                            ReDim Preserve intCopyIndex(intConvertCount)
                            intCopyIndex(intConvertCount) = i
                            intConvertCount += 1
                    End Select
                Next i
                '変換するデータがある確認してから変換を行う
                If intConvertCount > 0 Then
                    ' Source entries are walked in collection order. Entries whose flag is not
                    ' Appended, Modified or Registered, or whose send mode is rejected, do not use
                    ' up a slot.
                    For Each source As DataObjectV42.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered

                                '変換対象のジョブタイプチェック
                                If IsEnableSendMode(source) = True Then
                                    ' The nth qualifying source entry is written into the nth
                                    ' collected slot, in collection order, without matching on
                                    ' AbbrNo. The slot already holds an object (its EditFlag was
                                    ' read during the scan), so ConvertItem overwrites it in
                                    ' place. Qualifying sources past the last collected slot are
                                    ' left out.
                                    If index >= intConvertCount Then Exit For
                                    ConvertItem(source, destList(intCopyIndex(index)))
                                    ' index is advanced only after a write, so the returned count
                                    ' never exceeds intConvertCount.
                                    index = index + 1
                                End If
                            Case Else
                                '処理対象外
                        End Select
                    Next
                End If

            End If

            ' Returns 0 when intStartIndex is past the end of destList, when no slot qualifies, or
            ' when no source entry qualifies; otherwise it returns the number of slots
            ' overwritten. Example: with two collected slots and three qualifying sources, the
            ' third source is dropped and 2 is returned.
            Return index
        End Function

        ''' <summary>
        ''' 対象共用アドレス帳かどうか判定する
        ''' </summary>
        ''' <param name="source">元の共用アドレス|帳</param>
        ''' <returns>対象の場合 true</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV42.Device.Address.CAbbr) As Boolean

            ' The filter is WhatIsMySendMode alone. The None and NotRegistered modes exclude the
            ' entry, and every other value includes it.
            Select Case source.WhatIsMySendMode
                Case DataObjectV42.Device.Common.CEnumDefine.SendModeType.None, DataObjectV42.Device.Common.CEnumDefine.SendModeType.None, DataObjectV42.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    'このデータは処理の対象外
                    Return False
                Case Else
                    '処理の対象
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 項目変換処理
        ''' </summary>
        ''' <param name="source">元の共用アドレス帳</param>
        ''' <param name="dest">変更後の共用アドレス帳</param>
        ''' <returns>V50の共用アドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.Address.CAbbr, ByRef dest As DataObjectV50.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr

            ' dest is ByRef. When the caller passes Nothing, the new object is written back to the
            ' caller's variable and the same object is returned.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.Address.CAbbr
            End If

            With dest

                ' Scalar fields are copied directly. The nested objects below (SendConfiguration,
                ' FaxConfiguration and their children) are not created here, so they must already
                ' exist on dest, or the assignments raise a NullReferenceException.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '利用制限の設定
                .ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced with a new object rather than filled in, so any earlier
                ' values on dest are discarded. The usage mode is fixed to the string Level and
                ' the group number to the string 0; only ReferPossibleLevel comes from the source.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '送信機能ごとのアドレス設定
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

                            '追加したデータ項目[V5.0]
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

                        ' SmimeSetting is filled field by field into the object already on dest,
                        ' while SmimeData is assigned from the source as a whole.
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

                                ' The V4.2 resolution flags are strings, and ChengeBoolean turns
                                ' each into a Boolean. An empty value becomes False, and text that
                                ' is not Boolean or numeric raises an error part way through the
                                ' conversion.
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

                ' The edit state is set after every other field, mapped from the V4.2 flag values
                ' to V5.0 ones.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' V42:文字列=>V50:Bolean変換処理
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>Bolean</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' In Visual Basic, a Nothing string also compares equal to an empty string here, so
            ' both return False without reaching CBool.
            If strParam = "" Then
                Return False
            End If

            ' CBool accepts True or False text in any letter case and numeric text (nonzero gives
            ' True). Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' 共用アドレス帳一覧変換処理
        ''' </summary>
        ''' <param name="sourceList">元の共用アドレス帳</param>
        ''' <returns>V50の共用アドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every source entry regardless of send mode,
            ' and it goes through reflection rather than ConvertItem.
            Dim result As New DataObjectV50.Device.Address.CAbbrCollection

            For Each source As DataObjectV42.Device.Address.CAbbr In sourceList

                result.Add(Convert(source))

            Next

            Return result
        End Function

        ''' <summary>
        ''' 共用アドレス帳変換処理
        ''' </summary>
        ''' <param name="source">元の共用アドレス帳</param>
        ''' <returns>V50の共用アドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr

            Dim dest As New DataObjectV50.Device.Address.CAbbr

            ' Defaults are applied first, so any property the reflection transfer does not write
            ' keeps its SetDefault value.
            dest.SetDefault(True)

            Dim objDest As Object = dest
            ' The typed entry goes through an Object variable to match Transfer's destination
            ' parameter, and dest, the instance created above, is what gets returned. The EditFlag
            ' assigned after this call replaces whatever Transfer copied into that property.
            CTransferByReflection.Transfer(source, objDest)


            '元オブジェクトのステータスをセット
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class

    ''' <summary>
    ''' 共用グループアドレス帳を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CGroupAbbr

        ''' <summary>
        ''' 共用グループアドレス帳一覧変換処理
        ''' </summary>
        ''' <param name="sourceList">元の共用グループアドレス帳一覧</param>
        ''' <returns>V50の共用グループアドレス帳一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CGroupAbbrCollection) As DataObjectV50.Device.Address.CGroupAbbrCollection

            ' Every group entry is converted in source order without filtering, so an empty source
            ' gives an empty collection.
            Dim result As New DataObjectV50.Device.Address.CGroupAbbrCollection

            For Each source As DataObjectV42.Device.Address.CGroupAbbr In sourceList

                result.Add(Convert(source))

            Next

            Return result
        End Function

        ''' <summary>
        ''' 共用グループアドレス帳変換処理
        ''' </summary>
        ''' <param name="source">元の共用グループアドレス帳</param>
        ''' <returns>V50の共用グループアドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CGroupAbbr) As DataObjectV50.Device.Address.CGroupAbbr

            Dim dest As New DataObjectV50.Device.Address.CGroupAbbr


            ' The fields below are written into the defaulted object. ReferLicence is filled in
            ' place rather than replaced, unlike in CAbbr.ConvertItem, and all three of its values
            ' come from the source.
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            ' A fresh list is created and each member number string is appended in source order.
            ' The V5.0 list therefore holds the same entries, duplicates included, and shares no
            ' list object with the source.
            dest.AbbrNoList = New DataObjectV50.Device.Address.Parameter.CAbbrNoList

            For Each strAbbrNo As String In source.AbbrNoList
                dest.AbbrNoList.Add(strAbbrNo)
            Next

            dest.Model = source.Model


            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            '元オブジェクトのステータスをセット
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    ''' <summary>
    ''' プログラムキーを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CProgramKey

        ''' <summary>
        ''' プログラムキー一覧変換処理
        ''' </summary>
        ''' <param name="sourceList">元のプログラムキー一覧</param>
        ''' <returns>V50のプログラムキー一覧</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV42.Device.Address.CProgramKeyCollection) As DataObjectV50.Device.Address.CProgramKeyCollection

            ' Every program key is converted in source order, each into its own defaulted object.
            Dim result As New DataObjectV50.Device.Address.CProgramKeyCollection

            For Each source As DataObjectV42.Device.Address.CProgramKey In sourceList

                result.Add(Convert(source))

            Next

            Return result
        End Function

        ''' <summary>
        ''' プログラムキー変換処理
        ''' </summary>
        ''' <param name="source">元のプログラムキー</param>
        ''' <returns>V50のプログラムキー</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV42.Device.Address.CProgramKey) As DataObjectV50.Device.Address.CProgramKey

            Dim objDest As Object
            Dim dest As New DataObjectV50.Device.Address.CProgramKey

            ' Defaults come first, then the reflection copy, then the edit flag is remapped, the
            ' same sequence as CAbbr.Convert.
            dest.SetDefault(True)

            objDest = dest
            CTransferByReflection.Transfer(source, objDest)

            '元オブジェクトのステータスをセット
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class


End Namespace
