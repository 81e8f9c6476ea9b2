' Converts V74 user-authentication records into V66 form, either into new objects or into existing
' V66 entries. CreateCollection builds a fresh V66 collection by passing each V74 user to
' ConvertItem with no target, while MoveCollection writes V74 users into chosen slots of an
' existing V66 collection. ConvertItem is the hub: it rebuilds the user's setting through
' ConvertAuthUserSetting, copies card-auth data, rebuilds counters through ConvertTypeCounter and
' ConvertSizeCounter, then sets refer levels, refer groups and the edit flag. All members are
' shared and keep no state; besides the source, the only inputs are the target object and the app
' option passed through to the print-limit conversion.
Imports DRADEVIO.bt.psa.v2.Common
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV66.UserAuth
    ''' <summary>
    ''' User変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' Userのコレクションの変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元(V74)</param>
        ''' <returns>変換後(V66)UserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV66.Device.UserAuth.CUserInfoCollection
            'コレクション生成
            Dim list As New DataObjectV66.Device.UserAuth.CUserInfoCollection
            ' Each V74 user is converted into a new V66 object because no target is passed; a
            ' Nothing entry in sourceList yields a Nothing entry in the result, so both
            ' collections have the same count.
            For Each targetUser As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                list.Add(ConvertItem(targetUser, Nothing, oAppOption))
            Next
            Return list
        End Function

        ''' <summary>
        ''' Userのコレクションの変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元(V74)</param>
        ''' <param name="destList">変換後(V66)UserInfoCollection</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns>移動件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            'editFlag==1,2であったインデックス位置
            Dim iEditIndex() As Integer = Nothing
            ' Number of slots recorded in iEditIndex; the array grows by one with ReDim Preserve
            ' per match, so it stays Nothing when no slot qualifies.
            Dim intEdidIndexCount As Integer = 0
            '変換元処理件数
            Dim iCnt As Integer = 0
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' Collects, from intStartIndex to the end of destList, the indexes whose EditFlag
                ' is Appended or Deleted; for example flags Registered, Appended, Deleted,
                ' Appended with intStartIndex 1 give slots 1, 2 and 3.
                For iIndex As Integer = intStartIndex To destList.Count - 1
                    'ターゲットの場合
                    Select Case destList.Item(iIndex).EditFlag
                        Case EEditFlag.Appended, EEditFlag.Deleted
                            'データ有
                            ReDim Preserve iEditIndex(intEdidIndexCount)
                            iEditIndex(intEdidIndexCount) = iIndex
                            intEdidIndexCount = intEdidIndexCount + 1
                    End Select
                Next
                ' With no collected slot the source list is not read at all and 0 is returned.
                If intEdidIndexCount > 0 Then
                    ' Matching source items fill the collected slots in order, so the n-th item
                    ' with None, New_ or Detail goes into the n-th InsertDiff/RemoveDiff slot.
                    ' Qualifying items beyond the last slot are not converted.
                    For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Registered
                                '確定更新/新規ログイン情報/詳細ログイン情報
                                If iCnt >= intEdidIndexCount Then Exit For
                                ' ConvertItem writes into the existing V66 entry, so destList is
                                ' changed in place although the reference itself is never
                                ' reassigned; if fewer source items qualify than there are slots,
                                ' the remaining slots keep their old content.
                                ConvertItem(sourceItem, destList.Item(iEditIndex(iCnt)), oAppOption)
                                '移動件数加算
                                iCnt = iCnt + 1
                        End Select
                    Next
                End If
            End If

            ' Returns how many source items were written, from 0 up to the number of collected
            ' slots.
            Return iCnt

        End Function

        ''' <summary>
        ''' User変換を行う
        ''' </summary>
        ''' <param name="source">変換元(V74)</param>
        ''' <returns>変換後(V66)UserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV66.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing without touching dest, even when a dest was
            ' supplied.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting, so any
                ' AuthUserSetting already on dest is replaced rather than updated; the card-data,
                ' refer-level and refer-group steps below write into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the V74 method is exactly the string
                        ' CardAuth; for any other method the V66 UserAuthData and CardAuthData
                        ' keep whatever they already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                'カウンタが作成される機種の場合のみ更新
                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter object replaces the target's counters and each of the five
                    ' lists is rebuilt item by item in source order; when the V74 user has no
                    ' counter, dest.AuthCounter is left as it was.
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim iLoop As Integer = 0
                        '累計用タイプごとカウンタ項目コレクション
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(iLoop), Nothing))
                        Next

                        '外部コピー用タイプごとカウンタ項目コレクション
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(iLoop), Nothing))
                        Next

                        'プリント用タイプごとカウンタ情報リスト
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(iLoop), Nothing))
                        Next


                        'SCAN/FAX用タイプごとカウンタ情報リスト
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(iLoop), Nothing))
                        Next

                        'サイズごとカウンタ項目コレクション
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For iLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(iLoop), Nothing))
                        Next
                    End With

                End If

                'ユーザー参照レベルの設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ユーザー参照グループ使用設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicenceGroup As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty group entries whose ReferGroupNo is the string "1" through
                    ' "20"; only the number is set, and no group data is read from the V74 source.
                    For iIndex As Integer = 1 To 20
                        referLicenceGroup = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        referLicenceGroup.ReferGroupNo = iIndex.ToString()
                        .ReferGroupList.Add(referLicenceGroup)
                    Next
                End With
                ' The V74 edit flag is translated by CCommon.GetEditFlag instead of being assigned
                ' directly; MoveCollection's slot selection depends on these flag values.
                .EditFlag = UnityToUnity.V74toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Userの情報の変換を行う
        ''' </summary>
        ''' <param name="source">変換元(V74)</param>
        ''' <returns>変換後(V66)AuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable that holds Nothing receives the new
            ' object in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Identity, password, track and icon fields are copied one to one with no
                ' conversion.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                ' TRACK識別子, TRACKID, TRACK基本情報設定値, アイコンID　追加 
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID

                .AccountStop = source.AccountStop

                ' Limit blocks are copied field by field into the sub-objects already present on
                ' dest, so the V66 setting keeps its own instances rather than sharing the V74
                ' ones.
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
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Only the three print-related limits (copy, print, print-send) go through the
                    ' option-aware converter with oAppOption; the scan and fax values below are
                    ' copied unchanged.
                    .EnableCopy2 = UnityToUnity.V74toV66.Common.CCommon.ConvertFunctionLimitV74toV66forPrint( _
                        source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = UnityToUnity.V74toV66.Common.CCommon.ConvertFunctionLimitV74toV66forPrint( _
                        source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = UnityToUnity.V74toV66.Common.CCommon.ConvertFunctionLimitV74toV66forPrint( _
                        source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2


                End With
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' two forms of the box limit stay side by side in the V66 object.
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
        ''' TypeCounterの情報の変換を行う
        ''' </summary>
        ''' <param name="source">変換元(V74)</param>
        ''' <returns>変換後(V66)TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Reuses a supplied counter or creates one; only CounterType and Count are carried
            ' over, and a ByRef caller variable holding Nothing receives the new object.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCounterの情報の変換を行う
        ''' </summary>
        ''' <param name="source">変換元(V74)</param>
        ''' <returns>変換後(V66)SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, reusing or creating the target and copying only
            ' SizeCode and Count.
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
