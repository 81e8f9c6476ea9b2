' Converts user authentication records from the V40 device data model to the V61 model.
' CreateCollection builds a new V61 list by converting each source entry. MoveCollection instead
' writes converted entries into selected slots of an existing V61 list. Both go through
' ConvertItem, which uses ConvertAuthUserSetting for the per-user settings and ConvertTypeCounter
' and ConvertSizeCounter for the counter lists. The Convert helpers take either an existing
' destination to fill in place or Nothing to get a new instance. The application option object is
' passed down only to decide how V40 on/off function limits map onto V61 colour modes.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V40Device = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V61Device = DRADEVIO.bt.psa.v4.DataObjectV61.Device

Namespace V40toV61.UserAuth
''' <summary>
''' Holds only shared functions and no state, so each call works only on the objects passed to it.
''' </summary>
Public Class CUser
    ''' <summary>ユーザ情報一覧を生成する</summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(sourceList As V40Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption) As V61Device.UserAuth.CUserInfoCollection
        'インスタンス生成
        Dim destList As New V61Device.UserAuth.CUserInfoCollection()

        'コレクション分繰り返し
        For Each oData As V40Device.UserAuth.CUserInfo In sourceList
            'ユーザ情報を変換
            destList.Add(ConvertItem(oData, Nothing, oAppOption))
        Next

        '返す
        Return destList
    End Function

    ''' <summary>ユーザ情報の中身を入れ替える</summary>
    ''' <param name="sourceList">コピー元データ</param>
    ''' <param name="destList">コピー先データ</param>
    ''' <param name="intStartIndex">コピー開始位置</param>
    ''' <returns>コピー数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(sourceList As V40Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As V61Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption) As Integer
        Dim intCnt As Integer
        Dim intDestCnt As Integer
        ' Holds the indices into destList of the slots that may be overwritten, grown one element
        ' at a time with ReDim Preserve. It stays Nothing when no slot is found, and the
        ' intDestCnt check below keeps it from being read then.
        Dim ArrageIndex() As Integer = Nothing

        intDestCnt = 0
        ' intDestCnt counts the collected slots. sourceCnt counts the source entries written so
        ' far and is the return value.
        Dim sourceCnt As Integer = 0

        ' Only items inside destList are changed here, through ConvertItem; the list itself is
        ' neither replaced nor resized. An intStartIndex past the last item skips all of this and
        ' 0 is returned.
        With destList
            '開始位置の次データからループ
            If intStartIndex <= .Count - 1 Then
                For intCnt = intStartIndex To .Count - 1
                    'データの編集フラグから取得するデータを設定
                    'ただし、挿入データは除く
                    Select Case .Item(intCnt).EditFlag
                        ' Destination items flagged Appended or Deleted become reusable slots.
                        ' Both cases are empty, so control drops to the ReDim below, while every
                        ' other flag skips the item.
                        Case V61Device.Common.CEnumDefine.EEditFlag.Appended
                        Case V61Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' Example: with intStartIndex 2 and items 2 to 5 flagged other, Appended,
                    ' other, Deleted, ArrageIndex becomes {3, 5} and intDestCnt ends at 2.
                    ReDim Preserve ArrageIndex(intDestCnt)
                    ArrageIndex(intDestCnt) = intCnt
                    intDestCnt = intDestCnt + 1
                Next

                ' Source entries flagged None, Add or Update fill the slots in order, while Delete
                ' entries are skipped and take no slot. Example: slots at 3 and 5 and sources Add,
                ' Delete, Update put source 0 into index 3 and source 2 into index 5, and 2 is
                ' returned. Once the slots run out, the remaining entries are left out.
                If intDestCnt > 0 Then
                    '上書きデータが存在する場合、コピー
                    For Each oData As V40Device.UserAuth.CUserInfo In sourceList
                        '変換元の編集フラグを参照して変換を行う
                        Select Case oData.EditFlag
                            ' Source entries with a flag not listed in any case are skipped, just
                            ' like Deleted ones.
                            Case V40Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V40Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V40Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops as soon as every slot is filled, so the return value never
                                ' exceeds intDestCnt.
                                If sourceCnt >= intDestCnt Then Exit For
                                ' The existing destination item is passed as dest, so ConvertItem
                                ' overwrites that object in place and its return value is not
                                ' needed.
                                ConvertItem(oData, .Item(ArrageIndex(sourceCnt)), oAppOption)
                                sourceCnt = sourceCnt + 1
                            Case V40Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    Next
                End If
            End If
        End With

        ' Can be less than the number of slots when the source has fewer usable entries.
        Return sourceCnt
    End Function

    ''' <summary>項目ごとのデータを変換</summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As V40Device.UserAuth.CUserInfo, ByVal dest As V61Device.UserAuth.CUserInfo, _
                                ByVal oAppOption As CAppOption) As V61Device.UserAuth.CUserInfo
        ' For a Nothing source, CreateCollection adds a Nothing entry to its list.
        If source Is Nothing Then
            Return Nothing
        End If
        ' From MoveCollection, dest is an existing list item that is updated in place; from
        ' CreateCollection, a new one is created here.
        If dest Is Nothing Then
            dest = New V61Device.UserAuth.CUserInfo()
        End If
        Dim i As Integer
        Dim intGroupNo As Integer
        Dim oReferLicenceGroup As V61Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            '認証ユーザ設定情報
            If source.AuthUserSetting IsNot Nothing Then
                ' This replaces the whole setting object, so it must run before the card data and
                ' reference settings below are written onto it. Otherwise they would be lost with
                ' the old object. The card data of the old object is kept for a biometric user.
                Dim oOldSetting As V61Device.UserAuth.Parameter.CAuthUserSetting = .AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If oOldSetting IsNot Nothing Then
                    .AuthUserSetting.CardAuthData = oOldSetting.CardAuthData
                End If
            End If

            '基本認証情報
            If source.UserAuthData IsNot Nothing Then
                ' Writes into the UserAuthData object that dest already holds instead of replacing
                ' it.
                With .UserAuthData
                    ' For a biometric method nothing is copied, so the destination keeps its own
                    ' authentication data and the card data restored above.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' For a non-biometric method the source card data overrides the value
                        ' restored from the old setting object. This reads source.AuthUserSetting,
                        ' so the source must carry one.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If

                End With
            End If

            '認証カウンタ
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is created each time, so any counters the destination held
                ' are discarded rather than merged.
                .AuthCounter = New V61Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    'カウンタ値
                    i = 0
                    'トータルカウンタ
                    .TotalCounterList = New V61Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each counter becomes a new V61 object through ConvertTypeCounter with
                    ' Nothing as dest, and the source order is kept. The copy, print and scan/fax
                    ' lists below follow the same pattern.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next i
                    'コピーカンタ値
                    .CopyCounterList = New V61Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next i
                    'プリントカウンタ値
                    .PrintCounterList = New V61Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next i
                    'スキャンFAXカウンタ値
                    .ScanFaxCounterList = New V61Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next i
                    'トータルサイズカウンタ値
                    .TotalSizeCounterList = New V61Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which copies a size code in
                        ' place of a counter type.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next i

                End With
            End If

            'ユーザに設定されている件数の制限(本体メニュー)
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Unlike the blocks above, this block and the group block below have no Nothing
                ' check, so both source and dest must carry an AuthUserSetting with a
                ' ReferLicence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            'ジョブデータグループ共有
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Adds twenty groups numbered 1 to 20, with the number stored as a string and the
                ' other group fields left as the constructor sets them. No source group data is
                ' read, and entries already in the list are not removed first.
                For intGroupNo = 1 To 20 Step 1
                    oReferLicenceGroup = New V61Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    oReferLicenceGroup.ReferGroupNo = intGroupNo.ToString()
                    .ReferGroupList.Add(oReferLicenceGroup)
                Next
            End With

            '編集フラグ
            .EditFlag = UnityToUnity.V40toV61.Common.CCommon.GetEditFlag(source.EditFlag)

            ' Copied unchanged, unlike the edit flag above, which goes through the shared helper
            ' because the V40 and V61 flag enumerations are separate types.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' This is the object that was passed as dest, or the new one created above.
        Return dest
    End Function

    ''' <summary>ユーザ認証情報を変換する</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(source As V40Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As V61Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As V61Device.UserAuth.Parameter.CAuthUserSetting
        'インスタンス生成
        If dest Is Nothing Then
            ' Because dest is ByRef, a newly created instance also replaces the caller's variable.
            ' ConvertItem passes Nothing and uses the return value.
            dest = New V61Device.UserAuth.Parameter.CAuthUserSetting()
        End If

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
            '同期
            If String.IsNullOrEmpty(.TrackName) = False Then
                ' SynchronizedTrack is derived rather than copied. It reads the TrackName just
                ' written, giving "On" for a non-empty track name and "Off" for Nothing or an
                ' empty string.
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '機能制限
            With .FunctionLimit
                ' The V40 booleans are kept as they are and also feed the V61 string settings
                ' below.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                ' Box, manual address input and scan to USB are kept only as booleans. Only the
                ' five functions below get a V61 string form.
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                'V61:EnablePrint2設定
                If source.FunctionLimit.IsEnablePrint = True Then
                    'カラー/モノクロ一括制限機能ON
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        ' An enabled function maps to "All" when the bulk colour option is set and
                        ' to "BlackOnly" otherwise. A disabled function maps to "Off" whatever the
                        ' option says. Example: IsEnableCopy True with the option False gives
                        ' EnableCopy2 "BlackOnly".
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                'V61:EnablePrintSend2設定
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    'カラー/モノクロ一括制限機能ON
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                'V61:EnableScan2設定
                If source.FunctionLimit.IsEnableScan = True Then
                    'カラー/モノクロ一括制限機能ON
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                'V61:EnableCopy2設定
                If source.FunctionLimit.IsEnableCopy = True Then
                    'カラー/モノクロ一括制限機能ON
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                'V61:EnableFaxSend2設定
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    'カラー/モノクロ一括制限機能ON
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With

            '総印刷枚数
            With .TotalPrint
                ' Limit settings are written field by field into the sub-objects that dest already
                ' holds, instead of replacing those objects.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '全白黒枚数
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            '全カラー枚数
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
            ' unchanged.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    Public Shared Function ConvertTypeCounter(source As V40Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As V61Device.UserAuth.Parameter.CTypeCounter) As V61Device.UserAuth.Parameter.CTypeCounter
        'インスタンス生成
        If dest Is Nothing Then
            ' Creates a destination only when none is given. The two fields are then copied with
            ' no mapping between the V40 and V61 values.
            dest = New V61Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    Public Shared Function ConvertSizeCounter(source As V40Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As V61Device.UserAuth.Parameter.CSizeCounter) As V61Device.UserAuth.Parameter.CSizeCounter
        'インスタンス生成
        If dest Is Nothing Then
            ' Same pattern as ConvertTypeCounter, with the size code and count copied unchanged.
            dest = New V61Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
