' Converts user-authentication records from the V32 data-object model into the V69 model.
' CreateCollection builds a new V69 collection with one converted user per source user.
' MoveCollection instead writes converted source users into existing destination entries that are
' flagged as appended. Both go through ConvertItem, which fills one V69 user from its V32
' counterpart and hands the nested parts to ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter. The CAppOption passed down the chain decides whether enabled functions
' become full colour, and every member is Shared, so no state survives between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Util.Check
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V32toV69.Common

Namespace V32toV69.UserAuth
    ''' <summary>
    ''' Stateless converter: each function works only on its arguments and the objects reachable
    ''' from them.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' 1:1間でしか使用しない想定
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection


            '保存先オブジェクト
            Dim retList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection
            retList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection

            Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' Each source user is converted into a fresh V69 object because dest is Nothing, so
            ' the result keeps the source order and count. An empty source gives an empty
            ' collection, and a Nothing item adds a Nothing entry.
            For Each sourceItem In sourceList
                retList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return retList

        End Function

        ''' <summary>
        ''' Pairs, in order, destination entries from intStartIndex onward that are flagged Appended
        ''' with source users flagged Appended or Modified, converts each source user into its slot
        ''' and returns how many slots were filled. Example: entries 1 and 3 flagged Appended with
        ''' intStartIndex 1 and three qualifying source users give two conversions and a return of
        ''' 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As Integer

            Dim i As Integer
            Dim CountNew As Integer
            ' Holds the destList indices of the Appended entries. It grows by one element per hit
            ' through ReDim Preserve and stays Nothing when none are found.
            Dim ArrPointNew() As Integer = Nothing

            CountNew = 0
            ' Number of slots filled so far; it also indexes the next slot in ArrPointNew and
            ' becomes the return value.
            Dim CountSet As Integer = 0
            Dim sourceItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            'タスクリストへの書き込み
            With destList
                '最後のレコードを過ぎたら処理を抜ける
                If intStartIndex <= .Count - 1 Then

                    'u00 新規、属性変更（新規）の行を抽出
                    For i = intStartIndex To .Count - 1
                        ' Only entries at or after intStartIndex are scanned, so earlier
                        ' destination entries are never overwritten. A start index past the last
                        ' entry skips all work and returns 0.
                        Select Case .Item(i).EditFlag
                            Case psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, psa.v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                                '新規追加、新規
                                ReDim Preserve ArrPointNew(CountNew)
                                ' The position i is recorded at index CountNew, so ArrPointNew
                                ' lists Appended entries in ascending destination order.
                                ArrPointNew(CountNew) = i
                                CountNew += 1

                            Case Else
                                '処理なし
                        End Select
                    Next

                    ' With no Appended slot the source list is never read and 0 is returned.
                    If CountNew > 0 Then
                        '' MoveNext
                        For Each sourceItem In sourceList
                            ' Source users with any other edit flag are skipped and use up no
                            ' slot.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot has been filled; qualifying
                                    ' source users left over are not converted.
                                    If CountSet >= CountNew Then Exit For
                                    ' The return value is not needed because ConvertItem updates
                                    ' the existing destination object in place.
                                    ConvertItem(sourceItem, .Item(ArrPointNew(CountSet)), oAppOption)
                                    CountSet += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With                        'With

            '戻り値の設定
            Return CountSet
        End Function


        ''' <summary>
        ''' Unity-V3.2から、Unityオブジェクト変換を行う
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                   As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo
            ' ##### 変数宣言 #####
            Dim i As Integer
            Dim Id As Integer
            Dim objUserReferLicenceGroup As CUserReferLicenceGroup
            Dim destRef As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo
            Dim refAuthUserSetting As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting

            'V2からは変換しない
            If source Is Nothing Then
                ' A missing source leaves dest untouched and yields Nothing, which callers then
                ' store as the converted item.
                Return Nothing
            End If

            If dest Is Nothing Then
                ' A new V69 user is made only when no target is given; otherwise the caller's
                ' object is updated and the same reference is returned.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.CUserInfo
            End If

            ' destRef and dest refer to the same object, so writes through either are visible in
            ' the returned value.
            destRef = dest
            '認証ユーザー設定
            If source.AuthUserSetting IsNot Nothing Then
                '利用者権限情報(CUser)はV30からなし
                'Thisが所有している認証利用者を試験的に空渡し
                refAuthUserSetting = Nothing
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting, so any
                ' AuthUserSetting already on the destination is replaced, not merged.
                destRef.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, _
                    refAuthUserSetting, oAppOption)
            End If

            '認証ユーザーパラメータ
            If source.UserAuthData IsNot Nothing Then
                With destRef.UserAuthData

                    ' A user whose method is exactly "BiometricAuth" keeps the destination's
                    ' existing UserAuthData and CardAuthData. Any other method copies the five
                    ' authentication fields and the card data across.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        'dest.AuthUserSettingを別処理としたため、ここに CardAuthData を移行（V32はフラットだったため）
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '認証カウント
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object replaces any existing one, and each list below is rebuilt
                ' from an empty collection, so counts are never added to earlier values.
                destRef.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthCounter

                With destRef.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    'total
                    i = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Every entry becomes a new V69 counter, because ConvertTypeCounter
                        ' creates one when given Nothing; length and order match the source list.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    'copy
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        ' Copy, print and scan-fax lists follow the same rebuild pattern as the
                        ' total list above.
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    'print
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    'scanFax
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'total サイズカウンター
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters use ConvertSizeCounter under the same
                        ' one-new-object-per-entry rule.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            With destRef.AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Refer-level values come from source.AuthUserSetting and land on the setting
                ' built by ConvertAuthUserSetting, or on the destination's existing one when the
                ' source had none.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '参照グループ
            With destRef.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty groups numbered "1" to "20" as strings, with only ReferGroupNo
                ' set; nothing from the source's refer groups is carried over.
                For Id = 1 To 20
                    objUserReferLicenceGroup = New CUserReferLicenceGroup()
                    objUserReferLicenceGroup.ReferGroupNo = Id.ToString
                    .ReferGroupList.Add(objUserReferLicenceGroup)
                Next
            End With

            '共通項目
            destRef.EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is copied unchanged, next to the edit flag that
            ' CCommon.GetEditFlag translates from the V32 value.
            destRef.IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー設定コンバート
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                            As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a caller that passes a Nothing variable gets the newly
            ' created setting back in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' SynchronizedTrack is derived rather than copied: "On" when TrackName has text,
                ' "Off" when it is Nothing or empty.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    'E_カラー使用 設定の確定
                    If source.FunctionLimit.IsEnablePrint Then
                        ' For an enabled function the option forces "All". Without the option,
                        ' "BlackOnly" is set only when source.BwPrint.IsPrint is True, and
                        ' otherwise the field keeps whatever dest already held. A disabled
                        ' function always becomes "Off". Example: print enabled, option False and
                        ' IsPrint True give "BlackOnly".
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"                       'V3.4上ではFacade側で生成情報を変更できない限り別のデータには入らない
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            ' Print-send uses the same three-way rule as print, including the
                            ' check on source.BwPrint.IsPrint.
                            .EnablePrintSend2 = "All"                       'V3.4上ではFacade側で生成情報を変更できない限り別のデータには入らない
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"

                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan Then

                        ' Unlike print, print-send and copy, scan falls back to "BlackOnly"
                        ' without checking BwPrint, so an enabled scan always receives a value.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"                       'V3.4上ではFacade側で生成情報を変更できない限り別のデータには入らない
                        Else
                            .EnableScan2 = "BlackOnly"

                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            ' Copy follows the print rule, so an enabled copy with the option off
                            ' and IsPrint False leaves EnableCopy2 unchanged.
                            .EnableCopy2 = "All"                       'V3.4上ではFacade側で生成情報を変更できない限り別のデータには入らない
                        ElseIf source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then

                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            ' Fax send follows the scan rule: "All" under the option, otherwise
                            ' "BlackOnly".
                            .EnableFaxSend2 = "All"                       'V3.4上ではFacade側で生成情報を変更できない限り別のデータには入らない

                        Else
                            .EnableFaxSend2 = "BlackOnly"

                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                    'To.方向のスライスは実施していない

                End With

                'カウント
                With .TotalPrint
                    ' The limit blocks below copy field by field onto nested objects that dest
                    ' already holds instead of assigning new ones.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    ' Only the IsSend switch is carried for colour sending; no limit value is
                    ' copied for it.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are, with no translation between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With


            End With
            Return dest
        End Function

        ''' <summary>
        ''' タイプカウンター
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) _
                                                          As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                ' Same create-if-missing pattern as the other converters; ConvertItem always
                ' passes Nothing, so each call there yields a new counter.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' Only the counter type and its count are carried, and the type value is copied
                ' without any mapping.
                .Count = source.Count

            End With
            Return dest
        End Function

        ''' <summary>
        ''' カウンター
        ''' </summary>
        ''' <remarks>会ウンターに対する名前の読み替え処理</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) _
                                                          As DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                ' Creates the target only when none is supplied; ByRef lets the caller's variable
                ' receive it.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and its count are copied unchanged; no size code is mapped here.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
