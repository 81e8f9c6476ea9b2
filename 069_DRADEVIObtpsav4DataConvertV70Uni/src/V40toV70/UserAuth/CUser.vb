' Converts user-authentication records from the V40 data objects into V70 data objects.
' CreateCollection builds a fresh V70 collection by passing each V40 item through ConvertItem,
' while MoveCollection overwrites, in place, only those existing V70 entries flagged as appended
' or modified. ConvertItem is the hub: it hands the setting block to ConvertAuthUserSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter, each of which creates its target
' when given Nothing and returns it. The CAppOption is read only in ConvertAuthUserSetting, where
' it decides how boolean function permissions become three-valued strings. All members are Shared
' and no state is kept between calls.
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V40toV70.UserAuth
    ''' <summary>
    ''' ユーザー変換クラスです。
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザーコレクションを作成します。
        ''' </summary>
        ''' <param name="sourceList">binデシリアライズされたCUserInfoCollectionを設定してください。</param>
        ''' <param name="oAppOption">UnityライブラリのAppOptionを設定してください。</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection, so nothing already held by a V70 collection
            ' elsewhere is touched.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo In sourceList

                ' Passing Nothing as dest makes ConvertItem allocate a new V70 item, so each
                ' source item yields exactly one added entry in source order. A Nothing source
                ' item makes ConvertItem return Nothing, and that Nothing is still added.
                destList.Add(ConvertItem(item, Nothing, oAppOption))

            Next

            Return destList

        End Function


        ''' <summary>
        ''' V40のコレクションからV70のコレクションに追加変更分だけを設定します。   
        ''' </summary>
        ''' <param name="sourceList">追加変更分が含まれたV40のコレクション</param>
        ''' <param name="destList">変換されたV70のコレクション</param>
        ''' <param name="intStartIndex">追加開始インデックス</param>
        ''' <param name="oAppOption">オプション</param>
        ''' <returns>変換後のV70コレクションのカウント</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As Integer

            ' Holds the positions in destList whose entries are to be overwritten; it stays
            ' Nothing until the first match.
            Dim iAddedIndex() As Integer = Nothing
            Dim iAddedCounter As Integer = 0
            ' Counts source items written so far and doubles as the read position into
            ' iAddedIndex.
            Dim iSourceCounter As Integer = 0

            With destList

                '追加・変更の判定
                If intStartIndex <= .Count - 1 Then
                    ' When intStartIndex is beyond the last index, or destList is empty, this scan
                    ' is skipped and the method returns 0 without converting anything.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified      '追加・変更の場合

                                ' The array grows by one slot per match, so after the scan its
                                ' length equals iAddedCounter.
                                ReDim Preserve iAddedIndex(iAddedCounter)
                                iAddedIndex(iAddedCounter) = i
                                iAddedCounter = iAddedCounter + 1

                        End Select
                    Next
                End If

                ' Only the V70 side is filtered by Appended or Modified; on the V40 side
                ' Registered items also count as matches.
                If iAddedCounter > 0 Then

                    ' Source and target are paired purely by order of appearance, not by any key.
                    ' Example: with intStartIndex 2 and destList entries 2 Appended, 3 unchanged
                    ' and 4 Modified, iAddedIndex becomes {2, 4}. The first two matching source
                    ' items are then written into positions 2 and 4, and any later match triggers
                    ' Exit For.
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo In sourceList

                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified      '追加・変更の場合

                                ' Matching items beyond the collected indices are not written.
                                If iSourceCounter >= iAddedCounter Then Exit For
                                ' An existing V70 item is passed as dest, so ConvertItem writes
                                ' its fields into that object rather than replacing the collection
                                ' entry; the return value is not needed.
                                ConvertItem(item, .Item(iAddedIndex(iSourceCounter)), oAppOption)
                                iSourceCounter = iSourceCounter + 1

                        End Select

                    Next

                End If

            End With

            ' Returns the number of destList entries actually overwritten, which is at most
            ' iAddedCounter and can be fewer when the source has fewer matching items.
            Return iSourceCounter

        End Function

        ''' <summary>
        ''' UserInfoを変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">オプション</param>
        ''' <returns>変換先オブジェクトを返却</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing back, even when a dest was supplied, and the dest is
            ' left untouched.
            If (source Is Nothing) Then Return Nothing
            ' When dest is supplied, as MoveCollection does, its fields are overwritten in place
            ' and the same object is returned.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo()

            With dest
                ' A fresh setting object is always built here instead of reusing any setting
                ' already on dest.
                If (Not source.AuthUserSetting Is Nothing) Then .AuthUserSetting = _
                    ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '認証情報が設定してある
                If (Not source.UserAuthData Is Nothing) Then
                    ' Writes into the UserAuthData object already held by dest; no new object is
                    ' created for it.
                    With .UserAuthData

                        '生体認証の場合は認証情報を移送しない
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            ' For biometric authentication none of these fields are copied, and
                            ' neither is the card authentication data, so dest keeps whatever
                            ' values it already had.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                '認証カウンターの移送
                If (Not source.AuthCounter Is Nothing) Then

                    ' A new counter object replaces any existing one, so counters from a reused
                    ' dest are discarded, not merged.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each list is rebuilt entry by entry from the source list, preserving
                        ' order; an empty source list yields an empty V70 list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter; the four type-counter lists
                        ' above go through ConvertTypeCounter.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '閲覧レベルの設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable flag and the level are carried over from the source's
                    ' refer-level setting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '閲覧グループの設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty group entries numbered "1" through "20" as strings, with only
                    ' ReferGroupNo set. They are appended to whatever ReferGroupList already
                    ' contains.
                    For i As Integer = 1 To 20
                        Dim referCode As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        referCode.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(referCode)
                    Next
                End With

                ' The V40 edit flag is mapped through CCommon.GetEditFlag, so the V70 value comes
                ' from that mapping rather than being copied directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V40toV70.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' AuthUserSettioを変更します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">オプション</param>
        ''' <returns>変換先オブジェクトを返却</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a variable passed by the caller receives the new object as
            ' well as the return value; ConvertItem passes the literal Nothing, so only the return
            ' value is used there.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting()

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
                ' SynchronizedTrack is derived rather than copied: "On" whenever the copied
                ' TrackName is non-empty, otherwise "Off" (including when TrackName is Nothing).
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'ファンクションリミット
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' The same three-way rule applies to print, print send, scan, copy and fax
                    ' send. A false source flag gives "Off". A true flag gives "All" when
                    ' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. Example:
                    ' IsEnableCopy True with the option False gives EnableCopy2 = "BlackOnly". The
                    ' boolean IsEnable fields above are still copied as well.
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

                '合計印刷枚数
                With .TotalPrint
                    ' Each limit block below writes into the sub-object already held by dest,
                    ' copying its values field by field.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷枚数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信機能
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ユーザーボックス作成数
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are; no value is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


            End With

            Return dest

        End Function

        ''' <summary>
        ''' TypeCounterを変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクトを返却</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            ' As in the other converters, a Nothing dest is replaced by a new object that the
            ' ByRef parameter also receives.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                ' Only the counter type and count are copied; they pass unchanged, with no
                ' conversion or range check.
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' SizeCounterを変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクトを返却</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same create-if-Nothing pattern as ConvertTypeCounter, copying the size
            ' code and count unchanged.
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function
    End Class

End Namespace
