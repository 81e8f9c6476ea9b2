' Converts V64 user authentication records, including card data, counters and user settings, into
' V32 objects. An application option decides how "BlackOnly" function limits turn into V32
' booleans. CreateCollection and MoveCollection pass each item to ConvertItem, which hands the
' user setting to ConvertAuthUserSetting and each counter to ConvertTypeCounter or
' ConvertSizeCounter. ConvertItem then fills the card data and the reference-level and
' reference-group parts of that setting itself. That order matters: ConvertAuthUserSetting
' replaces the setting object, so anything written to it earlier would be lost. The counter
' helpers copy exactly as their CTrack counterparts do.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common

Namespace V64toV32.UserAuth
''' <summary>
''' Converts user authentication records from the V64 data objects into the V32 ones. Every method
''' copies field by field into V32 objects and never changes the source.
''' </summary>
Public Class CUser
#Region "コレクション *********************************************************************************************************"
    ''' <summary>
    ''' Produces one new V32 item per source item, in source order. oAppOption is passed unchanged
    ''' to every ConvertItem call.
    ''' </summary>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV64.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
        Dim oReturnCollection As New v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

        Dim oItem As v4.DataObjectV64.Device.UserAuth.CUserInfo
        For Each oItem In sourceList
            oReturnCollection.Add(CUser.ConvertItem(oItem, Nothing, oAppOption))
        Next
        Return oReturnCollection
    End Function

    ''' <summary>
    ''' Uses the same slot-reuse scheme as CTrack.MoveCollection, but with different flags. V32
    ''' items from intStartIndex flagged Appended or Modified become slots, and V64 items flagged
    ''' Appended, Deleted or Modified are converted into them in order. Returns the number of
    ''' overwritten slots, which is 0 when intStartIndex is past the end or no slot qualifies.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV64.Device.UserAuth.CUserInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
        Dim intCnt As Integer
        Dim intNewCnt As Integer
        Dim intDeleteIndexAry() As Integer = Nothing
        intNewCnt = 0
        Dim intLoop2 As Integer = 0
        Dim oItem As v4.DataObjectV64.Device.UserAuth.CUserInfo

        ' 既存目的コレクションのStartIndexから最後尾まで不要なものを削除
        If intStartIndex <= destList.Count - 1 Then
            For intCnt = intStartIndex To destList.Count - 1
                Select Case destList(intCnt).EditFlag
                    Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Example: destList holds 4 items, intStartIndex is 1, and items 1 to 3
                        ' are flagged Modified, DELETED, Appended, so the slots are {1, 3}. Three
                        ' qualifying source items fill slots 1 and 3, the third stops the loop,
                        ' and 2 is returned.
                        ReDim Preserve intDeleteIndexAry(intNewCnt)
                        intDeleteIndexAry(intNewCnt) = intCnt
                        intNewCnt = intNewCnt + 1
                End Select
            Next

            ' 移し変え元のコレクションの編集フラグが変更・新規・変更最大の項目を追加
            If intNewCnt > 0 Then
                For Each oItem In sourceList
                    Select Case oItem.EditFlag
                        Case v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Deleted, v4.DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                            If intLoop2 >= intNewCnt Then Exit For
                            ' Overwrites the slot in place. Fields ConvertItem leaves alone, such
                            ' as UserAuthData for users who are not card users, keep the slot's
                            ' old values.
                            CUser.ConvertItem(oItem, destList(intDeleteIndexAry(intLoop2)), oAppOption)
                            intLoop2 = intLoop2 + 1
                    End Select
                Next
            End If
        End If
        Return intLoop2
    End Function

#End Region


    '''<summary>オブジェクトを作成し返す</summary>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV64.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV32.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.UserAuth.CUserInfo
        ' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing,
        ' and returns it. source.AuthUserSetting and its ReferLicence must be set, since both are
        ' read without a check.
        If source Is Nothing Then
            '変換元データが無い場合
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.CUserInfo
        End If

        ' //////////////////////////////////////////////////////////////////////////////////////
        ' 表示名単位情報コピー
        With dest
            ' Passing Nothing yields a new setting object on every call, so a reused slot never
            ' keeps its old setting, card data or group list.
            .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Only card authentication with a Felica or Mifare card is copied. "NoneAuth",
                    ' any other method and any other card type leave dest.UserAuthData as it was.
                    Select Case source.UserAuthData.DeviceAuthMethod
                        Case "NoneAuth"
                            '何もしない
                        Case "CardAuth"
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    ' CardAuthData is taken straight from the source setting
                                    ' because ConvertAuthUserSetting does not copy it. It is set
                                    ' only for these card users.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                Case Else
                                    '何もしない
                            End Select
                    End Select
                End With
            End If

            ' Counters are set only when the source has an AuthCounter. Without one, dest keeps
            ' its previous AuthCounter.
            If Not source.AuthCounter Is Nothing Then
                ' v32新規オブジェクト作成
                .AuthCounter = New v3.DataObjectV32.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    Dim intLoop As Integer

                    ' --------------------------------------------------------------------------
                    ' v32 認証番号コピー
                    ' --------------------------------------------------------------------------
                    .AuthNo = source.AuthCounter.AuthNo

                    ' --------------------------------------------------------------------------
                    ' v32 ユーザー種別コピー
                    ' --------------------------------------------------------------------------
                    .UserType = source.AuthCounter.UserType

                    ' --------------------------------------------------------------------------
                    ' v32 総カウンターリストコピー
                    ' --------------------------------------------------------------------------
                    intLoop = 0
                    ' Each counter list starts empty and is filled in source order, so the counts
                    ' match the source lists one for one. The source lists must not be Nothing.
                    .TotalCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                    Next


                    ' --------------------------------------------------------------------------
                    ' v32 コピーカウンターリストコピー
                    ' --------------------------------------------------------------------------
                    .CopyCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                    Next

                    ' --------------------------------------------------------------------------
                    ' v32 プリントカウンターリストコピー
                    ' --------------------------------------------------------------------------
                    .PrintCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                    Next

                    ' --------------------------------------------------------------------------
                    ' スキャン/Faxカウンターリストコピー
                    ' --------------------------------------------------------------------------
                    .ScanFaxCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next

                    ' --------------------------------------------------------------------------
                    ' v32 総ページサイズ別カウンターリストコピー
                    ' --------------------------------------------------------------------------
                    .TotalSizeCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next

                End With

            End If

            ' ConvertAuthUserSetting does not copy ReferLicence, so the reference level is filled
            ' here on the newly created setting object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With


            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim i As Integer
                ' Adds twenty group entries numbered "1" to "20" that carry no other data and do
                ' not depend on the source's groups. They go into the list of the setting object
                ' created above, not into one from an earlier conversion.
                For i = 1 To 20
                    Dim DummyGroup As New v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    DummyGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(DummyGroup)
                Next
            End With

            ' 編集フラグ（V32インターフェース用）
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' カウンタークリア実行フラグ
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    '''<summary>オブジェクトを作成し返す</summary>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        ' Copies identity, password, track and limit fields into dest, creating it when Nothing.
        ' Nested objects such as TotalPrint and FunctionLimit must already exist on dest, because
        ' they are written through. ReferLicence and CardAuthData are not handled here;
        ' ConvertItem sets them.
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        ' //////////////////////////////////////////////////////////////////////////////////////
        ' 表示名単位情報コピー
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
                ' Of these direct copies, only box and scan-to-USB survive. The other five flags
                ' are overwritten just below from the V64 string fields.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' 変換（Bulk / Blaclonly）
                With source.FunctionLimit
                    ' Each of the five string fields maps the same way: "All" gives True,
                    ' "BlackOnly" gives BulkFunctionConvertBluckOnlyIsTrue, and anything else,
                    ' including Nothing, gives False. Example: EnablePrint2 "BlackOnly" with the
                    ' option False and EnableCopy2 "All" yield IsEnablePrint False and
                    ' IsEnableCopy True. oAppOption is read only on the BlackOnly path, so it may
                    ' be Nothing when no field holds that value.
                    If .EnablePrint2 = "BlackOnly" Then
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

                    ' All three colour-send and print permissions are forced to True, replacing
                    ' the values copied above. Unlike CTrack.ConvertTrackSetting, no
                    ' function-limit string restricts them here.
                    Dest.ColorSend.IsSend = True
                    Dest.ColorPrint.IsPrint = True
                    Dest.BwPrint.IsPrint = True

                End With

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

    ''' <summary>オブジェクトを作成し返す</summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        End If

        ' //////////////////////////////////////////////////////////////////////////////////////
        ' 表示名単位情報コピー
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>オブジェクトを作成し返す</summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        End If

        ' //////////////////////////////////////////////////////////////////////////////////////
        ' 表示名単位情報コピー
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
