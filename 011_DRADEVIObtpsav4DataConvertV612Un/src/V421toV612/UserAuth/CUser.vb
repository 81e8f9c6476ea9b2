' Converts user-authentication records from the V421 data-object model into the V612 model.
' CreateCollection builds a fresh V612 collection with one converted item per source entry, while
' MoveCollection writes converted source items over existing V612 entries marked deleted or
' modified. Both go through ConvertItem, which hands the setting block to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The CAppOption argument is
' only read inside ConvertAuthUserSetting, where it decides how enabled functions map to colour or
' black-only modes.
Option Strict Off

Namespace V421toV612.UserAuth
''' <summary>
''' Holds only shared conversion functions and no state, so calls need no instance and no particular
''' order.
''' </summary>
Public Class CUser

#Region "コレクション変換"
    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    Public Shared Function CreateCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection

        ' Passing Nothing as the destination makes ConvertItem allocate a new V612 item for each
        ' source entry, so every added item is newly created.
        Dim pDestList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection
        Dim oSource As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo

        For Each oSource In sourceList
            ' The result keeps the enumeration order of sourceList; a Nothing entry converts to
            ' Nothing and is added as such.
            pDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
        Next

        Return pDestList
    End Function

    ''' <summary>
    ''' 既存コレクションに転送
    ''' </summary>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer, _
                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                        ) As Integer

        ' intCopyCount counts the destination slots found to be reusable, while intCopyCnt counts
        ' how many of them were actually overwritten and is the value returned.
        Dim i, intCopyCount As Integer
        ' Holds the indices of the reusable slots and grows one element at a time through ReDim
        ' Preserve below.
        Dim intCopyIdx() As Integer = Nothing
        intCopyCount = 0
        Dim intCopyCnt As Integer = 0
        Dim oSource As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo
        ' pDestList refers to the same collection as destList, so items are changed in place and
        ' destList itself is never reassigned.
        Dim pDestList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfoCollection = destList

        '--------------------------------------------------------------
        ' 転送ループ
        '--------------------------------------------------------------
        If intStartIndex > pDestList.Count - 1 Then Return intCopyCount
        ' The early return above yields 0 when the start index is beyond the last entry.
        For i = intStartIndex To pDestList.Count - 1

            ' オブジェクト存在判定
            Select Case pDestList(i).EditFlag
                ' Only entries flagged Deleted or Modified count as free slots; every other flag
                ' skips the index through Continue For.
                Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                     DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                Case Else
                    Continue For
            End Select

            ' コピーすべきオブジェクト
            ReDim Preserve intCopyIdx(intCopyCount)
            ' Example: with five destination entries, intStartIndex 1 and flags at indices 1 to 4
            ' of Modified, some other flag, Deleted and Deleted, intCopyIdx becomes {1, 3, 4} and
            ' intCopyCount becomes 3.
            intCopyIdx(intCopyCount) = i
            intCopyCount += 1
        Next

        '--------------------------------------------------------------
        ' オブジェクトコピー
        '--------------------------------------------------------------
        If intCopyCount > 0 Then
            ' Source entries are walked in enumeration order and matched one-for-one with the
            ' collected slots in ascending index order.
            For Each oSource In sourceList
                Select Case oSource.EditFlag
                    ' Only source entries flagged Registered or Appended are copied; sources with
                    ' other flags are passed over without using up a slot.
                    Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' Eligible sources fill the collected slots in source order. Once every
                        ' slot is filled, the remaining sources are not converted.
                        If intCopyCnt >= intCopyCount Then Exit For
                        ' The existing destination item is passed in, so ConvertItem updates it
                        ' rather than creating a new one; continuing the example, two eligible
                        ' sources overwrite slots 1 and 3, slot 4 keeps its contents and 2 is
                        ' returned.
                        ConvertItem(oSource, pDestList(intCopyIdx(intCopyCnt)), oAppOption)
                        intCopyCnt += 1
                End Select
            Next
        End If

        ' Clearing the local reference has no effect on the caller's collection, which keeps the
        ' overwritten items.
        pDestList = Nothing

        ' The count of converted sources is at most intCopyCount and is 0 when no slot was found
        ' or no source qualified.
        Return intCopyCnt
    End Function
#End Region

#Region "項目変換"
    ''' <summary>
    ''' 項目変換
    ''' </summary>
    Public Shared Function ConvertItem( _
                            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo, _
                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo, _
                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                        ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo

        ' A Nothing source yields Nothing and leaves dest untouched.
        If source Is Nothing Then Return Nothing
        ' When dest is supplied, as from MoveCollection, its objects are updated in place;
        ' otherwise a new V612 item is filled.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.CUserInfo

        Dim i, j As Integer
        Dim pDestRefer As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            ' 認証ユーザ設定
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' 認証ユーザー認証データ
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Authentication data is copied only for card authentication; for any other
                    ' method, or when the source data is Nothing, dest.UserAuthData keeps whatever
                    ' it already held.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData lives on the setting objects rather than on UserAuthData,
                        ' so it is carried from source.AuthUserSetting into the setting built
                        ' above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' カウンター管理
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object is built each time, so counters on a reused dest are
                ' replaced rather than merged; when the source has no counter, dest.AuthCounter is
                ' left unchanged.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    ' トータルカウンターリスト
                    i = 0
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is rebuilt entry by entry in source order, passing Nothing so
                    ' ConvertTypeCounter allocates a new V612 counter; an empty source list yields
                    ' an empty list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                            ConvertTypeCounter( _
                                 source.AuthCounter.TotalCounterList.Item(i), Nothing) _
                        )
                    Next

                    'コピーカウンタリスト
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                            ConvertTypeCounter( _
                                 source.AuthCounter.CopyCounterList.Item(i), Nothing) _
                        )
                    Next

                    'プリントカウンタリスト
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                            ConvertTypeCounter( _
                                 source.AuthCounter.PrintCounterList.Item(i), Nothing) _
                        )
                    Next

                    'スキャンFAXカウンタリスト
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                              ConvertTypeCounter( _
                                  source.AuthCounter.ScanFaxCounterList.Item(i), Nothing) _
                          )
                    Next

                    ' トータルサイズカウンターリスト
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies a size code and
                    ' count instead of a counter type.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter( _
                                 source.AuthCounter.TotalSizeCounterList.Item(i), Nothing) _
                        )
                    Next
                End With
            End If

            ' リファー権限設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Refer level values are copied straight from the source refer licence into the
                ' setting created above.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty group entries numbered "1" through "20" are appended regardless of the
                ' source's group settings, which are not read here; each entry gets only its
                ' ReferGroupNo set.
                For j = 1 To 20
                    pDestRefer = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    pDestRefer.ReferGroupNo = j.ToString
                    .ReferGroupList.Add(pDestRefer)
                Next
            End With

            ' 編集状態
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V421toV612.Common.CCommon.GetEditFlag(source.EditFlag)

            ' カウンターリセット
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        ' When the caller supplied dest, this is that same object.
        Return dest
    End Function

    ''' <summary>
    ''' 認証ユーザー認証設定
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
                               ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                           ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a caller passing a Nothing variable receives the new object as well as
        ' the return value; ConvertItem passes a literal Nothing, so only the return value matters
        ' there.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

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
            ' Tests the TrackName just copied into dest, so SynchronizedTrack is "On" whenever the
            ' source has a non-empty track name and "Off" for Nothing or an empty string.
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            'FunctionLimit
            With .FunctionLimit
                ' The Boolean flags are copied one for one, and five of them also drive the
                ' string-valued modes set below.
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
                ' Each of the five string modes follows the same rule: a true source flag becomes
                ' "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise, and
                ' a false flag becomes "Off". For example, IsEnableCopy True with the option False
                ' gives EnableCopy2 "BlackOnly".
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

            ' Limit groups are written field by field into the sub-objects already on dest rather
            ' than replaced, so any V612 fields not listed keep their prior values.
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
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function
#End Region

#Region "カウンタ変換"
    ''' <summary>
    ''' タイプカウンタ変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
                                 ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, _
                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter _
                             ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

        ' As with the setting conversion, a Nothing dest is replaced by a new counter and handed
        ' back through the ByRef parameter as well as the return value.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' サイズカウンタ変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
                                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

        ' Copies the size code and count into dest, creating it first when Nothing.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
