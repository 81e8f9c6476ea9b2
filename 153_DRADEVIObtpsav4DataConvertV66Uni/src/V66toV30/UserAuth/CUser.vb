' Converts user information from the V66 model to V30, either as a new collection, as an insertion
' into an existing collection, or one user at a time. ConvertItem copies matching properties by
' reflection, translates the edit flag and rebuilds the authentication settings through
' ConvertAuthUserSetting. When the source has counters, it also rebuilds them through
' ConvertTypeCounter and ConvertSizeCounter. ConvertAuthUserSetting uses the application option to
' decide how functions limited to black only map to the V30 booleans.
Imports CCommonV30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Common.CCommon
Namespace V66toV30.UserAuth
Public Class CUser

    'nullチェックは呼び出し元で対応する

    '''<summary>
    '''ユーザー情報クラスコレクションを変換し、コレクションを作成する
    '''</summary>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
        'コレクションを作成
        CreateCollection = New v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

        'リストに変換
        For Each source As v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
            ' Every user is converted into a fresh V30 object because Nothing is passed as the
            ' destination, and order follows the source.
            CreateCollection.Add(ConvertItem(source, Nothing, oAppOption))
        Next

    End Function

    '他のコレクションの指定位置に要素を追加する
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                             ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                             ByVal intStartIndex As Integer, _
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        '変換元と変換先の要素数から、挿入できるかチェック
        Dim intAddCount As Integer
        Dim intDestNextCount As Integer

        intAddCount = sourceList.Count
        ' intDestNextCount is the number of destination items from intStartIndex to the end. For
        ' example, 10 items with start 7 leave room for 3 sources.
        intDestNextCount = destList.Count - intStartIndex

        '変換元の数が変換先の数を超えている場合、エラー
        If intAddCount > intDestNextCount Then
            Return CCommonV30.GetReturnCode_MoveCollectionParamError()
        End If

        Dim idx As Integer = intStartIndex
        'リストに変換
        For Each source As v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
            ' Insert shifts existing items back rather than overwriting them. With 5 items, start
            ' 2 and 3 sources, the new users land at 2, 3 and 4, the old items 2 to 4 move to 5 to
            ' 7, and the count becomes 8.
            destList.Insert(idx, ConvertItem(source, Nothing, oAppOption))
            idx += 1
        Next

        Return CCommonV30.GetReturnCode_MoveCollectionSuccess()

    End Function

    'ユーザー情報を変換します。
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim j As Integer
        ' dest is ByVal, so the caller sees an instance created here only through the return
        ' value.
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.CUserInfo

        With dest
            ' The reflection copy runs first so that the explicit assignments below override
            ' whatever it copied for the same properties.
            CTransferByReflection.Transfer(source, dest)

            .EditFlag = CCommonV30.GetEditFlag(source.EditFlag)

            '認証設定クラス
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' Counters are converted only when present. Without them, AuthCounter keeps whatever
            ' the reflection copy set, and the refer level and refer group steps below are skipped
            ' as well.
            If (Not source.AuthCounter Is Nothing) Then
                .AuthCounter = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    ' Each counter list is a new collection filled in source order, with one
                    ' ConvertTypeCounter call per entry. An empty source list gives an empty V30
                    ' list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                    ' Count.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

                ' This acts on the settings object just built by ConvertAuthUserSetting. That
                ' method does not copy the refer licence, so the refer level is copied here.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries are appended, with ReferGroupNo "1" to "20" as strings.
                    ' Nothing from the source group setting is read, and the list is not cleared
                    ' first.
                    For j = 1 To 20
                        Dim referlicence As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referlicence.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(referlicence)
                    Next j
                End With

            End If

        End With

        Return dest

    End Function

    '認証項目を設定します。
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        'nothingならインスタンスを生成する
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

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

            With .FunctionLimit
                ' Of these six plain copies, all but IsEnableBox are overwritten below by the
                ' mapping of the matching string setting, so only IsEnableBox keeps the copied
                ' value.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                With source.FunctionLimit
                    ' Each string setting maps as follows: "All" gives True, "BlackOnly" gives the
                    ' option's BulkFunctionConvertBluckOnlyIsTrue, and any other value gives
                    ' False. For example, EnableCopy2 = "BlackOnly" with the option False makes
                    ' IsEnableCopy False even if the source IsEnableCopy was True.
                    If .EnablePrint2 = "BlackOnly" Then
                        ' oAppOption must not be Nothing when a setting reads "BlackOnly". For any
                        ' other value it is not read.
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If
                    If .EnablePrintSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If
                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If
                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If
                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If
                    ' These three are set to True regardless of the values copied from the source
                    ' a few steps above.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
            End With

            ' All four box limit fields are copied unchanged, with no mapping between the two
            ' pairs.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function

    'ユーザー別種別已使用数クラスを変換します。
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' dest is ByRef, so a new counter is also stored in the caller's variable. Only
        ' CounterType and Count are copied.
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        dest.CounterType = source.CounterType
        dest.Count = source.Count

        Return dest

    End Function

    'ユーザー別サイズ別已設定枚数クラスを変換します。
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Same as ConvertTypeCounter, with SizeCode in place of CounterType.
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        dest.SizeCode = source.SizeCode
        dest.Count = source.Count

        Return dest

    End Function

End Class
End Namespace
