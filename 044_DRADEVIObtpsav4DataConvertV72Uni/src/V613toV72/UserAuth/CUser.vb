' Converts user-authentication records from the V613 data objects into their V72 counterparts,
' either as a newly built collection or by overwriting chosen entries of an existing V72
' collection. CreateCollection and MoveCollection both pass each record through ConvertItem.
' ConvertItem hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every routine is Shared and keeps no state between
' calls; the monochrome flag changes only how colour restrictions are carried across. The helpers
' create their destination object when given Nothing and otherwise fill the one passed in.
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V613toV72.Common
Namespace V613toV72.UserAuth

    ''' <summary>
    ''' Holds only Shared routines, so nothing has to be constructed or initialised before calling
    ''' them.
    ''' </summary>
    Public Class CUser

#Region " </Public Methods> "

        ''' <summary>
        ''' 全コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection _
                                     , ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
                                     As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection, and an empty source gives an empty one.
            ' ConvertItem only reads the source records.
            Dim retVal As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem build a new V72 record for
                ' each entry, so the result keeps the source order and count. A Nothing source
                ' entry is added as Nothing, because ConvertItem returns Nothing for it.
                retVal.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return retVal

        End Function


        ''' <summary>
        ''' 指定配列に該当する変更ありのレコードをコピーする
        ''' </summary>
        ''' <param name="sourceList">更新元コレクション</param>
        ''' <param name="destList">更新先コレクション</param>
        ''' <param name="intStartIndex">ターゲットまではコピーしない</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection _
                                     , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection _
                                     , ByVal intStartIndex As Integer _
                                     , ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            ' Counts the source records converted so far and is the value returned. It also
            ' selects the next unused entry in TargetIndex.
            Dim retVal As Integer = 0
            ' Destination indices that may receive data, grown one element at a time with ReDim
            ' Preserve. It stays Nothing when no entry qualifies.
            Dim TargetIndex() As Integer = Nothing
            ' Number of collected indices, which later caps how many source records are moved.
            Dim idx As Integer = 0
            Dim targetCount As Integer = 0


            With destList
                ' Nothing is scanned or copied unless at least one destination entry lies at or
                ' after intStartIndex. In that case the result is 0 and destList is left
                ' untouched.
                If intStartIndex < .Count Then
                    '適用範囲内に変更データが存在するか
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only destination entries flagged Changed or Registered in the V72 enum
                        ' qualify; other entries in the range are left alone.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Changed, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve TargetIndex(idx)
                                TargetIndex(idx) = i
                                idx += 1
                        End Select
                    Next

                    targetCount = idx

                    If targetCount > 0 Then
                        '変更レコードあり
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo In sourceList
                            ' Example: destination entries 2 and 4 are collected (idx = 2) and the
                            ' source holds three changed records. The first is written into entry
                            ' 2, the second into entry 4, the third is skipped, and 2 is returned.
                            ' Source records with any other flag use no slot and are not counted.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Changed _
                                          , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Added _
                                          , DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' The n-th changed, added or deleted source record is
                                    ' converted in place into the n-th collected destination slot.
                                    ' Once every slot is filled, the remaining such records are
                                    ' not moved.
                                    If retVal >= idx Then Exit For
                                    ' The return value is ignored because the existing destination
                                    ' object is filled in place. Its AuthUserSetting and
                                    ' AuthCounter are replaced with new objects, not merged.
                                    ConvertItem(item, .Item(TargetIndex(retVal)), oAppOption, IsMonochrome)
                                    retVal += 1

                            End Select
                        Next
                    Else
                        '変更レコードなし
                    End If
                End If
            End With

            ' The count can be smaller than both the number of collected slots and the number of
            ' changed source records, and it is 0 when nothing qualified.
            Return retVal

        End Function


        ''' <summary>
        ''' 項目の変換
        ''' </summary>
        ''' <param name="source">変換元コレクション</param>
        ''' <param name="dest">変換先コレクション</param>
        ''' <param name="oAppOption">アプリオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo _
                                        , ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing even when dest was supplied, and dest is left
            ' unchanged.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                ' dest is ByVal, so a record created here reaches the caller only through the
                ' return value.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            End If

            ' The settings block is rebuilt from scratch by passing Nothing to
            ' ConvertAuthUserSetting, so settings already on an existing dest are discarded. Later
            ' steps that write into AuthUserSetting must run after this replacement, or their
            ' values would be lost.
            With dest

                '認証ユーザー設定
                .AuthUserSetting = _
                    ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                '認証データがある場合、値をコピーする
                If source.UserAuthData IsNot Nothing Then
                    ' Only card-authentication data is carried across; for any other method the
                    ' dest UserAuthData is not written. It is accessed through With, so it has to
                    ' exist on dest already.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data goes into the newly created AuthUserSetting, which is why
                            ' this step comes after the settings block is replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '認証カウンタがある場合、値をコピーする（現状修正はないが、誤って設定した場合に元に戻せないため；オブジェクトURL（本システム内）を戻せるようにする）
                If source.AuthCounter IsNot Nothing Then

                    ' A new counter object and new lists are created, so counters on an existing
                    ' dest are replaced rather than appended to.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        '合計カウンタリストコピー
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source list must be non-null, since its Count is read directly.
                        ' Entries become new V72 counters in the same order.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        '複写カウンタリストコピー
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        '積算かりたい（印刷）カウンタリストコピー
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        '送信カウンタリストコピー
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        '紙サイズカウンタリストコピー
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies the size
                            ' code instead of a counter type.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                '参照権限ライセンス
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Written into the newly created settings block, so source.AuthUserSetting and
                    ' its ReferLicence chain must be non-null here.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '個別グループ制限
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Group restrictions are not read from the source. Twenty entries numbered "1"
                    ' through "20" are appended, each with only its group number set.
                    For i As Integer = 1 To 20
                        Dim item As New Parameter.CUserReferLicenceGroup()
                        item.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(item)
                    Next
                End With

                '変更フラグ
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V613toV72.Common.CCommon.GetEditFlag(
                            source.EditFlag)

                ' The edit flag above goes through CCommon.GetEditFlag because the V613 and V72
                ' flags belong to different enum types. The counter-clear request is copied
                ' unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the V613 user settings into dest, creating dest when it is Nothing. Because dest
        ''' is ByRef, a newly created object is also stored in the caller's variable as well as
        ''' returned. source must be non-null, as every field is read from it directly.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting _
                                        , ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address '[v2.4.1 Add]FAX宛先対応
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName '[v2.4.1 Add]FAX宛先対応
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Only the send permission of ColorSend is carried across.
                .ColorSend.IsSend = source.ColorSend.IsSend


                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                    '以下、v4追加機能
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload


                    '色 - モノクロ機でBrack Onlyを選択されていた場合はColorMono扱いとする
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' Example: on a monochrome device, EnableCopy2 "BlackOnly" becomes "All",
                        ' while any other value passes through unchanged. The same rule applies to
                        ' print and print-send below.
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send restrictions are copied without the monochrome adjustment.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                    '以上、v4追加機能
                End With

                ' Both forms of the box limit, the flag and limit pair and the LimitOn and
                ' LimitValue pair, are copied as they are.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced by a new counter, which
        ''' the ByRef parameter also hands back to the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count, creating dest when it is Nothing, in the same way as
        ''' ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
