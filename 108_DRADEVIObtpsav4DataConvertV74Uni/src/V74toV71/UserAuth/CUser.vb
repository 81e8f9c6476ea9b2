' Converts user-authentication records from the V74 data objects into their V71 counterparts,
' either by building a new V71 collection or by overwriting selected items of an existing one.
' CreateCollection and MoveCollection both hand each user to ConvertItem. ConvertItem builds the
' authentication settings through ConvertAuthUserSetting and rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter. Edit flags are mapped with CCommon.GetEditFlag, and
' the app option affects only how three print-related function limits are converted. No state is
' kept between calls: all methods are Shared and work only on their arguments.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV71.Common


Namespace V74toV71.UserAuth
''' <summary>
''' The class has only Shared conversion functions and no fields, so callers use it without creating
''' an instance.
''' </summary>
Public Class CUser
    '----------------------------------------------------------------------------
    '
    '   機能：格納するコレクションを生成
    '
    '   引数：source：コピー元コレクション
    '
    '   備考:
    '
    '----------------------------------------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection

        '戻り値と一時変数の宣言
        Dim objReturnCollection As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
        Dim objTempData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo

        ' Each source item becomes exactly one new V71 item, in the same order. Because dest is
        ' Nothing, ConvertItem always creates a fresh object, and a Nothing entry in the source
        ' adds Nothing to the result.
        For Each objTempData In sourceList

            ' The returned collection is a new object on every call, so the result shares no
            ' collection instance with sourceList.
            objReturnCollection.Add(ConvertItem(objTempData, Nothing, oAppOption))

        Next

        '処理の終了
        Return objReturnCollection

    End Function

    '----------------------------------------------------------------------------
    '
    '   機能：コレクションに格納するコレクションを生成
    '
    '   引数：ByVal sourceList：変換元コレクション
    '         ByRef destList：変換先コレクション
    '         ByVal intStartIndex：変換先コレクションの検索開始インデックス
    '
    '   備考:
    '
    '----------------------------------------------------------------------------
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer


        ' Overwrites existing destination items in place instead of adding new ones. Slots at or
        ' after intStartIndex that are flagged Appended or Modified receive, in order, the source
        ' items flagged Appended, Registered or Deleted. The return value is the number of slots
        ' written, which is at most the number of such slots.
        Dim objTempData As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
        ' Grows by one element for each matching slot through ReDim Preserve and stays Nothing if
        ' no slot matches; intLoop ends up equal to its length.
        Dim intChangedArray() As Integer = Nothing
        Dim intLoop As Integer = 0
        Dim intSearchIndex As Integer = 0

        Dim intDestCount As Integer
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                ' Example: destination flags Registered, Appended, Modified, Deleted with a start
                ' of 0 give slot indices 1 and 2, and intLoop becomes 2.
                For intDestCount = intStartIndex To .Count - 1
                    Select Case .Item(intDestCount).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified

                            ReDim Preserve intChangedArray(intLoop)

                            '変更対象のインデックスを格納
                            intChangedArray(intLoop) = intDestCount
                            intLoop += 1

                        ' Registered and Deleted slots, and slots with any other flag, are left
                        ' untouched and receive no source item.
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                    End Select

                Next

                ' If no slot was found, the source is never read and 0 is returned.
                If intLoop > 0 Then

                    '変換元よりコピー
                    For Each objTempData In sourceList
                        ' Source items with any other flag, such as Modified, are skipped and use
                        ' no slot. Continuing the example, source flags Modified, Appended,
                        ' Registered, Appended write the second item to slot 1 and the third to
                        ' slot 2. The fourth item hits the exit with intSearchIndex = 2, so 2 is
                        ' returned.
                        Select Case objTempData.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If intSearchIndex >= intLoop Then Exit For
                                ' Passing the existing item as dest makes ConvertItem fill it in
                                ' place, so it keeps its position in destList. Its
                                ' AuthUserSetting, and its AuthCounter when the source has one,
                                ' are replaced by new objects.
                                ConvertItem(objTempData, .Item(intChangedArray(intSearchIndex)), oAppOption)

                                intSearchIndex += 1
                            Case Else
                        End Select

                    Next

                End If

            End If

        End With

        ' This is a count of written slots, not an index into destList.
        Return intSearchIndex

    End Function

    '----------------------------------------------------------------------------
    '
    '   機能：格納するコレクションの要素を生成
    '
    '   引数：source：コピー元のユーザー情報
    '
    '   備考:
    '
    '----------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo

        ' A Nothing source yields Nothing without touching dest. When dest is Nothing a new V71
        ' user is created; otherwise the given object is updated and returned.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo()
        With dest

            ' Always assigns a freshly built setting, because Nothing is passed as dest, so any
            ' setting already on dest is discarded. This must run before the card data and refer
            ' settings below, which write into the new object and would otherwise be overwritten.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then

                With .UserAuthData

                    ' Authentication data is copied only for the "CardAuth" method. For any other
                    ' method, dest's UserAuthData keeps whatever it held before.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Written onto the setting built above. ConvertAuthUserSetting does not
                        ' carry CardAuthData, so for methods other than "CardAuth" the new setting
                        ' gets no card data from the source.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                    End If

                End With

            End If

            If source.AuthCounter IsNot Nothing Then
                ' A new counter object replaces dest's counter. When the source has no counter,
                ' dest keeps its existing AuthCounter untouched.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim dwLoopCount As Integer = 0

                    '総印刷枚数カウンタリスト
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt from scratch, with one converted entry per
                    ' source entry in the same order; an empty source list gives an empty list.
                    For dwLoopCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(dwLoopCount), Nothing))
                    Next

                    'コピー枚数カウンタリスト
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For dwLoopCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(dwLoopCount), Nothing))
                    Next

                    '印刷枚数カウンタリスト
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For dwLoopCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(dwLoopCount), Nothing))
                    Next

                    'スキャン、ファクス受信枚数カウンタリスト
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For dwLoopCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(dwLoopCount), Nothing))
                    Next

                    'USBメモリー印刷サイズ別カウンタリスト
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                    For dwLoopCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(dwLoopCount), Nothing))
                    Next

                End With

            End If

            '参照権限(機能制限設定)
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the refer level pair is taken from the source here; the group settings are
                ' handled separately below.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '参照権限(機能制限グループ設定)
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim objReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' Refer groups are not copied from the source. Twenty new groups numbered "1"
                ' through "20" are appended, with only ReferGroupNo set, to the list of the
                ' setting created above.
                For i As Integer = 1 To 20 Step 1

                    objReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objReferLicenceGroup.ReferGroupNo = i.ToString

                    .ReferGroupList.Add(objReferLicenceGroup)

                Next

            End With
            ' The V74 flag is translated by CCommon.GetEditFlag, not assigned directly, because
            ' the V74 and V71 EEditFlag enums are separate types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function
    '----------------------------------------------------------------------------
    '
    '   機能：CAuthUserSetting型のコレクションの要素を生成
    '
    '   引数：source：コピー元のデータ
    '         dest：変換先データ
    '
    '   戻り：生成したインスタンス
    '
    '----------------------------------------------------------------------------
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
        ' Because dest is ByRef, a caller that passes a Nothing variable also gets the new
        ' instance in that variable. ConvertItem passes Nothing directly, so it relies on the
        ' return value instead.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting()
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
            ' The limits are written onto the sub-objects dest already holds, so these groups are
            ' updated in place rather than replaced.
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

            .ColorSend.IsSend = source.ColorSend.IsSend

            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                'V50
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'V50eLinc4_4
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                'V50eLinc4_4_5
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' The copy, print and print-send limits pass through
                ' CCommon.ConvertFunctionLimitV74toV71forPrint with the app option. The scan and
                ' fax-send limits on the next lines are copied unchanged.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV71forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV71forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV71forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they are.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest

    End Function

    '----------------------------------------------------------------------------
    '
    '   機能：CTypeCounter型のコレクションの要素を生成
    '
    '   引数：source：コピー元のデータ
    '         dest：変換先データ
    '
    '   戻り：生成したインスタンス
    '
    '----------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        ' Copies only the counter type and count. ConvertItem passes Nothing and adds the returned
        ' object, so it does not use the ByRef update.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter()

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    '----------------------------------------------------------------------------
    '
    '   機能：CSizeCounter型のコレクションの要素を生成
    '
    '   引数：source：コピー元のデータ
    '         dest：変換先データ
    '
    '   戻り：生成したインスタンス
    '
    '----------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        ' Copies only the size code and count. As with type counters, a Nothing dest gets a new
        ' instance, which is also written back through ByRef.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter()

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
