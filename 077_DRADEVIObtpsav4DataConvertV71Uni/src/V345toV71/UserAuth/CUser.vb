' Migrates user-authentication records from V345 to V71. CreateCollection converts every source
' user into a new object, while MoveCollection writes qualifying source users over Appended or
' Registered slots of an existing V71 list, starting at a given index. Both call ConvertItem,
' which rebuilds the authentication setting through ConvertAuthUserSetting, copies card data only
' for card authentication, rebuilds counters with ConvertTypeCounter and ConvertSizeCounter, and
' sets the edit flag last. The CAppOption passed in only decides, in ConvertAuthUserSetting,
' whether an enabled function maps to All or BlackOnly.
Imports system.Collections.Generic
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CDI345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports CDI69 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V345toV71.UserAuth

    ''' <summary>
    ''' Copies user-authentication records from the V345 data objects into V71 ones, either into new
    ''' items or into ADD/COPY slots already in a target list.
    ''' </summary>
    Public Class CUser

#Region "Method"

        ''' <summary>
        ''' ユーザー情報一覧型に変換するラッパーメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換されたユーザー情報一覧</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CDI345.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CDI69.Device.UserAuth.CUserInfoCollection

            Dim oDestList As CDI69.Device.UserAuth.CUserInfoCollection
            oDestList = New CDI69.Device.UserAuth.CUserInfoCollection

            ' Every source user is converted, whatever its flag, so count and order follow the
            ' source; a Nothing source item adds a Nothing entry, since ConvertItem returns
            ' Nothing for it.
            For Each oSource As CDI345.Device.UserAuth.CUserInfo In sourceList
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next

            Return oDestList

        End Function

        ''' <summary>
        ''' ユーザー情報一覧型に変換するラッパーメソッド
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">変換開始index</param>
        ''' <returns>変換終了index</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CDI345.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As CDI69.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal oAppOption As CAppOption) As Integer

            '新規追加アイテムのINDEX一覧
            Dim addItemIndex As Integer()
            ' intAddleng counts the slots in addItemIndex; intDestIndex counts source items
            ' written and becomes the return value.
            Dim intAddleng As Integer = 0
            Dim intDestIndex As Integer = 0

            Dim oSource As CDI345.Device.UserAuth.CUserInfo

            With destList
                '変換開始Index ～ 最後
                If (intStartIndex < .Count) Then
                    ' Collects, in ascending order, each index from intStartIndex onward whose V71
                    ' flag is Appended or Registered; slots with other flags are never
                    ' overwritten.
                    For i As Integer = intStartIndex To .Count - 1 Step 1
                        Select Case .Item(i).EditFlag
                                '追加アイテムの場合
                            Case CDI69.Device.Common.CEnumDefine.EEditFlag.Appended, CDI69.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve addItemIndex(intAddleng)
                                addItemIndex(intAddleng) = i
                                intAddleng += 1
                        End Select
                    Next

                    '追加Itemが１件以上存在時は移行処理実施
                    If (intAddleng > 0) Then
                        ' The mapping is by position: the nth ADD/COPY/EDIT source item is written
                        ' into the nth collected slot. Such items beyond the slots are not
                        ' written.
                        For Each oSource In sourceList
                            Select Case oSource.EditFlag
                                Case CDI345.Device.Common.CEnumDefine.EEditFlag.Appended, CDI345.Device.Common.CEnumDefine.EEditFlag.Registered, CDI345.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every slot is filled the loop stops, so the result
                                    ' never exceeds intAddleng. Example: slots {3, 7} and three
                                    ' qualifying source items write into 3 and 7 and return 2.
                                    If intDestIndex >= intAddleng Then Exit For
                                    ' ConvertItem updates the slot object in place; its
                                    ' AuthUserSetting is replaced with a new one and its EditFlag
                                    ' takes the source's mapped flag.
                                    ConvertItem(oSource, destList(addItemIndex(intDestIndex)), oAppOption)
                                    intDestIndex += 1
                                Case Else
                                    'RECYCLE時は処理スキップ
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns the number of items written, from 0 to intAddleng; it is 0 when
            ' intStartIndex is at or past Count or when no slot qualifies.
            Return intDestIndex

        End Function

        ''' <summary>
        ''' ユーザー情報型に変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>移行されたユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CDI345.Device.UserAuth.CUserInfo, ByVal dest As CDI69.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As CDI69.Device.UserAuth.CUserInfo

            Dim destTmp As CDI69.Device.UserAuth.CUserInfo
            Dim intCnt As Integer

            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CDI69.Device.UserAuth.CUserInfo
            End If

            ' destTmp and dest name the same object, so writes through either one show up in the
            ' returned value.
            destTmp = dest

            ' Nothing is passed as the target, so dest always gets a new setting object rather
            ' than an updated one; every later write to AuthUserSetting lands in this new object.
            destTmp.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                With destTmp.UserAuthData
                    ' Card data is copied only when the source method equals "CardAuth"; for any
                    ' other method the dest's UserAuthData is left as it was and CardAuthData is
                    ' not copied.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' This writes into the new setting built above, so it must come after the
                        ' ConvertAuthUserSetting call.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '認証カウンタ情報
            If source.AuthCounter IsNot Nothing Then

                ' A new counter replaces any counter dest had; when the source has none, dest
                ' keeps its current AuthCounter.
                destTmp.AuthCounter = New CDI69.Device.UserAuth.Parameter.CAuthCounter

                With destTmp.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intCnt = 0

                    .TotalCounterList = New CDI69.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is rebuilt element by element in source order, with a new V71
                    ' counter made per element.
                    For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                    Next


                    .CopyCounterList = New CDI69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                    Next

                    .PrintCounterList = New CDI69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                    Next

                    .ScanFaxCounterList = New CDI69.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                    Next


                    .TotalSizeCounterList = New CDI69.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                    Next

                End With
            End If

            ' ﾕｰｻﾞｰオンリー参照許可グループ
            With destTmp.AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The level setting is not copied by ConvertAuthUserSetting, so it is filled here,
                ' after that call has built the object it lives on.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' 参照許可
            With destTmp.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends 20 groups numbered "1" to "20" as strings, whatever the source holds,
                ' setting only the group number on each; since the setting object is new on every
                ' call, repeated conversions of the same dest do not pile up entries.
                For intCnt = 1 To 20 Step 1
                    Dim oCReferLicenceGroup As CDI69.Device.UserAuth.Parameter.CUserReferLicenceGroup = New CDI69.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oCReferLicenceGroup.ReferGroupNo = intCnt.ToString
                    .ReferGroupList.Add(oCReferLicenceGroup)
                Next intCnt
            End With

            ' This is set last, after all the data, and the flag is mapped to its V71 value.
            destTmp.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            destTmp.IsExecuteCounterClear = source.IsExecuteCounterClear
            Return dest

        End Function

        ''' <summary>
        ''' 認証ユーザー設定型に変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>移行された認証ユーザー設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CDI345.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As CDI69.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As CDI69.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a Nothing variable passed by the caller is set to the new object
            ' as well.
            If dest Is Nothing Then
                dest = New CDI69.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' SynchronizedTrack is derived from the track name just copied: Nothing or empty
                ' gives "Off", any other text gives "On".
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
                    ' Box, manual address input and scan-to-USB rights are copied only as booleans
                    ' and get no string form below.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each enabled function maps to a three-way string: False gives Off, and True
                    ' gives All when BulkFunctionConvertTrueIsColor is True and BlackOnly
                    ' otherwise. Example: IsEnableCopy True with the option False gives
                    ' EnableCopy2 BlackOnly. oAppOption is read only for a True flag.
                    If True = source.FunctionLimit.IsEnablePrint Then
                        If True = oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If True = source.FunctionLimit.IsEnablePrintSend Then
                        If True = oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If True = source.FunctionLimit.IsEnableScan Then
                        If True = oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If True = source.FunctionLimit.IsEnableCopy Then
                        If True = oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If True = source.FunctionLimit.IsEnableFaxSend Then
                        If True = oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' Limits and colour rights are copied field by field, without mapping, into the
                ' sub-objects dest already holds.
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

        ''' <summary>
        ''' 種別カウンタ型に変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>移行された種別カウンタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CDI345.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As CDI69.Device.UserAuth.Parameter.CTypeCounter) As CDI69.Device.UserAuth.Parameter.CTypeCounter

            ' Creates dest when it is Nothing; because dest is ByRef, a Nothing variable from the
            ' caller receives it too. ConvertItem passes Nothing, so each of its calls makes a new
            ' counter.
            If dest Is Nothing Then
                dest = New CDI69.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズカウンタ型に変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>移行されたサイズカウンタ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CDI345.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CDI69.Device.UserAuth.Parameter.CSizeCounter) As CDI69.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of
            ' counter type.
            If dest Is Nothing Then
                dest = New CDI69.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
