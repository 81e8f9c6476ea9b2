' Converts user-authentication data from the V322 data objects into the V421 ones.
' CreateCollection builds a new V421 list with one converted entry per source entry.
' MoveCollection instead writes converted source entries over existing V421 entries that are
' flagged as appended or modified. Both go through ConvertItem, which copies the user's settings
' through ConvertAuthUserSetting, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and fills the refer-licence fields that ConvertAuthUserSetting leaves alone.
' Each converter takes an optional destination and creates one only when it is Nothing, so callers
' can either build new objects or overwrite existing ones.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V322toV421.Common

Namespace V322toV421.UserAuth
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    ''' <remarks>CUserクラス</remarks>
  Public Class CUser

#Region "Public Method"
        ''' <summary>
        '''  V322.CUserInfoCollectionクラスをV421.CUserInfoCollectionクラスへ変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元(V322.CUserInfoCollection)</param>
        ''' <returns>CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection) _
            As DataObjectV421.Device.UserAuth.CUserInfoCollection

            ' A new list is built on every call, and ConvertItem only reads the source, so the
            ' source collection is not changed.
            Dim destList As New DataObjectV421.Device.UserAuth.CUserInfoCollection()

            For Each source As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V421 item, so
                ' output order and count match the source. A Nothing source entry becomes a
                ' Nothing entry in the result.
                destList.Add(ConvertItem(source, Nothing))
            Next

            CreateCollection = destList

        End Function

        ''' <summary>
        ''' V322.CUserInfoCollectionクラスの要素を、V421.CUserInfoCollectionクラスへ移し変えます。
        ''' </summary>
        ''' <param name="sourceList">移し変え元(V322.CUserInfoCollection)</param>
        ''' <param name="destList">移し変え先(V421.CUserInfoCollection)</param>
        ''' <param name="intStartIndex">移し変え先の要素番号の開始位置</param>
        ''' <returns>移し変えた要素数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer) _
            As Integer

            Dim i As Integer
            '追加・更新位置用配列
            Dim lngWorkIndex() As Integer
            ' lngWorkCnt counts the recorded destination slots and lngMoveCnt counts the slots
            ' already overwritten; lngMoveCnt becomes the return value.
            Dim lngWorkCnt As Integer = 0
            Dim lngMoveCnt As Integer = 0

            ' destList is never reassigned; only its items are changed in place, so the ByRef
            ' reference the caller holds stays the same.
            With destList
                ' The scan runs only when intStartIndex is at most the last index, so a start index
                ' beyond the last slot moves nothing and returns 0.
                If intStartIndex < .Count Then
                    '追加・更新場所を配列に保持
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified, at or after
                        ' intStartIndex, become targets; entries with any other flag keep their
                        ' contents.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one element per match through ReDim
                                ' Preserve, so it stays unallocated when no slot qualifies, and
                                ' the lngWorkCnt check below keeps it from being read then.
                                ReDim Preserve lngWorkIndex(lngWorkCnt)
                                lngWorkIndex(lngWorkCnt) = i
                                lngWorkCnt += 1
                        End Select
                    Next i

                    '実行
                    If lngWorkCnt > 0 Then
                        ' Each source item flagged None, Add or Edit takes the next recorded slot
                        ' in order; items with any other flag are skipped and use no slot, and
                        ' items beyond the recorded slots are not written.
                        ' Example: slots 3..6 flagged Add, None, Edit, Add give slots 3, 5 and 6,
                        ' so the first three qualifying sources fill them and 3 is returned.
                        For Each source As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                            ' Source entries are taken in collection order, so the first
                            ' qualifying source always goes to the lowest recorded slot.
                            Select Case source.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every recorded slot is filled, so extra sources
                                    ' never add entries to the destination list.
                                    If lngMoveCnt >= lngWorkCnt Then Exit For
                                    ' The existing destination item is handed to ConvertItem, so
                                    ' its fields are overwritten in place and it keeps its
                                    ' position in destList. Its edit flag becomes the mapped
                                    ' source flag. Its AuthUserSetting and AuthCounter are
                                    ' replaced with new objects whenever the source has them.
                                    Call CUser.ConvertItem(source, .Item(lngWorkIndex(lngMoveCnt)))
                                    lngMoveCnt += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of slots overwritten. This is 0 when no slot qualifies and never
            ' more than the number of recorded slots.
            MoveCollection = lngMoveCnt

        End Function

        ''' <summary>
        '''  V322.CUserInfoクラスをV421.CUserInfoクラスへ変換します。
        ''' </summary>
        ''' <param name="source">変換元(V322.CUserInfo)</param>
        ''' <param name="dest">変換先(V421.CUserInfo)</param>
        ''' <returns>V421.CUserInfoクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, _
            ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo) _
            As DataObjectV421.Device.UserAuth.CUserInfo

            'Null対応
            If source Is Nothing Then
                ' A Nothing source gives Nothing even when a destination was passed, and that
                ' destination is left untouched.
                Return Nothing
            End If
            '格納先がnullの場合は生成する
            If dest Is Nothing Then
                ' Created only when the caller passes none; MoveCollection passes an existing
                ' item, so that object is kept.
                dest = New DataObjectV421.Device.UserAuth.CUserInfo()
            End If

            '共通変換
            With dest
                If (Not source.AuthUserSetting Is Nothing) Then
                    ' Nothing is passed as the destination, so a new setting object replaces any
                    ' setting the destination already had, including one on an item from
                    ' MoveCollection.
                    .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If
                ' If the source has no authentication data, the destination's authentication data
                ' is left as it was.
                If (Not source.UserAuthData Is Nothing) Then
                    '生体認証データ以外はコピー
                    With .UserAuthData
                        '.DeviceAuthMethodがBiometricAuthだったらコピーしない。(無意味)
                        If (source.UserAuthData.DeviceAuthMethod <> "BiometricAuth") Then
                            ' When the method is BiometricAuth none of these fields are written,
                            ' so the destination keeps its earlier values, and the card data below
                            ' is not copied either.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is not copied by ConvertAuthUserSetting, so it is set
                            ' here. This reads source.AuthUserSetting and writes
                            ' dest.AuthUserSetting, so both must already be set.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If (Not source.AuthCounter Is Nothing) Then
                    Dim i As Integer
                    ' A new counter object is created each time, so counters from an earlier
                    ' destination are discarded rather than merged.
                    .AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        ' Each list gets a new collection filled in source order, so a source list
                        ' with zero items gives an empty list. All five source lists must be
                        ' non-Nothing here, since their Count is read directly.
                        .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter( _
                                source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter( _
                                source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter( _
                                source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter( _
                                source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        ' Size counters go through ConvertSizeCounter, which copies a size code
                        ' instead of a counter type.
                        .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter( _
                                source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i

                    End With
                End If

                '■UCD相違対応
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-licence settings are filled here rather than in
                    ' ConvertAuthUserSetting. This block reads source.AuthUserSetting and writes
                    ' dest.AuthUserSetting, so both must be set.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    For i = 1 To 20
                        Dim ReferLicenceGroup As New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        ' The loop counter is stored as its decimal text; for example, i = 7 gives
                        ' "7".
                        ReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With
                '■UCD相違対応

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag above is translated through CCommon.GetEditFlag, while this
                ' counter-clear flag is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the object that was passed in, or the new one created above.
            ConvertItem = dest

        End Function

        ''' <summary>
        '''  V322.CAuthUserSettingクラスをV421.CAuthUserSettingクラスへ変換します。
        ''' </summary>
        ''' <param name="source">変換元(V322.CAuthUserSetting)</param>
        ''' <param name="dest">変換先(V421.CAuthUserSetting)</param>
        ''' <returns>V421.CAuthUserSettingクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting) _
            As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting

            '格納先がnullの場合は生成する
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable that holds Nothing also receives
                ' the new object in that variable. ConvertItem passes Nothing directly and uses
                ' only the return value.
                dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' Sub-objects such as FunctionLimit and TotalPrint are not created here. Their fields
            ' are written into whatever objects dest already holds, and each matching source
            ' sub-object must be non-Nothing.
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                ' Password values are copied as they are; no field in this method is transformed
                ' or validated.
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                '機能制限
                With .FunctionLimit
                    ' Each of the eight function-limit flags is copied one to one onto the
                    ' same-named V421 flag.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                'TotalPrint設定
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BW印刷設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color印刷設定
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend設定
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BOX登録数制限設定
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' independently; neither pair is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ConvertAuthUserSetting = dest

        End Function

        ''' <summary>
        '''  V322.CTypeCounterクラスをV421.CTypeCounterクラスへ変換します。
        ''' </summary>
        ''' <param name="source">変換元(V322.CTypeCounter)</param>
        ''' <param name="dest">変換先(V421.CTypeCounter)</param>
        ''' <returns>V421.CTypeCounterクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) _
            As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            '格納先がnullの場合は生成する
            If dest Is Nothing Then
                ' dest is ByRef, as in ConvertAuthUserSetting. ConvertItem always passes Nothing,
                ' so every type counter in its result is a new object.
                dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter()
            End If

            '共通変換
            With dest
                ' Only CounterType and Count are carried over, and source is read without a
                ' Nothing check, so it must be set.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            ConvertTypeCounter = dest

        End Function

        ''' <summary>
        '''  V322.CSizeCounterクラスをV421.CSizeCounterクラスへ変換します。
        ''' </summary>
        ''' <param name="source">変換元(V322.CSizeCounter)</param>
        ''' <param name="dest">変換先(V421.CSizeCounter)</param>
        ''' <returns>V421.CSizeCounterクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) _
            As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            '格納先がnullの場合は生成する
            If dest Is Nothing Then
                ' As with type counters, ConvertItem always passes Nothing, so every size counter
                ' in its result is a new object.
                dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter()
            End If

            '共通変換
            With dest
                ' Only SizeCode and Count are carried over, and source must be non-Nothing because
                ' it is read directly.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ConvertSizeCounter = dest

        End Function

#End Region

    End Class
End Namespace
