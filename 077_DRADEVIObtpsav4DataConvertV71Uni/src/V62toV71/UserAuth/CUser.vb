' Converts V62 user-authentication records into V71 ones. CreateCollection builds a new V71
' collection from every source user. MoveCollection instead writes source users into existing
' destination slots whose edit flag is Modified or Deleted. Both go through ConvertItem, which
' fills one destination user: it calls ConvertAuthUserSetting for the account settings, and
' ConvertTypeCounter and ConvertSizeCounter for each counter entry. IsMonochrome is only passed
' down to ConvertAuthUserSetting, where it changes the detailed colour limits, and every member is
' Shared with no state kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V62toV71.Common
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71


Namespace V62toV71.UserAuth
Public Class CUser
    ''' <summary>
    ''' 【API】UserAuthコレクション変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(sourceList As V62.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption, IsMonochrome As Boolean) As V71.Device.UserAuth.CUserInfoCollection
        Dim dest As New V71.Device.UserAuth.CUserInfoCollection

        'リスト要素分のDestListを作成
        For Each source As V62.Device.UserAuth.CUserInfo In sourceList
            ' ConvertItem gets Nothing as its destination, so each source user becomes a new V71
            ' object. A Nothing source item makes ConvertItem return Nothing, and that Nothing is
            ' still added, so the result keeps the count and order of sourceList.
            dest.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
        Next source
        Return dest
    End Function

    ''' <summary>
    ''' 【API】UserAuthコレクション変換
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">開始番号</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <returns>0以上（処理件数）</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(sourceList As V62.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V71.Device.UserAuth.CUserInfoCollection, _
                                              intStartIndex As Integer, _
                                              oAppOption As CAppOption, _
                                              IsMonochrome As Boolean) As Integer
        '初期化
        Dim aryMakeNewIndex() As Integer = Nothing

        'コレクション編集が行われた要素数
        Dim iMakeNewCount As Integer = 0

        'コレクション編集が行われた要素用のカウンタを追加(コレクションアイテム削除の場合は０). 
        Dim iMakeNewIndex As Integer = 0

        ' Works in two passes. The first pass collects the indexes of usable destination slots
        ' from intStartIndex onward, and the second fills those slots in order with converted
        ' source users. Example: destination flags [Registered, Modified, Deleted, Modified] with
        ' intStartIndex 1 collect slots {1, 2, 3}. With five qualifying source users, the first
        ' three are written into slots 1, 2 and 3, and 3 is returned.
        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                For intIndex As Integer = intStartIndex To .Count - 1

                    '編集内容によって処理を分ける
                    Select Case .Item(intIndex).EditFlag
                        ' Only slots flagged Modified or Deleted become targets; slots with any
                        ' other flag are left untouched.
                        Case V71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            V71.Device.Common.CEnumDefine.EEditFlag.Deleted

                            'コレクション編集が行われた要素のindexを作成
                            ReDim Preserve aryMakeNewIndex(iMakeNewCount)

                            '編集行われた要素数分の配列を用意
                            aryMakeNewIndex(iMakeNewCount) = intIndex

                            'コレクションを操作した要素の配列を更新
                            iMakeNewCount += 1

                    End Select
                Next

                '前処理でコレクション編集指定があった場合
                If iMakeNewCount > 0 Then
                    ' Source users are paired with target slots purely by position among
                    ' qualifying items, not by AuthNo or any other key: the n-th qualifying source
                    ' user lands in the n-th collected slot.
                    For Each sourceItem As V62.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            ' Source items with any flag other than Registered, Deleted or
                            ' Modified are skipped and use up no slot.
                            Case V62.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                V62.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                V62.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is filled, so surplus source
                                ' users are dropped and the returned count never exceeds the
                                ' number of collected slots.
                                If iMakeNewIndex >= iMakeNewCount Then Exit For
                                ' The existing slot object is overwritten in place, so it keeps
                                ' its position in destList, and the return value of ConvertItem is
                                ' not needed here.
                                ConvertItem(sourceItem, .Item(aryMakeNewIndex(iMakeNewIndex)), oAppOption, IsMonochrome)

                                '追加分の要素用のカウンタを追加
                                iMakeNewIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Number of users written, which is 0 when no slot qualified or intStartIndex was not
        ' below the destination count.
        Return iMakeNewIndex
    End Function

    ''' <summary>
    ''' 【API】UserAuth項目変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換した変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As V62.Device.UserAuth.CUserInfo, dest As V71.Device.UserAuth.CUserInfo, oAppOption As CAppOption, IsMonochrome As Boolean) As V71.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim j As Integer
        Dim register As V71.Device.UserAuth.Parameter.CUserReferLicenceGroup
        Dim wrkUserInfo As V71.Device.UserAuth.CUserInfo
        Dim wrkAuthUserSetting As V71.Device.UserAuth.Parameter.CAuthUserSetting
        Dim wrkUserAuthData As V71.Device.UserAuth.Parameter.CUserAuthData
        Dim wrkAuthCounter As V71.Device.UserAuth.Parameter.CAuthCounter
        Dim wrkTypeCounter As V71.Device.UserAuth.Parameter.CTypeCounter
        Dim wrkSizeCounter As V71.Device.UserAuth.Parameter.CSizeCounter
        Dim wrkUserReferLevelSetting As V71.Device.UserAuth.Parameter.CUserReferLevelSetting
        Dim wrkUserReferGroupSetting As V71.Device.UserAuth.Parameter.CUserReferGroupSetting

        ' A Nothing source returns Nothing without touching dest. A Nothing dest is replaced by a
        ' new V71 user, so the same method serves both creating a user and overwriting a slot in
        ' place.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New V71.Device.UserAuth.CUserInfo

        '不足項目はデフォルト値が設定されるため基本情報が設定されている場合処理
        wrkUserInfo = dest

        '基本部分の設定
        wrkUserInfo.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

        ' The AuthUserSetting assigned just above is always a new object, because Nothing is
        ' passed as its destination, so any earlier setting on dest is replaced. When
        ' source.UserAuthData is Nothing, or its method is not "CardAuth", dest keeps whatever
        ' UserAuthData it already had.
        If source.UserAuthData IsNot Nothing Then
            wrkUserAuthData = wrkUserInfo.UserAuthData

            '認証方式がカード認証の場合, それ以外の場合何もしない(データ構造が異なる為, 逆変換はできない)
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                ' Values are written onto the UserAuthData object dest already holds; no new
                ' object is created here.
                wrkUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                wrkUserAuthData.AuthNo = source.UserAuthData.AuthNo
                wrkUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize

                '認証データはBase64のままなので変換不要
                wrkUserAuthData.AuthData = source.UserAuthData.AuthData
                ' The card data also has to be copied into the newly built AuthUserSetting,
                ' because ConvertAuthUserSetting does not copy CardAuthData.
                wrkUserAuthData.CardType = source.UserAuthData.CardType

                ' カード情報を設定する必要あり
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If

            wrkUserAuthData = Nothing
        End If

        'アカウントカウンタのメモリ確保
        If source.AuthCounter IsNot Nothing Then

            ' A new counter object replaces any existing one, and each of the five lists below is
            ' a new collection. When source.AuthCounter is Nothing, dest keeps its current
            ' AuthCounter.
            wrkUserInfo.AuthCounter = New V71.Device.UserAuth.Parameter.CAuthCounter

            wrkAuthCounter = wrkUserInfo.AuthCounter
            wrkAuthCounter.AuthNo = source.AuthCounter.AuthNo
            wrkAuthCounter.UserType = source.AuthCounter.UserType

            i = 0
            wrkAuthCounter.TotalCounterList = New V71.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each entry becomes a new V71 counter (its destination is Nothing) and is appended in
            ' source order; an empty source list adds nothing.
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                wrkAuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
            Next i

            wrkAuthCounter.CopyCounterList = New V71.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                wrkAuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
            Next i

            wrkAuthCounter.PrintCounterList = New V71.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                wrkAuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
            Next i

            wrkAuthCounter.ScanFaxCounterList = New V71.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                wrkAuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
            Next i

            ' Size counters go through ConvertSizeCounter, which carries SizeCode where the type
            ' counters carry CounterType.
            wrkAuthCounter.TotalSizeCounterList = New V71.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                wrkAuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
            Next i

            wrkAuthCounter = Nothing
        End If

        ' The refer level is copied onto the ReferLevelSetting inside the AuthUserSetting built at
        ' the start of this method.
        wrkUserReferLevelSetting = wrkUserInfo.AuthUserSetting.ReferLicence.ReferLevelSetting
        wrkUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
        wrkUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        wrkUserReferLevelSetting = Nothing

        wrkUserReferGroupSetting = wrkUserInfo.AuthUserSetting.ReferLicence.ReferGroupSetting
        ' Source group memberships are not read. Instead, 20 entries with ReferGroupNo "1" through
        ' "20" are appended. The AuthUserSetting holding this list is rebuilt on every call, so
        ' converting the same dest twice does not put 40 entries into one list.
        For j = 1 To 20
            register = New V71.Device.UserAuth.Parameter.CUserReferLicenceGroup
            register.ReferGroupNo = j.ToString
            wrkUserReferGroupSetting.ReferGroupList.Add(register)
        Next
        wrkUserReferGroupSetting = Nothing

        ' The edit flag goes through CCommon.GetEditFlag rather than being assigned directly,
        ' because V62 and V71 declare separate EEditFlag enumerations.
        wrkUserInfo.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        wrkUserInfo.IsExecuteCounterClear = source.IsExecuteCounterClear

        wrkUserInfo = Nothing

        ' The instance passed in, or the one created above, is returned, so a caller that passes
        ' an existing slot may ignore the result.
        Return dest

    End Function

    ''' <summary>
    ''' AuthUserSettingデータのコンバート
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V62.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V71.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As CAppOption, IsMonochrome As Boolean) As V71.Device.UserAuth.Parameter.CAuthUserSetting
        ' Copies field by field into dest, creating it when it is Nothing. The nested TotalPrint,
        ' BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit objects are not created
        ' here, so they must already exist on dest, and source must have every nested object read
        ' below.
        Dim wrkAuthUserSetting As V71.Device.UserAuth.Parameter.CAuthUserSetting
        Dim wrkTotalPrint As V71.Device.UserAuth.Parameter.CTotalPrint
        Dim wrkBwPrint As V71.Device.UserAuth.Parameter.CBwPrint
        Dim wrkColorPrint As V71.Device.UserAuth.Parameter.CColorPrint
        Dim wrkColorSend As V71.Device.UserAuth.Parameter.CUserColorSend
        Dim wrkFunctionLimit As V71.Device.UserAuth.Parameter.CFunctionLimit
        Dim wrkBoxNumberLimit As V71.Device.UserAuth.Parameter.CUserBoxLimit

        '新しいオブジェクトの作成
        If dest Is Nothing Then dest = New V71.Device.UserAuth.Parameter.CAuthUserSetting

        wrkAuthUserSetting = dest
        wrkAuthUserSetting.AuthNo = source.AuthNo
        wrkAuthUserSetting.UserType = source.UserType
        wrkAuthUserSetting.Address = source.Address
        wrkAuthUserSetting.UserName = source.UserName
        wrkAuthUserSetting.OverWritePassword = source.OverWritePassword
        wrkAuthUserSetting.Password = source.Password
        wrkAuthUserSetting.TargetTrackType = source.TargetTrackType
        wrkAuthUserSetting.TrackID = source.TrackID
        wrkAuthUserSetting.TrackName = source.TrackName
        wrkAuthUserSetting.IconID = source.IconID
        wrkAuthUserSetting.AccountStop = source.AccountStop

        '合計印刷枚数（モノクロ）設定
        wrkTotalPrint = wrkAuthUserSetting.TotalPrint
        ' TotalPrint takes only Limit and IsLimitOn, whereas BwPrint and ColorPrint also take
        ' IsPrint.
        wrkTotalPrint.Limit = source.TotalPrint.Limit
        wrkTotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
        wrkTotalPrint = Nothing

        'モノクロ印刷枚数設定
        wrkBwPrint = wrkAuthUserSetting.BwPrint
        wrkBwPrint.IsLimitOn = source.BwPrint.IsLimitOn
        wrkBwPrint.IsPrint = source.BwPrint.IsPrint
        wrkBwPrint.Limit = source.BwPrint.Limit
        wrkBwPrint = Nothing

        'カラー印刷枚数設定
        wrkColorPrint = wrkAuthUserSetting.ColorPrint
        wrkColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
        wrkColorPrint.IsPrint = source.ColorPrint.IsPrint
        wrkColorPrint.Limit = source.ColorPrint.Limit
        wrkColorPrint = Nothing

        'カラー送信設定
        wrkColorSend = wrkAuthUserSetting.ColorSend
        wrkColorSend.IsSend = source.ColorSend.IsSend
        wrkColorSend = Nothing

        '機能制限設定
        wrkFunctionLimit = wrkAuthUserSetting.FunctionLimit
        wrkFunctionLimit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
        wrkFunctionLimit.IsEnableScan = source.FunctionLimit.IsEnableScan
        wrkFunctionLimit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
        wrkFunctionLimit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
        wrkFunctionLimit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
        wrkFunctionLimit.IsEnableBox = source.FunctionLimit.IsEnableBox
        wrkFunctionLimit.EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
        wrkFunctionLimit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
        wrkFunctionLimit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
        wrkFunctionLimit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
        wrkFunctionLimit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
        wrkFunctionLimit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
        wrkFunctionLimit.IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
        wrkFunctionLimit.IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

        '詳細カラー設定
        If IsMonochrome = False Then
            ' When the device is not monochrome, the three detailed colour limits are copied
            ' unchanged.
            wrkFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
            wrkFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
            wrkFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
        Else
            '黒のみ使用の場合
            If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                wrkFunctionLimit.EnableCopy2 = "All"
            Else
                wrkFunctionLimit.EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If

            If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                wrkFunctionLimit.EnablePrint2 = "All"
            Else
                wrkFunctionLimit.EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If

            If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                wrkFunctionLimit.EnablePrintSend2 = "All"
            Else
                wrkFunctionLimit.EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
        End If
        ' Scan and fax-send limits are copied as they are, whatever the value of IsMonochrome.
        wrkFunctionLimit.EnableScan2 = source.FunctionLimit.EnableScan2
        wrkFunctionLimit.EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        wrkFunctionLimit = Nothing

        'BOXナンバーリミット設定
        wrkBoxNumberLimit = wrkAuthUserSetting.BoxNumberLimit
        ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over.
        wrkBoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
        wrkBoxNumberLimit.Limit = source.BoxNumberLimit.Limit
        wrkBoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
        wrkBoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue
        wrkBoxNumberLimit = Nothing

        wrkAuthUserSetting = Nothing

        ' Because dest is ByRef, a caller passing a Nothing variable also receives the new object
        ' through that variable. ConvertItem passes a literal Nothing, so it relies on the return
        ' value instead.
        Return dest

    End Function

    ''' <summary>
    ''' TypeCounter項目の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V62.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V71.Device.UserAuth.Parameter.CTypeCounter) As V71.Device.UserAuth.Parameter.CTypeCounter
        Dim wrkTypeCounter As V71.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            ' Creates the destination when it is Nothing, then copies CounterType and Count. A
            ' caller's Nothing variable passed ByRef receives the new object as well.
            dest = New V71.Device.UserAuth.Parameter.CTypeCounter
        End If
        wrkTypeCounter = dest

        wrkTypeCounter.CounterType = source.CounterType
        wrkTypeCounter.Count = source.Count

        wrkTypeCounter = Nothing

        Return dest
    End Function

    ''' <summary>
    ''' SizeCounter項目の変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V62.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V71.Device.UserAuth.Parameter.CSizeCounter) As V71.Device.UserAuth.Parameter.CSizeCounter
        Dim wrkSizeCounter As V71.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            ' Same pattern as ConvertTypeCounter, copying SizeCode and Count.
            dest = New V71.Device.UserAuth.Parameter.CSizeCounter
        End If
        wrkSizeCounter = dest

        wrkSizeCounter.SizeCode = source.SizeCode
        wrkSizeCounter.Count = source.Count

        wrkSizeCounter = Nothing

        Return dest
    End Function

End Class
End Namespace
