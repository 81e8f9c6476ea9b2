' Converts user-authentication records from the V521 data-object model into the V74 model.
' CreateCollection builds a new V74 collection with one converted entry per source entry.
' MoveCollection instead writes converted source entries into existing V74 entries that are
' flagged Modified or Deleted, starting at a given index. Both go through ConvertItem, which
' copies one user and hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. IsMonochrome changes only how three colour-related
' function limits are carried over, and all methods are Shared with no state kept between calls.
Option Explicit On 
Option Strict On

Namespace V521toV74.UserAuth
    ''' <summary>
    ''' コレクション型を変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>
        ''' コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            ' コレクションの生成
            Dim destObj As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            ' コレクションの要素ごとに、DataObjectの作成を実施
            For Each sourceInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem is given Nothing as the target, so each pass gets a brand-new V74
                ' object and the result never shares objects with an earlier entry.
                Dim destInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                ' 各要素の変換
                destInfo = ConvertItem(sourceInfo, Nothing, oAppOption, IsMonochrome)
                ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing
                ' is added as is, so both collections keep the same count and order.
                destObj.Add(destInfo)
            Next

            ' An empty sourceList yields an empty but non-Nothing collection.
            Return destObj
        End Function

        ''' <summary>
        ''' コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">コレクション反映位置</param>
        ''' <returns>求める出力数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            ' Holds destList indices that may be overwritten, in ascending order; it stays Nothing
            ' when no index qualifies.
            Dim intCalcList() As Integer = Nothing
            ' Number of indices collected into intCalcList, which is also its current length.
            Dim intCalcMax As Integer = 0
            ' Number of source entries written so far, which is also the position of the next free
            ' slot in intCalcList and the value returned.
            Dim intCalcIndex As Integer = 0

            ' 編集する箇所を探す
            Dim ii As Integer
            ' Only existing entries of destList are changed; no entry is added or removed, so the
            ' ByRef reference itself is never replaced.
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    ' Example: Count 5, intStartIndex 1, entry 2 Modified and entry 4 Deleted, all
                    ' others with other flags, gives intCalcList {2, 4} and intCalcMax 2.
                    For ii = intStartIndex To .Count - 1
                        ' 値の比較
                        Select Case .Item(ii).EditFlag
                            ' Only these two flags mark a slot as reusable; entries before
                            ' intStartIndex or with any other flag are left untouched.
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element for each match, keeping the
                                ' indices already stored.
                                ReDim Preserve intCalcList(intCalcMax)
                                intCalcList(intCalcMax) = ii
                                intCalcMax += 1
                        End Select
                    Next

                    ' With no reusable slot the source is not read at all and 0 is returned.
                    If intCalcMax > 0 Then
                        ' Source entries are matched to slots in order: the first qualifying
                        ' source entry goes to the lowest collected index, the next to the next
                        ' index, and so on.
                        For Each sourceInfo As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo In sourceList
                            ' 編集フラグの退避
                            Select Case sourceInfo.EditFlag
                                ' Source entries with any other edit flag are skipped and use up
                                ' no slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' 使用される箇所の変換
                                    If intCalcIndex >= intCalcMax Then Exit For
                                    ' The existing destination object is filled in place, and the
                                    ' return value is not needed. Continuing the example, three
                                    ' Registered source entries fill slots 2 and 4, then the third
                                    ' hits the Exit For above, so the result is 2.
                                    ConvertItem(sourceInfo, .Item(intCalcList(intCalcIndex)), oAppOption, IsMonochrome)

                                    ' カウンタ追加
                                    intCalcIndex += 1

                            End Select
                        Next
                    End If
                End If
            End With

            ' Tells the caller how many slots were filled, which is never more than the number of
            ' reusable slots found.
            Return intCalcIndex
        End Function


        ''' <summary>
        ''' 各要素の変換
        ''' 　メンバを追加する場合、ここで実施
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

            ' Result stays Nothing for a Nothing source; otherwise it is the same object as dest,
            ' whether passed in or created here.
            Dim r As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                r = Nothing
            Else
                ' A Nothing dest, as CreateCollection passes, gets a new V74 object. A passed-in
                ' dest, as from MoveCollection, is updated in place.
                If dest Is Nothing Then
                    dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
                End If

                ' AuthUserSetting is replaced by a fresh conversion because Nothing is passed as
                ' its target, so any settings already on dest are dropped. The later writes to
                ' CardAuthData and ReferLicence therefore have to come after this line, or they
                ' would be overwritten.
                With dest
                    ' 要素ごとに値をコピー
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                    ' With no source UserAuthData, the destination's UserAuthData and CardAuthData
                    ' are left as they were.
                    If source.UserAuthData IsNot Nothing Then
                        With .UserAuthData
                            ' Authentication data is carried over only when the method string is
                            ' exactly "CardAuth"; for any other value the destination's
                            ' UserAuthData is not changed.
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' Card data is copied onto the AuthUserSetting just built above,
                                ' not onto the one dest had before.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If
                        End With
                    End If

                    ' With no source counters, dest keeps whatever AuthCounter it already had;
                    ' otherwise a new one replaces it.
                    If source.AuthCounter IsNot Nothing Then

                        ' カウンタコレクションの生成
                        .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType

                            ' トータルカウンタコレクションの追加
                            Dim idx As Integer = 0
                            ' Every counter list is rebuilt from scratch, and each entry is a new
                            ' object because Nothing is passed as the target. A source list with
                            ' zero entries gives an empty list, since the loop runs from 0 to -1.
                            .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                            Next

                            ' コピーカウンタコレクションの追加
                            .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                            Next

                            ' プリントカウンタコレクションの追加
                            .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                            Next

                            ' スキャン/ファックスカウンタコレクションの追加
                            .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                            For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                            Next

                            ' トータルサイズカウンタコレクションの追加
                            .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                            For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                            Next

                        End With

                    End If

                    ' Only the level switch and the level value are copied from the source
                    ' refer-licence setting.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    ' Group entries are added here with numbers "1" to "20", written as strings.
                    ' No value is read from the source's group setting.
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim destReferGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        For i As Integer = 1 To 20
                            destReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            destReferGroup.ReferGroupNo = i.ToString()
                            .ReferGroupList.Add(destReferGroup)
                        Next
                    End With

                    ' The V521 edit flag is mapped to its V74 value by the shared helper, so
                    ' MoveCollection's flag checks on later calls see the converted value.
                    .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V521toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With

                ' r is set only on this path, so the Nothing-source branch returns Nothing.
                r = dest

            End If

            ' Returning dest lets CreateCollection use the new object, while MoveCollection
            ' already holds the same reference.
            Return r
        End Function


        ''' <summary>
        ''' ユーザ認証情報の設定
        ''' </summary>
        ''' <param name="source">設定値</param>
        ''' <param name="dest">null</param>
        ''' <returns>設定値</returns>
        ''' <remarks>ユーザ認証情報 CAuthUserSeeting に値を設定し、返却する</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, _
                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                   ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                   ByVal IsMonochrome As Boolean) _
                                 As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a caller that passes a Nothing variable also gets the new
            ' object through that variable, not only through the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Scalar fields are copied one by one, and the nested blocks after this are updated on
            ' the objects dest already holds; they are not replaced.
            With dest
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
                .SynchronizedTrack = source.SynchronizedTrack

                ' メニュー制限の設定
                With .FunctionLimit
                    ' Function switches without a colour variant are copied unchanged, whatever
                    ' IsMonochrome is.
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

                    ' For colour devices the three values pass through as is. For monochrome
                    ' devices only the exact string "BlackOnly" is rewritten to "All", and any
                    ' other string is copied unchanged. Example: monochrome with EnableCopy2
                    ' "BlackOnly" gives "All".
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'V52のAppOption無しの初期値がBlackOnlyなのでV53以降のAllが設定されている場合に置き換え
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
                    ' Scan and fax limits are outside the colour rule above and are always copied
                    ' directly.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Total カウンタの設定
                With .TotalPrint
                    ' The total, black-and-white, colour, colour-send and box-number blocks are
                    ' plain field copies with no conversion of values.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' モノクロ(1 色)印刷の設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' フルカラー印刷の設定
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' カラー送信の設定
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' ボックス番号設定
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' The same object stored in dest is returned, so the caller may use either the result
            ' or the ByRef argument.
            Return dest

        End Function

        ''' <summary>
        ''' タイプ別カウンタの設定
        ''' </summary>
        ''' <param name="source">設定値</param>
        ''' <param name="dest">null</param>
        ''' <returns>設定値</returns>
        ''' <remarks>タイプ別カウンタ CTypeCounterに値を設定し、返却する</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            ' A passed-in target is overwritten in place and returned; only a Nothing target
            ' causes a new allocation.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Only the counter type and the count exist on this entry, so these two fields are the
            ' whole conversion.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズ別カウンタの設定
        ''' </summary>
        ''' <param name="source">設定値</param>
        ''' <param name="dest">null</param>
        ''' <returns>設定値</returns>
        ''' <remarks>サイズ別カウンタ CSizeCounterに値を設定し、返却する</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            ' Works the same way as ConvertTypeCounter: a Nothing target gets a new object, and an
            ' existing target is filled and returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If

            ' The size code and count are copied unchanged; no size value is translated between
            ' the models.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
