' Converts user authentication records from the V40 data objects into their V71 counterparts.
' CreateCollection builds a fresh V71 collection with one converted entry per source entry.
' MoveCollection instead writes converted entries into existing slots of a caller's collection.
' Both pass each record through ConvertItem, which hands the user settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' application option object is consulted only in ConvertAuthUserSetting, where it decides how
' enabled functions map to the V71 colour-aware settings.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV71.Common

Namespace V40toV71.UserAuth
''' <summary>
''' 本体ユーザ認証関連の変換クラス　（46以前の分）
''' </summary>
''' <remarks></remarks>
Public Class CUser

    ''' <summary>
    ''' Create an all item Collection. <br/>
    ''' 全件情報をCollectionとして生成する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection( _
                                        ByVal sourceList As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                    ) As bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
        Dim oSource As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
        ' The result always holds as many items as the source list, in the same order, and an
        ' empty source gives an empty collection.
        Dim oDest As New bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection
        For Each oSource In sourceList
            ' Passing Nothing as the target makes every output item a new V71 object. A Nothing
            ' entry in the source list adds a Nothing item, because ConvertItem returns Nothing
            ' for it.
            oDest.Add(ConvertItem(oSource, Nothing, oAppOption))
        Next
        Return oDest
    End Function

    ''' <summary>
    ''' 要素ごとのコピー　Collection to Collection 　（最小インデックスから指定件数）<br/>
    ''' Copy for each element. Collection to Collection.
    ''' </summary>
    ''' <param name="sourceList">変換元Collection</param>
    ''' <param name="destList">変換先Collection</param>
    ''' <param name="intStartIndex">開始位置インデックス</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <returns>変換した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection( _
                                        ByVal sourceList As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, _
                                        ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                    ) As Integer
        Dim oSource As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
        ' Holds the indices of destination slots chosen for overwriting. It grows one element at a
        ' time through ReDim Preserve and stays Nothing when no slot qualifies.
        Dim intIndexing As Integer() = Nothing
        ' Number of slots recorded in intIndexing.
        Dim intSaveCount As Integer = 0
        ' Number of slots actually written so far, which is also the method's result.
        Dim intSavedCount As Integer = 0

        ' 設定先の編集フラグがPrimary_Insert（2）Primary_PrimaryInsert(4)となっている要素の配列番号を求めておき、
        ' 設定元の対象要素をその配列番号の要素へ変換して代入する。

        With destList
            ' A start index past the last item skips all work and returns 0; for example, start
            ' index 5 on a 5-item collection writes nothing.
            If intStartIndex <= (.Count - 1) Then
                For i As Integer = intStartIndex To (.Count - 1)
                    ' Only slots whose V71 edit flag is Appended are recorded, and they are
                    ' recorded in ascending index order.
                    Select Case .Item(i).EditFlag
                        Case bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intIndexing(intSaveCount)
                            intIndexing(intSaveCount) = i
                            intSaveCount += 1
                        Case Else
                            ' 何もしない
                    End Select
                Next
                If intSaveCount > 0 Then
                    ' Sources are matched to recorded slots in collection order: the first
                    ' matching source goes to the first slot, and so on. Matching sources beyond
                    ' the recorded slots are not written.
                    For Each oSource In sourceList
                        ' Only sources flagged Deleted or Appended in V40 terms are consumed. Any
                        ' other source is skipped without using up a slot.
                        Select Case oSource.EditFlag
                            Case bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted, bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' Stops as soon as every recorded slot has been filled, so the
                                ' result never exceeds intSaveCount.
                                If intSavedCount >= intSaveCount Then Exit For
                                ' The return value is not needed here, because ConvertItem fills
                                ' the existing collection item in place.
                                ConvertItem(oSource, .Item(intIndexing(intSavedCount)), oAppOption)
                                intSavedCount += 1
                            Case Else
                                ' 何もしない
                        End Select
                    Next
                End If
            End If
        End With
        ' Example: five destination items with start index 2, where items 2 and 4 are Appended,
        ' give slots {2, 4}. Sources flagged Appended, other, Deleted and Appended then fill slot
        ' 2 from the first source and slot 4 from the third, the loop exits at the fourth, and the
        ' method returns 2.
        Return intSavedCount
    End Function

    ''' <summary>
    ''' 要素ごとのコピー
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, _
                                                 ByVal dest As DataObjectV71.Device.UserAuth.CUserInfo, _
                                                 ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                 ) As DataObjectV71.Device.UserAuth.CUserInfo
        ' A Nothing source yields Nothing, and any supplied dest is left unchanged.
        If source Is Nothing Then
            Return Nothing
        Else
            ' With no target supplied, a new V71 object is created. A supplied target is updated
            ' in place and returned.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo
            End If
            With dest
                ' ユーザ認証ユーザ設定
                If source.AuthUserSetting IsNot Nothing Then
                    ' Passing Nothing makes the converted settings a new object, so settings
                    ' already held by a reused dest are replaced rather than merged.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                ' ユーザ認証データ設定
                If source.UserAuthData IsNot Nothing Then
                    ' Copies into the UserAuthData object that dest already holds; this block does
                    ' not create it.
                    With .UserAuthData
                        ' When the device authentication method is "BiometricAuth", the
                        ' destination authentication data, including the card data below, is left
                        ' untouched.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is taken from the source user settings so that it follows
                            ' the authentication data copied just above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData     '非表示項目に追従
                        End If
                    End With
                End If

                ' ユーザ認証カウンタ設定
                If source.AuthCounter IsNot Nothing Then
                    ' The counter block is always rebuilt, so counters on a reused destination are
                    ' replaced, not added to.
                    .AuthCounter = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer
                        .TotalCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is converted entry by entry in source
                        ' order, and every entry becomes a new V71 object.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' 参照レベル関連
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level values are copied onto the user settings assigned earlier in
                    ' this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim objTmpGrp As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty group entries numbered "1" to "20" as strings, each otherwise
                    ' left at its defaults. They are added to whatever the list already holds, on
                    ' every call.
                    For i As Integer = 1 To 20
                        objTmpGrp = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objTmpGrp.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(objTmpGrp)
                    Next
                End With
                ' The edit flag is translated through the shared common helper rather than
                ' assigned directly, because the V40 and V71 flag enums are different types.
                .EditFlag = bt.psa.v4.DataConvertV71.UnityToUnity.V40toV71.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End If
    End Function

    ''' <summary>
    ''' ユーザ認証ユーザ設定の変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリオプション</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByRef dest As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                 ) As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting

        ' Because dest is ByRef, a Nothing argument is replaced by a new object in the caller's
        ' variable as well as returned. ConvertItem passes Nothing, so there only the return value
        ' is used.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            ' ユーザ情報・トラックデータ同期設定情報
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
            ' SynchronizedTrack is derived, not copied: it is "On" when TrackName has text and
            ' "Off" when TrackName is Nothing or empty.
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' 機能設定
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                ' These three flags get no three-state counterpart in this method and are copied
                ' as they are.
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Each of the five permissions below is set both as the copied boolean and as a
                ' three-state string. Disabled gives "Off"; enabled gives "All" when
                ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise. For example,
                ' IsEnableCopy True with the option False yields EnableCopy2 = "BlackOnly".
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' 合計プリント設定
            With .TotalPrint
                ' The total, black-and-white and colour print limits are copied field for field,
                ' with no range checks or conversion.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' Ｂ／Ｗプリント設定
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' カラープリント設定
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' カラー送信
            .ColorSend.IsSend = source.ColorSend.IsSend

            ' ボックス数制限
            With .BoxNumberLimit
                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' independently, and the two are not checked against each other.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With
        Return dest
    End Function

    ''' <summary>
    ''' 種別カウンタ設定変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
                                             ) As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

        ' A Nothing dest is replaced through ByRef by a new counter, which is also returned.
        ' ConvertItem passes Nothing, so each list entry it builds is a new object.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            ' Only the counter type and its count are carried over.
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 用紙サイズ別カウンタ設定変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
                                             ) As bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

        ' Works the same way as ConvertTypeCounter: a Nothing dest becomes a new object that is
        ' returned and also written back through ByRef.
        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            ' Only the paper size code and its count are carried over.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
