' Converts user authentication records from V34 data objects into V60 data objects.
' CreateCollection builds a new V60 collection by running ConvertItem over every source record,
' while MoveCollection overwrites destination records that already exist, from a start index
' onward. ConvertItem hands the user settings to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The AppOption is passed down the chain but is read
' only in ConvertAuthUserSetting, where it decides whether enabled functions become "All" or
' "BlackOnly". Every method is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common

Namespace V34toV60.UserAuth
    ''' <summary>
    ''' クラス名  ：ユーザー認証情報一括変換クラス
    ''' </summary>
    Public Class CUser
#Region "変換処理"

#Region "一括変換処理"
        '---------------------------------------------------------------------
        ' 処理概要：ユーザー認証機能設定の一括変換
        ' 戻り値　：変換後データ
        '---------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption) As CUserInfoCollection
            ' The result holds one entry per source record, in source order. ConvertItem is given
            ' Nothing as the destination, so it creates a new CUserInfo each time; a Nothing
            ' source record makes ConvertItem return Nothing, and that value is passed to Add.
            Dim retList As New CUserInfoCollection
            For Each oItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                retList.Add(CUser.ConvertItem(oItem, Nothing, oAppOption))
            Next
            Return retList
        End Function
#End Region
#Region "一括上書き変換処理"
        '---------------------------------------------------------------------
        ' 処理概要：ユーザー認証機能設定の一括変換
        ' 戻り値　：変換後データ
        '---------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption) As Integer
            ' Returns how many destination records were overwritten. Example: destList has 5
            ' items, intStartIndex is 2, and items 2 and 4 are Modified or Appended, so arrIndex
            ' is {2,4} and intCount is 2. With three matching source records, the first two are
            ' converted into slots 2 and 4, and the function returns 2.
            Dim i As Integer, intCount As Integer
            Dim arrIndex As Integer() = Nothing 'コピー先のインデックス
            intCount = 0                        '対象数

            Dim intMoveCount As Integer = 0
            With destList
                '-------------------------------------------------------------------
                ' 存在チェック (レコードINDEXチェック)
                If intStartIndex <= .Count - 1 Then
                    '-------------------------------------------------------------------
                    '変換対象レコードのリストを作成
                    For i = intStartIndex To .Count - 1
                        ' Only destination records flagged Modified or Appended can receive data.
                        ' Every other record is skipped and never overwritten.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve grows the array by one for each eligible slot and keeps
                        ' the indexes already stored. When no slot qualifies, arrIndex stays
                        ' Nothing, and the intCount check below keeps it from being read.
                        ReDim Preserve arrIndex(intCount)
                        arrIndex(intCount) = i  '存在するリスト番号を保持
                        intCount = intCount + 1
                    Next

                    '-------------------------------------------------------------------
                    ' 更新処理
                    If intCount > 0 Then
                        ' Each source item with flag Detail, Invalid or Normal overwrites the next
                        ' collected slot, in source order. Items left over once the slots run out are
                        ' not moved.
                        For Each oItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                            ' In the code, only source records whose V34 flag is Registered or
                            ' OnError are moved. Any other record is skipped and does not use up a
                            ' destination slot.
                            Select Case oItem.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV34.Device.Common.CEnumDefine.EEditFlag.OnError, _
                                     DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' 変換
                                    If intMoveCount >= intCount Then Exit For
                                    ' ConvertItem writes into the destination object already in
                                    ' the collection, so its return value is not needed here.
                                    ' intMoveCount steps through arrIndex in the order the slots
                                    ' were collected.
                                    ConvertItem(oItem, .Item(arrIndex(intMoveCount)), oAppOption)
                                    intMoveCount = intMoveCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is 0 when there is no eligible slot or no matching source record.
            Return intMoveCount
        End Function
#End Region

        '---------------------------------------------------------------------
        ' 処理概要：ユーザー認証機能設定変換処理
        ' 戻り値　：変換後データ
        '---------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption) As CUserInfo
            ' A Nothing source returns Nothing before dest is touched, even when the caller passed
            ' a dest.
            If source Is Nothing Then
                Return Nothing
            End If
            ' When an existing dest is passed, its fields are overwritten in place. MoveCollection
            ' relies on this to update records that are already in its collection.
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' ConvertAuthUserSetting gets Nothing as its destination, so it always builds
                    ' a new CAuthUserSetting, and that object replaces the one dest held before.
                    .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' For "BiometricAuth" records, dest keeps its existing UserAuthData fields
                        ' and card auth data. Any other method copies them. The assignment to
                        ' CardAuthData below uses the AuthUserSetting built on the earlier step.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' The counter object and all five of its lists are created new, so any
                    ' counters dest held before are replaced, not merged.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        ' インデックス
                        Dim i As Integer
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '集計カウンタ一覧
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is copied entry by entry in index order. An empty
                        ' source list gives an empty destination collection, because the loop from
                        ' 0 to -1 does not run.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'コピー別カウンタ一覧
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '印刷別カウンタ一覧
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'スキャン/FAX別カウンタ一覧
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'ページカウンタ一覧
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Page counters use ConvertSizeCounter, which keeps the size code
                            ' together with the count.
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), _
                                                                               Nothing))
                        Next
                    End With
                End If

                ' ADD object ver3.4 -------------------------------------'
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level flag and value are copied one to one from the V34 settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' object ver6.0 -----------------------------------------
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty refer groups numbered "1" to "20" as strings. The number is the
                    ' only value set on each new group, and the entries are appended to whatever
                    ' ReferGroupList already holds.
                    For i As Integer = 1 To 20
                        Dim referGroupData As New CUserReferLicenceGroup
                        referGroupData.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroupData)
                    Next
                End With
                ' ---------------------------------------- 2014/07/28 Ver.6.0対応 Add Start
                .EditFlag = DataConvertV60.UnityToUnity.V34toV60.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                ' ---------------------------------------- 2014/07/28 Ver.6.0対応 Add End
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the V34 user settings field by field. dest is ByRef, so a caller that passes a
        ''' Nothing variable gets the new object back in that variable as well as in the return
        ''' value. source is dereferenced straight away, so it must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            With dest
                '認証No.クラス
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                '登録上書き時パスワード
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                ' SynchronizedTrack is set from the copied track name. For example, a TrackName of
                ' Nothing or "" gives "Off", and a name such as "Sales" gives "On".
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput  ' IsEnableAddressManualInput対応 Add
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb ' 2014/11/12
                    ' 個別項目 (一括変換時の設定によりカラーはAll、白黒はBlackOnly)
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' The print limit groups are copied one to one, with no check that the limits
                ' agree with the enable flags.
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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest

        End Function
        '<summary>
        '集計／コピー別／印刷別／スキャン別タイプカウンタデータをコピーする
        '</summary>
        '<param name="source">変換元データ</param>
        '<param name="dest">変換先データ</param>
        '<returns>コピー結果</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            ' A new counter is created only when dest is Nothing. Otherwise the caller's object is
            ' overwritten, and because dest is ByRef the caller's variable also receives a new
            ' object.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function
        '<summary>
        'ページカウンタデータをコピーする
        '</summary>
        '<param name="source">変換元データ</param>
        '<param name="dest">変換先データ</param>
        '<returns>コピー結果</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            ' Follows the same rule as ConvertTypeCounter: the size code and count are copied into
            ' dest, and dest is created only when it is Nothing.
            If dest Is Nothing Then
                dest = New CSizeCounter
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
