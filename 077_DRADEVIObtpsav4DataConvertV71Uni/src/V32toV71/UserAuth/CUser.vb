' Converts V32 user-authentication records into their V71 counterparts, either as a new collection
' or by overwriting chosen slots of an existing V71 collection. CreateCollection and
' MoveCollection both hand each record to ConvertItem, which fills a given or new CUserInfo.
' ConvertItem calls ConvertAuthUserSetting for the permission settings and ConvertTypeCounter and
' ConvertSizeCounter for the usage counters. The AppOption flag BulkFunctionConvertTrueIsColor
' decides whether an enabled V32 function becomes an "All" or a "BlackOnly" V71 permission. All
' members are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports V32Common = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports V71Common = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports AppOption = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V32toV71.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Builds a fresh V71 collection with one entry per source item, in source order. Because
        ''' ConvertItem is given Nothing as its destination, every entry is a newly created
        ''' CUserInfo. A source item that is Nothing adds a Nothing entry, since ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V32.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As CUserInfoCollection

            Dim destList As CUserInfoCollection = New CUserInfoCollection

            For Each item As V32.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many existing slots were overwritten. Zero is returned when no slot
        ''' qualifies or when intStartIndex is past the last index of destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V32.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer
            ' Holds the dest indices that may be overwritten, in ascending order. It grows by one
            ' element each time a slot qualifies.
            Dim indexs() As Integer = Nothing
            Dim addCounter As Integer = 0
            ' Counts the source items actually written into dest, and this count is the return
            ' value.
            Dim editCounter As Integer = 0

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' Only slots at intStartIndex or later are considered, so entries before that
                ' index are never touched.
                For i As Integer = intStartIndex To destList.Count - 1
                    If destList.Item(i).EditFlag = V71Common.CEnumDefine.EEditFlag.Modified Or _
                        destList.Item(i).EditFlag = V71Common.CEnumDefine.EEditFlag.Deleted Then
                        ' ReDim Preserve keeps the indices already collected while adding one
                        ' element at position addCounter.
                        ReDim Preserve indexs(addCounter)
                        indexs(addCounter) = i
                        addCounter = addCounter + 1
                    End If
                Next

                If addCounter > 0 Then
                    ' Example: dest has 5 entries, intStartIndex is 2, and slots 2 and 4 are
                    ' Modified or Deleted, so indexs is {2, 4}. If three source items are
                    ' Registered, Appended or Deleted, the first two overwrite slots 2 and 4, the
                    ' third is skipped, and 2 is returned.
                    For Each item As V32.CUserInfo In sourceList
                        If item.EditFlag = V32Common.CEnumDefine.EEditFlag.Registered Or _
                            item.EditFlag = V32Common.CEnumDefine.EEditFlag.Appended Or _
                            item.EditFlag = V32Common.CEnumDefine.EEditFlag.Deleted Then
                            ' Stops once every collected slot has been used, so any remaining
                            ' qualifying source items are dropped.
                            If editCounter >= addCounter Then Exit For
                            ' The return value is ignored because ConvertItem writes into the
                            ' existing object at that slot, so the change shows through destList.
                            ConvertItem(item, destList.Item(indexs(editCounter)), oAppOption)
                            editCounter = editCounter + 1
                        End If
                    Next
                End If
            End If

            Return editCounter
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest in place, or a new
        ''' CUserInfo when dest is Nothing, and returns that object. This in-place fill is how
        ''' MoveCollection overwrites existing entries.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V32.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As AppOption.CAppOption) As CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest

                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, which
                ' replaces any AuthUserSetting that dest already held.
                If Not source.AuthUserSetting Is Nothing Then .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object that dest already holds; no new one is
                    ' created here.
                    With .UserAuthData
                        'Biometricは変換対象としない
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card authentication data is copied only on this non-biometric path,
                            ' so a biometric record keeps whatever card data the new
                            ' AuthUserSetting starts with.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counters, dest keeps its existing AuthCounter unchanged.
                If Not source.AuthCounter Is Nothing Then
                    'ここで初期化して、下では初期化せず
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim cnt As Integer = 0

                        ' Each counter list is replaced by a new collection, so counters already
                        ' in a reused dest are discarded rather than merged.
                        .TotalCounterList = New CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(cnt), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(cnt), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(cnt), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(cnt), Nothing))
                        Next

                        ' Size counters are converted by ConvertSizeCounter, while the four lists
                        ' above are converted by ConvertTypeCounter.
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For cnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(cnt), Nothing))
                        Next
                    End With
                End If

                'Refer情報
                Dim pReferLevel As CUserReferLevelSetting = .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the enable flag and the level are copied onto the refer-level object held
                ' by dest's AuthUserSetting.
                With pReferLevel
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim pReferGroupSetting As CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends 20 group entries numbered "1" to "20" as strings. Only ReferGroupNo is
                ' set on each, and nothing from the source is copied into them.
                For i As Integer = 1 To 20
                    Dim pRefreGroupData As New CUserReferLicenceGroup
                    pRefreGroupData.ReferGroupNo = i.ToString()
                    pReferGroupSetting.ReferGroupList.Add(pRefreGroupData)
                Next

                '編集フラグ
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                '自動カウンタクリア実行フラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V32 settings field by field into dest, creating it when dest is Nothing.
        ''' Because dest is ByRef, the caller's variable then points to the new object. A few
        ''' V71-only values are derived rather than copied.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V32.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting
            With dest
                '認証番号
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                'アドレスブック
                .Address = source.Address

                'ユーザー名(5.0追加)
                .UserName = source.UserName
                'パスワードの可否(5.0追加)
                .OverWritePassword = source.OverWritePassword
                'パスワード(5.0追加)
                .Password = source.Password

                '追跡情報
                .TargetTrackType = source.TargetTrackType
                '追跡ID
                .TrackID = source.TrackID
                '追跡名
                .TrackName = source.TrackName

                ' Example: TrackName "Sales" gives "On", while an empty or Nothing TrackName gives
                ' "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限
                Dim setting As CFunctionLimit = .FunctionLimit
                ' The boolean flags are copied unchanged, and the V71 string fields EnablePrint2
                ' and related fields below are derived from them.
                With setting
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' A disabled function becomes "Off". An enabled one becomes "All" under the
                    ' colour option. Without that option it becomes "BlackOnly" only when
                    ' black-and-white printing is allowed, and otherwise EnablePrint2 keeps the
                    ' value it already had.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Uses the same rule as EnablePrint2, including the dependence on
                    ' BwPrint.IsPrint.
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Unlike print, print-send and copy, scan does not check BwPrint.IsPrint, so
                    ' an enabled scan without the colour option always becomes "BlackOnly".
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Uses the same three-way rule as EnablePrint2.
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Follows the scan rule: without the colour option an enabled fax send always
                    ' becomes "BlackOnly".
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

                '総印刷制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒印刷制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信制限（5.0追加）
                .ColorSend.IsSend = source.ColorSend.IsSend

                '個人BOX保存数制限
                With .BoxNumberLimit
                    ' Both the flag pair and the limit pair are copied one-to-one, with no
                    ' conversion between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        '''<summary>
        ''' Convert TypeCounter object from V32 to V71
        ''' </summary>
        '''<param name="source">Source CTypeCounter object</param>
        '''<param name="dest">Destination CTypeCounter object</param>
        '''<returns>Converted CTypeCounter object</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V32.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Creates the destination when it is Nothing and copies the counter type and count.
            ' Because dest is ByRef, the caller's variable receives the new object.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        '''<summary>
        ''' Convert SizeCounter object from V32 to V71
        ''' </summary>
        '''<param name="source">Source CSizeCounter object</param>
        '''<param name="dest">Destination CSizeCounter object</param>
        '''<returns>Converted CSizeCounter object</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V32.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Works the same way as ConvertTypeCounter, copying the paper size code and its count.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
