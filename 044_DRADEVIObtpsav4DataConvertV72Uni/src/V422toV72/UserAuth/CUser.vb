' Converts user-authentication records from the V422 data objects into their V72 counterparts,
' either as a new collection or by overwriting chosen entries of an existing V72 collection. Both
' collection paths go through ConvertItem. ConvertItem rebuilds the authentication settings with
' ConvertAuthUserSetting, copies card data, rebuilds every counter list with ConvertTypeCounter
' and ConvertSizeCounter, and translates the edit flag. The app option object is passed down the
' whole chain and is read only when choosing the colour mode of enabled functions. The class keeps
' no state between calls, so the methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

Namespace V422toV72.UserAuth
''' <summary>
''' All members are Shared and the class has no fields, so it is used without creating an instance.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' V72データオブジェクトV422からV72コレクション生成
    ''' </summary>
    ''' <param name="sourceList">ユーザー情報リスト  </param>
    ''' <returns>V72ユーザー情報コレクション  </returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
        ' Each source item is converted into a brand-new V72 object, since dest is passed as
        ' Nothing, and is appended in source order, so an empty source gives an empty collection.
        ' A Nothing source item reaches Add as Nothing, because ConvertItem returns Nothing for
        ' it.
        Dim destList As New bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
        '要素名の重複は起こり得るため比較は行わない
        For Each tmp As bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(tmp, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' V72データオブジェクト　コレクションからV72コレクション生成（上書き）
    ''' </summary>
    ''' <param name="sourceList">ユーザー情報リスト  </param>
    ''' <returns>V72ユーザー情報コレクション  </returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection,
                                          ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        ' preEditFlg holds the dest indices that may be overwritten, in ascending order; it starts
        ' as Nothing and is only read once preEditCount is above zero.
        Dim preEditFlg() As Integer = Nothing
        Dim preEditCount As Integer = 0
        Dim index As Integer = 0
        Dim getValidCount As Integer = 0
        'データ取得
        '既存データの編集フラグがNOMALまたはADDの場合
        With destList
            ' Slots are collected only while intStartIndex is below Count. For example, with
            ' Count = 5, a start index of 5 or more collects nothing, so nothing is overwritten
            ' and the result is 0.
            If intStartIndex < .Count Then
                For index = intStartIndex To .Count - 1
                    ' Only Appended and Modified entries are eligible; entries with any other flag
                    ' at or after the start index keep their contents.
                    Select Case .Item(index).EditFlag
                        Case bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the array to preEditCount + 1 elements and
                            ' keeps the indices already stored. Example: Count = 6, start 2, with
                            ' items 3 and 5 flagged Appended or Modified, gives preEditFlg = {3,
                            ' 5} and preEditCount = 2.
                            ReDim Preserve preEditFlg(preEditCount)
                            preEditFlg(preEditCount) = index
                            preEditCount += 1
                    End Select
                Next
            End If
            ' When no slot was found the source is not walked at all, destList is left untouched
            ' and 0 is returned.
            If preEditCount > 0 Then
                '取得データリストからデータ作成
                For Each _SourceData As bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo In sourceList
                    Select Case _SourceData.EditFlag
                        Case bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended,
                            bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified,
                            bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Each source item flagged ADD, NORMAL or MODIFY takes the next
                            ' collected slot in order, so the first qualifying item fills
                            ' preEditFlg(0), the second preEditFlg(1) and so on. Once every
                            ' collected slot is filled, the remaining items are not moved.
                            ' Items with other flags are skipped and use no slot.
                            If getValidCount >= preEditCount Then Exit For
                            ' ConvertItem receives the existing dest object, so that object is
                            ' changed in place and the return value can be ignored. The entry gets
                            ' a new AuthUserSetting and, when the source has one, a new
                            ' AuthCounter. Continuing the example, three qualifying source items
                            ' fill indices 3 and 5 with the first two, and the third ends the
                            ' loop.
                            ConvertItem(_SourceData, destList(preEditFlg(getValidCount)), oAppOption)
                            getValidCount += 1
                    End Select
                Next
            End If
        End With

        ' The result is the number of dest entries overwritten, at most preEditCount; destList is
        ' ByRef but the variable itself is never reassigned.
        Return getValidCount

    End Function

    ''' <summary>
    ''' V72データオブジェクトV422からV72データオブジェクト生成
    ''' </summary>
    ''' <param name="source">ユーザーリスト  </param>
    ''' <returns>V72 ユーザー情報  </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
        ' A Nothing source gives Nothing without touching dest; otherwise the result is dest
        ' itself, or a new object when dest is Nothing.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
        With dest
            ' The settings are always rebuilt as a new object from source.AuthUserSetting, which
            ' must not be Nothing because its members are read directly. This must run before the
            ' card-data copy below, which writes into the new object and would otherwise be
            ' replaced.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            Dim ConvertList As Integer = 0

            ' dest.UserAuthData is written through directly, so it must already exist on dest.
            With .UserAuthData
                If source.UserAuthData IsNot Nothing Then
                    ' Only the method "CardAuth" is copied, along with its card data on
                    ' AuthUserSetting. For any other method, or when there is no source
                    ' UserAuthData, the dest fields keep their previous values.
                    Select Case source.UserAuthData.DeviceAuthMethod
                        Case "CardAuth"
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End Select
                End If
            End With

            ' With no source counter, the counters of dest are left as they were.
            If source.AuthCounter IsNot Nothing Then
                ' A fresh counter object replaces any counter already on dest, so counters from an
                ' earlier conversion are not merged in.
                .AuthCounter = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'Counter情報TotalCount
                    ConvertList = 0
                    ' Each list is rebuilt in source order. An empty source list gives Count - 1 =
                    ' -1, so the loop does not run and the new list stays empty. All five source
                    ' lists must be non-Nothing.
                    .TotalCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ConvertList = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ConvertList), Nothing))
                    Next
                    'Counter情報CopyCount
                    ConvertList = 0
                    .CopyCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ConvertList = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ConvertList), Nothing))
                    Next
                    'Counter情報PrintCount
                    ConvertList = 0
                    .PrintCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ConvertList = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ConvertList), Nothing))
                    Next
                    'Counter情報ScanFaxCount
                    ConvertList = 0
                    .ScanFaxCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For ConvertList = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ConvertList), Nothing))
                    Next
                    'Counter情報TotalSize
                    ConvertList = 0
                    .TotalSizeCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                    For ConvertList = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ConvertList), Nothing))
                    Next
                End With
            End If

            ' source.AuthUserSetting.ReferLicence and its ReferLevelSetting are read directly, so
            ' both must be non-Nothing.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty reference groups numbered "1" to "20" are appended, each with only
                ' ReferGroupNo set; nothing is taken from the source groups. Because
                ' AuthUserSetting was replaced above, they go onto the new settings object.
                For i As Integer = 1 To 20
                    Dim ReferLicence As New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ReferLicence.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(ReferLicence)
                Next
            End With
            ' The edit flag is translated through CCommon.GetEditFlag rather than assigned, since
            ' the V422 and V72 sides use separate EEditFlag enums.
            .EditFlag = bt.psa.v4.DataConvertV72.UnityToUnity.V422toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' V72データオブジェクトV422からV72データオブジェクト生成（AuthUserSetting）
    ''' </summary>
    ''' <param name="source">CAuthUserSetting  </param>
    ''' <param name="dest">データ格納先    </param>
    ''' <returns>CAuthUserSetting  </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting,
                                                   ByRef dest As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so when it is Nothing the new object is also stored back into the
        ' caller's variable. ConvertItem passes Nothing here, so it always gets a new object.
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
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

            ' SynchronizedTrack is derived from the TrackName just copied: "On" for any non-empty
            ' name, and "Off" for Nothing or an empty string.
            If Not String.IsNullOrEmpty(.TrackName) Then .SynchronizedTrack = "On" Else .SynchronizedTrack = "Off"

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
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                '設定ファイルの「『機能制限』：カラースキャンを白黒だけ変換する」にチェックがある場合
                If source.FunctionLimit.IsEnablePrint Then
                    .EnablePrint2 = "Off"
                    'OK
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    'OK
                    .EnablePrint2 = "Off"
                End If
                If source.FunctionLimit.IsEnablePrintSend Then
                    .EnablePrintSend2 = "Off"
                    'OK
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    'OK
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    'OK
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    'OK
                    .EnableScan2 = "Off"
                End If
                If source.FunctionLimit.IsEnableCopy Then
                    .EnableCopy2 = "Off"
                    'OK
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    'OK
                    .EnableCopy2 = "Off"
                End If
                If source.FunctionLimit.IsEnableFaxSend Then
                    'OK
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    'OK
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' Print and box limits are copied value for value, with no range checks here. Each
            ' source sub-object must be non-Nothing.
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
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            Return dest
        End With
    End Function

    ''' <summary>
    ''' V72データオブジェクトV422からV72データオブジェクト生成（TypeCounter）
    ''' </summary>
    ''' <param name="source">CTypeCounter  </param>
    ''' <param name="dest">データ格納先    </param>
    ''' <returns>CTypeCounter  </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter,
                                               ByRef dest As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        ' As in ConvertAuthUserSetting, a Nothing dest is replaced by a new object that also
        ' reaches the caller through ByRef. source must not be Nothing. The same dest instance is
        ' returned.
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count

            Return dest
        End With
    End Function

    ''' <summary>
    ''' V72データオブジェクトV422からV72データオブジェクト生成（SizeCounter）
    ''' </summary>
    ''' <param name="source">CSizeCounter  </param>
    ''' <param name="dest">データ格納先    </param>
    ''' <returns>CSizeCounter  </returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter,
                                               ByRef dest As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern as ConvertTypeCounter, copying the size code and count into
        ' dest and returning that instance.
        If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

            Return dest
        End With
    End Function

End Class
End Namespace
