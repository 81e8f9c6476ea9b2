' Converts user-authentication records from the V72 data objects into the matching V42 data
' objects, and every method is Shared with no stored state. CreateCollection builds a new
' destination list by sending each source user through ConvertItem with no destination.
' MoveCollection instead writes into entries already in a destination list, pairing source entries
' whose edit flag is 0, 1 or 3 with destination positions whose flag is 2 or 4. ConvertItem copies
' one user and hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The CAppOption is passed down so "BlackOnly" function
' settings can be turned into an on/off value.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV42.Common

Namespace V72toV42.UserAuth
    ''' <summary>
    ''' ユーザー認証の変換クラス
    ''' </summary>
    Public Class CUser
        '------------------------------------------------------------------------------
        ' 機能：認証デバイスユーザー情報格納クラスのコレクションを作成します
        ' 引数：ByVal sourceList        :   変換元データ　CUserInfoCollectionオブジェクト
        ' 戻値：変換先データ　CUserInfoCollectionオブジェクト
        '------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV42.Device.UserAuth.CUserInfoCollection
            '変換先データを宣言
            Dim destlist As New DataObjectV42.Device.UserAuth.CUserInfoCollection
            ' For Each over a sourceList of Nothing throws, so the caller must pass a list.
            ' Because Nothing is passed as the destination, each user becomes a new V42 object. A
            ' Nothing element makes ConvertItem return Nothing, and that Nothing is still added,
            ' so the result keeps the source's length and order.
            For Each sourceIndex As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                'コレクションに変換した1件のデータを追加
                destlist.Add(CUser.ConvertItem(sourceIndex, Nothing, oAppOption))
            Next
            '変換先データを返す
            Return destlist
        End Function

        '------------------------------------------------------------------------------
        ' 機能：認証デバイスユーザー情報格納クラスのコレクションの値を設定します
        ' 引数：ByVal sourceList        :   変換元データ　CUserInfoCollectionオブジェクト
        '       ByRef destList          :   変換先データ　CUserInfoCollectionオブジェクト
        '       ByVal intStartIndex     :   差分ユーザー情報の開始インデックス
        ' 戻値：差分コピーの場合の変換済件数
        '------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                      ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                                      ByVal intStartIndex As Integer, _
                                                      ByVal oAppOption As CAppOption) As Integer
            ' Holds the destination positions waiting for data, grown one slot at a time. It stays
            ' Nothing when no position qualifies.
            Dim intUserIndex() As Integer = Nothing
            Dim intSettingCNT As Integer = 0 ' 新規登録＆編集(コピーor作成）IDをカウントする
            ' Counts source entries written into destination slots and is also the return value.
            Dim intChgStandByCNT As Integer = 0
            ' ユーザー情報数分ループ
            If intStartIndex <= destList.Count - 1 Then
                ' Only positions from intStartIndex to the end are scanned. For example, with five
                ' destination entries and intStartIndex 2, positions 2, 3 and 4 are checked. A
                ' start index past the end skips everything and 0 is returned.
                For intUserCNT As Integer = intStartIndex To destList.Count - 1
                    ' Flags are compared by the numeric values 2 and 4 cast to the V42 enum.
                    ' Positions with any other flag are left untouched.
                    Select Case destList(intUserCNT).EditFlag
                        Case CType(2, DataObjectV42.Device.Common.CEnumDefine.EEditFlag), _
                                            CType(4, DataObjectV42.Device.Common.CEnumDefine.EEditFlag)
                            ' ReDim Preserve makes the array intSettingCNT + 1 long and keeps the
                            ' earlier positions. If positions 3 and 4 qualify, intUserIndex ends
                            ' as {3, 4} and intSettingCNT as 2.
                            ReDim Preserve intUserIndex(intSettingCNT)
                            intUserIndex(intSettingCNT) = intUserCNT
                            intSettingCNT = intSettingCNT + 1
                    End Select

                Next
                ' This guard keeps intUserIndex from being indexed while it is still Nothing. With
                ' no pending slots the source list is not read at all.
                If intSettingCNT > 0 Then
                    ' Source entries with other flags are skipped and do not use up a slot, so
                    ' order among the eligible entries decides the pairing.
                    For Each sourceIndex As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceIndex.EditFlag
                            Case CType(0, DataObjectV72.Device.Common.CEnumDefine.EEditFlag), _
                                                      CType(1, DataObjectV72.Device.Common.CEnumDefine.EEditFlag), CType(3, DataObjectV72.Device.Common.CEnumDefine.EEditFlag)
                                ' Pairing is by position: the n-th source entry with flag 0, 1 or
                                ' 3 fills the n-th pending destination slot. Entries left over once
                                ' the intSettingCNT collected slots are filled are not written.
                                If intChgStandByCNT >= intSettingCNT Then Exit For
                                ' The existing destination object is changed in place and the
                                ' returned reference is ignored. ConvertItem still swaps in a new
                                ' AuthUserSetting and a new AuthCounter on that object.
                                ConvertItem(sourceIndex, destList(intUserIndex(intChgStandByCNT)), oAppOption)
                                ' The result can never exceed intSettingCNT. With 2 slots and 3
                                ' eligible source entries, 2 is returned and the third entry is
                                ' not written.
                                intChgStandByCNT = intChgStandByCNT + 1
                        End Select
                    Next
                End If
            End If
            ' 件数を返す
            Return intChgStandByCNT
        End Function

        ''' <summary>
        ''' ユーザー１件分の設定を行う
        ''' </summary>
        ''' <param name="source">設定元クラス</param>
        ''' <param name="dest">設定先クラス</param>
        ''' <param name="oAppOption">アプリケーションオプション情報</param>
        ''' <returns>設定先クラス</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV42.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and no destination object is created.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so an object created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.CUserInfo
            With dest
                'ユーザー認証グループ情報を作成
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    ' This works on the UserAuthData object the destination already holds and
                    ' never creates one, so it must already exist on dest.
                    With .UserAuthData
                        'ユーザー認証データ取得
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            ' Only the "CardAuth" method is copied. For any other method the
                            ' destination's UserAuthData keeps its previous values.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must run after AuthUserSetting is rebuilt above, or the newly
                            ' built object would replace the copied card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' When the source has no counters, dest.AuthCounter is left as it was.
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is made, so no entries from a reused destination
                    ' survive.
                    .AuthCounter = New DataObjectV42.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        'ユーザー認証カウンタ情報を作成
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim index As Integer = 0
                        'トータル枚数情報を作成
                        .TotalCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt from scratch, one converted entry per source entry.
                        ' An empty source list gives the range 0 To -1, so the loop does not run
                        ' and the list stays empty. Every counter list on the source must be
                        ' non-Nothing, because Count is read directly.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter))
                        Next
                        'コピー枚数情報を作成
                        .CopyCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter))
                        Next
                        'プリント枚数情報を作成
                        .PrintCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter))
                        Next
                        'スキャン／ファックス枚数情報を作成
                        .ScanFaxCounterList = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter))
                        Next
                        'トータルサイズカウンタ情報を作成
                        .TotalSizeCounterList = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter))
                        Next
                    End With
                End If

                ' This relies on the freshly built AuthUserSetting already holding ReferLicence
                ' with its ReferLevelSetting and ReferGroupSetting objects.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    '参照権限設定
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'ブースタ機能
                    Dim item As DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" as strings are added whatever the source
                    ' holds. They are added with Add and the list is never cleared first.
                    For count As Integer = 1 To 20
                        item = New DataObjectV42.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        item.ReferGroupNo = count.ToString
                        .ReferGroupList.Add(item)
                    Next
                End With
                ' The edit flag is translated through CCommon.GetEditFlag rather than cast between
                ' the two enums.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ユーザー認証情報格納クラスのコレクションの設定を行う
        ''' </summary>
        ''' <param name="source">設定元クラス</param>
        ''' <param name="dest">設定先クラス</param>
        ''' <param name="oAppOption">アプリケーションオプション情報</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a created object is also written back to the caller's variable.
            ' ConvertItem passes a literal Nothing, so there only the return value carries it.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                'ユーザー認証グループ情報を作成
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                ' The nested limit, send, function and box objects are assumed to already exist on
                ' dest, since none is created here.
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
                ' The copied value does not last: ColorSend.IsSend is forced to True further down.
                .ColorSend.IsSend = source.ColorSend.IsSend
                'ユーザー設定を作成
                With .FunctionLimit
                    ' Five of these flags (print, scan, print-send, copy, fax send) are
                    ' overwritten by the Select Case blocks below, so their final values come from
                    ' the string fields ending in 2. The other flags keep the copied values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' "All" gives True, "BlackOnly" takes the option value, and anything else
                    ' (including Nothing) gives False. For example, EnablePrint2 = "BlackOnly"
                    ' with the option False leaves IsEnablePrint False even when the source's
                    ' IsEnablePrint was True.
                    Select Case source.FunctionLimit.EnablePrint2
                        Case "BlackOnly"
                            ' oAppOption is read only in a "BlackOnly" branch, so it may be
                            ' Nothing only when no such value appears.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnablePrint = True
                        Case Else
                            dest.FunctionLimit.IsEnablePrint = False
                    End Select

                    ' Same mapping for print-send, driven by EnablePrintSend2.
                    Select Case source.FunctionLimit.EnablePrintSend2
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Case Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                    End Select

                    ' Same mapping for copy, driven by EnableCopy2.
                    Select Case source.FunctionLimit.EnableCopy2
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnableCopy = True
                        Case Else
                            dest.FunctionLimit.IsEnableCopy = False
                    End Select

                    ' Same mapping for scan, driven by EnableScan2.
                    Select Case source.FunctionLimit.EnableScan2
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnableScan = True
                        Case Else
                            dest.FunctionLimit.IsEnableScan = False
                    End Select

                    ' Same mapping for fax send, driven by EnableFaxSend2.
                    Select Case source.FunctionLimit.EnableFaxSend2
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Case Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                    End Select

                    ' These three are forced to True whatever the source held, and they replace
                    ' the values copied earlier. dest is named explicitly because the enclosing
                    ' With targets FunctionLimit.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
                'ボックス作成制限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are, with no check between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' カウンタ情報格納クラスの設定を行う
        ''' </summary>
        ''' <param name="source">設定元クラス</param>
        ''' <param name="dest">設定先クラス</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem always passes a new object, so there this check never creates one. Only
            ' CounterType and Count are copied.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' サイズカウンタ情報格納クラスの設定を行う
        ''' </summary>
        ''' <param name="source">設定元クラス</param>
        ''' <param name="dest">設定先クラス</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' As with type counters, ConvertItem supplies a new object, and only SizeCode and
            ' Count are carried over.
            If dest Is Nothing Then dest = New DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
