' Converts V32 authenticated user records into V54 ones, under an application option that decides
' how enabled functions map onto the V54 colour permission values. CreateCollection converts every
' source record into a new collection. MoveCollection collects destination slots flagged Appended
' or Registered from intStartIndex on, and overwrites them in order with source records flagged
' Appended, Modified or Registered. ConvertItem drives each record: ConvertAuthUserSetting builds
' the settings, ConvertTypeCounter and ConvertSizeCounter rebuild the counter lists, and the
' reference licence settings and edit flag are set last. oAppOption is passed through each call
' down to ConvertAuthUserSetting, the only place it is read.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V32toV54.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.SystemSetting.Parameter
Imports v52 = DRADEVIO.bt.psa.v4.DataObjectV54




Namespace V32toV54.UserAuth

    ''' <summary>
    ''' 認証ユーザークラス(UserAuth)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region " CreateCollection "

        ''' <summary>
        ''' コレクション作成
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="oAppOption">オプション</param>
        ''' <returns>変換先リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
                                        ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection _
                                        , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                                                As v4.DataObjectV54.Device.UserAuth.CUserInfoCollection

            ' Every source record is converted with a new dest, so the result has the same count
            ' and order as sourceList, and a Nothing record becomes a Nothing entry.
            Dim oDestList As New v52.Device.UserAuth.CUserInfoCollection
            For Each oSourceItem As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                oDestList.Add(ConvertItem(oSourceItem, Nothing, oAppOption))
            Next
            Return oDestList
        End Function

#End Region


#Region " MoveCollection "

        ''' <summary>
        ''' コレクション移行
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <param name="destList">変換先リスト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">オプション</param>
        ''' <returns>設定した件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection _
                                            , ByRef destList As v4.DataObjectV54.Device.UserAuth.CUserInfoCollection _
                                            , ByVal intStartIndex As Integer _
                                            , ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                As Integer

            ' intDestListIndex holds the slot indexes that may be overwritten and intDestCnt is
            ' its length. intDestReadCnt counts the slots already filled and is also the return
            ' value.
            Dim i As Integer _
                , intDestListIndex As Integer() = Nothing _
                , intDestCnt As Integer = 0 _
                , intDestReadCnt As Integer = 0

            With destList
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The empty Appended and Registered cases leave the Select without
                        ' skipping, so only those two flags reach the ReDim below. Every other
                        ' flag, including Modified and Deleted, hits Continue For.
                        Select Case .Item(i).EditFlag
                            Case v52.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case v52.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per kept slot. Example: with Count 4,
                        ' intStartIndex 0 and flags Registered, Modified, Appended, Deleted, the
                        ' array ends as 0 and 2.
                        ReDim Preserve intDestListIndex(intDestCnt)
                        intDestListIndex(intDestCnt) = i
                        intDestCnt += 1
                    Next
                    If intDestCnt > 0 Then
                        ' Source records with any other flag, such as Deleted, are skipped and do
                        ' not use up a slot.
                        For Each oSourceItem As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
                            Select Case oSourceItem.EditFlag
                                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended _
                                    , v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Stops once every collected slot has been written; any
                                    ' further source records are ignored.
                                    If intDestReadCnt >= intDestCnt Then Exit For
                                    ' The return value is ignored. The existing V54 record is
                                    ' filled in place because it is passed as dest.
                                    ConvertItem(oSourceItem, .Item(intDestListIndex(intDestReadCnt)), oAppOption)
                                    intDestReadCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intDestReadCnt
        End Function

#End Region


#Region " ConvertItem "

        ''' <summary>
        ''' 認証ユーザー情報(Item)
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <param name="oAppOption">オプション</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV54.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                   As v52.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing, leaving dest as it was.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal, so a record created here reaches the caller only through the return
            ' value, which is how CreateCollection uses it.
            If dest Is Nothing Then dest = New v52.Device.UserAuth.CUserInfo

            With dest
                ' 認証ユーザー設定
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '認証機IDデータ
                If Not source.UserAuthData Is Nothing Then
                    ' UserAuthData on dest is written into, not replaced, so dest must already
                    ' carry one.
                    With .UserAuthData
                        ' Records whose device authentication method is BiometricAuth carry no
                        ' authentication data over. The whole block, including CardAuthData, is
                        ' skipped and dest keeps its previous values.
                        If Not (source.UserAuthData.DeviceAuthMethod = "BiometricAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' dest.AuthUserSetting here is the object set from
                            ' source.AuthUserSetting above, and the card data is copied only
                            ' together with the user auth data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                '認証ユーザーカウンター
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any counter on dest, and each list below
                    ' starts empty, so counters are rebuilt from the source rather than merged.
                    .AuthCounter = New v52.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0

                        ' 総カウンター
                        .TotalCounterList = New v52.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list keeps the source order and count; an empty source list leaves
                        ' an empty V54 list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next i

                        ' コピー
                        .CopyCounterList = New v52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        ' プリント
                        .PrintCounterList = New v52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        ' スキャンFAX
                        .ScanFaxCounterList = New v52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        ' 総サイズカウンター
                        .TotalSizeCounterList = New v52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i
                    End With
                End If

                '再取得設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These reference-level values are read from source.AuthUserSetting and
                    ' written into dest.AuthUserSetting with no check, so both must be present
                    ' when this point is reached.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim userReferGroup As v52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim i As Integer
                    ' Appends twenty group entries to whatever ReferGroupList dest.AuthUserSetting
                    ' already holds, numbered 1 to 20 as strings. No other field is set on them
                    ' here and nothing from the source feeds them.
                    For i = 1 To 20
                        userReferGroup = New v52.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        userReferGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(userReferGroup)
                    Next i
                End With

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

#End Region


#Region " ConvertAuthUserSetting "


        ''' <summary>
        ''' 認証ユーザー情報(AuthUserSetting)
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                               As v52.Device.UserAuth.Parameter.CAuthUserSetting

            ' Builds the V54 authenticated user setting from the V32 one, creating dest when
            ' Nothing. Identity and limit fields are copied directly, while SynchronizedTrack and
            ' the five permission values are derived.
            If dest Is Nothing Then dest = New v52.Device.UserAuth.Parameter.CAuthUserSetting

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
                ' SynchronizedTrack is Off when the copied TrackName is Nothing or empty, and On
                ' for any non-empty name.
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If

                With .FunctionLimit
                    '機能制限について
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '版間差異吸収オプション(BulkFunctionConvertTrueIsColor)
                    If source.FunctionLimit.IsEnablePrint Then
                        ' oAppOption is read only inside the enabled branches, so when all five
                        ' functions are disabled it is never dereferenced.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            ' Trueの場合、カラーにする不具合対応'120611
                            .EnablePrint2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            ' Trueの場合、カラーにする不具合対応
                            .EnablePrintSend2 = "All"
                        Else
                            If source.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and fax send do not look at BwPrint. Enabled gives All or BlackOnly
                    ' depending on the option, and disabled gives Off.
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
                            If source.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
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

                ' The limit blocks below are copied one to one into the sub-objects dest already
                ' holds.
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

#Region " ConvertTypeCounter(ユーザーカウンタ)"

        ''' <summary>
        ''' ユーザーカウンタ(TypeCounter)
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As v52.Device.UserAuth.Parameter.CTypeCounter

            ' Copies counter type and count one to one for each entry of the user counter lists.
            If dest Is Nothing Then dest = New v52.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region
#Region " ConvertSizeCounter(ユーザーサイズカウンタ)"

        ''' <summary>
        ''' ユーザーサイズカウンタ(SizeCounter)
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As v52.Device.UserAuth.Parameter.CSizeCounter

            ' The same one-to-one copy, keyed by SizeCode, for the total size counter list.
            If dest Is Nothing Then dest = New v52.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
