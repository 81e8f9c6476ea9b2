' Converts user authentication records from the V32 data objects into the V50 ones.
' CreateCollection builds a new V50 collection by passing every source user through ConvertItem.
' MoveCollection instead writes converted users into selected slots of an existing V50 collection.
' ConvertItem copies one user, handing the per-user settings to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. Each converter fills the destination
' it is given, or creates one when that is Nothing, and returns it; the application option is
' passed down the chain but only ConvertAuthUserSetting reads it.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V32toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V32toV50.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so its calls share no state and can be made in
    ''' any order.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' コレクションのデータを変換する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            ' The result has one entry per source item, in source order; for a Nothing item
            ' ConvertItem returns Nothing, and that Nothing is what gets passed to Add.
            Dim dest As New CUserInfoCollection

            For Each source As DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                ' Nothing is passed as the destination, so each item is converted into a newly
                ' created CUserInfo.
                dest.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' コレクションのオブジェクトを返還後にコレクションに対してデータを設定する。
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.UserAuth.CUserInfoCollection _
                                              , ByRef destList As CUserInfoCollection _
                                              , ByVal intStartIndex As Integer _
                                              , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim intChangeMasterIndex As Integer
            ' Indices of destList slots that may be overwritten, all collected before any
            ' conversion starts; the array grows by one element per slot found.
            Dim intChangeMasterIndexList() As Integer = Nothing
            Dim intChangeMasterCount As Integer = 0
            ' Counts slots already filled and becomes the return value.
            Dim intDestIndex As Integer = 0
            Dim intReturnCount As Integer

            With destList

                '変換可能なインデックス取得
                If intStartIndex <= .Count - 1 Then
                    ' Reached only when intStartIndex lies within destList; otherwise no slot is
                    ' collected and the function returns 0.
                    For intCnt As Integer = intStartIndex To .Count - 1
                        ' Deleted and Modified have empty branches, so execution drops past End
                        ' Select and records the index; any other flag skips the item.
                        Select Case .Item(intCnt).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        'Add, 0件, Nothing, 変換不可能な場合次のitemへ

                        ReDim Preserve intChangeMasterIndexList(intChangeMasterCount)
                        intChangeMasterIndexList(intChangeMasterCount) = intCnt
                        intChangeMasterCount += 1
                    Next
                    'マスターデータ内に変換可能な要素がある場合
                    If intChangeMasterCount > 0 Then
                        ' Source items marked Add, ChangeOrder or Updata are written one by one,
                        ' in source order, into the collected slots, until none are left. Any other
                        ' source item uses no slot.
                        For Each source As DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                            ' Source flags are tested against the V32 enumeration, while the slot
                            ' flags above were tested against the V50 one; only Appended or
                            ' Modified source items take a slot.
                            Select Case source.EditFlag
                                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '変換開始
                                    If intDestIndex >= intChangeMasterCount Then Exit For
                                    ' ConvertItem fills the slot object in place, so the slot
                                    ' keeps its identity while its data and EditFlag come from the
                                    ' source; the returned reference is not needed.
                                    ConvertItem(source, destList(intChangeMasterIndexList(intDestIndex)), oAppOption)
                                    intDestIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: destList has 5 items, intStartIndex is 2, flags at 2 to 4 are Modified,
            ' Appended, Deleted, giving slots 2 and 4; sources Appended, Deleted, Modified,
            ' Appended fill slot 2, skip one, fill slot 4, then stop, returning 2.
            intReturnCount = intDestIndex

            ' The count is never larger than the number of slots collected, even when more source
            ' items qualify.
            Return intReturnCount
        End Function

        ''' <summary>
        ''' User情報のコピーを行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.UserAuth.CUserInfo _
                                           , ByVal dest As CUserInfo _
                                           , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

            Dim intCnt As Integer
            Dim intGroupCnt As Integer
            Dim oReferGroup As Parameter.CUserReferLicenceGroup

            ' A Nothing source yields Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            '変換先ファクトリー生成
            If dest Is Nothing Then
                ' dest is ByVal here, so a newly created object reaches the caller only through
                ' the return value.
                dest = New CUserInfo
            End If

            With dest

                '変換元が存在すれば
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new settings object,
                    ' which replaces the settings dest had rather than updating them.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '変換元が存在すれば
                If Not source.UserAuthData Is Nothing Then
                    ' UserAuthData is not recreated: its fields are written into the object dest
                    ' already holds.
                    With .UserAuthData
                        ' When the source method is exactly "BiometricAuth", nothing in this block
                        ' is copied, so dest keeps its earlier authentication data and card data.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Because this reads source.AuthUserSetting, reaching it means
                            ' dest.AuthUserSetting is the object just built from that same source.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If

                '変換元が存在すれば
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one and each of the five lists is
                    ' rebuilt, so no earlier counter entries remain.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intCnt = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each entry is copied into a new V50 object, keeping source order.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies the size
                            ' code instead of a counter type.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next

                    End With
                End If

                ' Only the level switch and level are copied from the refer-licence settings;
                ' refer groups are not taken from the source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 groups numbered "1" to "20" with only ReferGroupNo set, appended to
                    ' the list without clearing it first.
                    For intGroupCnt = 1 To 20
                        oReferGroup = New Parameter.CUserReferLicenceGroup
                        oReferGroup.ReferGroupNo = intGroupCnt.ToString

                        .ReferGroupList.Add(oReferGroup)
                    Next
                End With

                '編集フラグの移行
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                ' The counter-clear request is copied unchanged, after the edit flag above has
                ' been mapped to the V50 enumeration by CCommon.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 認証別設定のコピーを行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As Parameter.CAuthUserSetting _
                                                      , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                      ) As Parameter.CAuthUserSetting

            '変換先ファクトリー生成
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object is written back into the caller's
                ' variable as well as returned.
                dest = New Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType

                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password

                '[OneWayRoamingKey-4252]
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' SynchronizedTrack is derived, not copied: a Nothing or empty TrackName gives
                ' "Off", and any other name, even a single space, gives "On".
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
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' EnablePrint2, EnablePrintSend2 and EnableCopy2 share one rule: flag off
                    ' gives "Off"; flag on gives "All" when BulkFunctionConvertTrueIsColor is set,
                    ' else "BlackOnly" when source.BwPrint.IsPrint is true, else the value dest
                    ' already had stays. oAppOption is read only when one of the five flags is on.
                    If source.FunctionLimit.IsEnablePrint Then
                        'Printの機能制限がOnのとき
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            ' Example: print on, option off, source.BwPrint.IsPrint false: no
                            ' branch assigns, so EnablePrint2 keeps its previous value.
                            If source.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            Else

                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If


                    ' Same rule as print, also keyed on source.BwPrint.IsPrint rather than any
                    ' send setting.
                    If source.FunctionLimit.IsEnablePrintSend Then
                        'PrintSendの機能制限がOnのとき
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            Else

                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan and FaxSend ignore BwPrint: with the flag on and the option off they
                    ' become "BlackOnly".
                    If source.FunctionLimit.IsEnableScan Then
                        'Scanの機能制限Onの時
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            '一括設定でカラーチェックONにしてもモノクロになる。
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        'Copyの機能制限Onの時
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            ' Copy is also keyed on the black-and-white print switch of the
                            ' source.
                            If source.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            Else

                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If


                    If source.FunctionLimit.IsEnableFaxSend Then
                        'FaxSendの機能制限Onの時
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            '一括設定でカラーチェックONにしてもモノクロになる。
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' The remaining limit groups are copied field by field into sub-objects dest
                ' already holds; none of them is replaced.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' The EnablePrint2 choice above read the source BwPrint, so copying it only now
                ' does not change that choice.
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' from the same-named source field.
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
        ''' 機能別集計制限のコピーを行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns> 
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter

            '変換先ファクトリー生成
            If dest Is Nothing Then
                ' A created counter is stored back into the caller's variable through ByRef;
                ' ConvertItem passes Nothing each time, so every entry gets a new object.
                dest = New Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 給紙経由別集計制限のコピーを行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns> 
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter

            '変換先ファクトリー生成
            If dest Is Nothing Then
                ' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
                dest = New Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
