' Converts user-authentication records from the V40 data objects into the V511s ones.
' CreateCollection builds a fresh V511s collection by running ConvertItem on each source entry.
' MoveCollection instead reuses destination entries flagged Modified or Deleted and overwrites
' them in place with converted source entries. ConvertItem builds one user from
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, then fills the refer-licence
' data that the setting converter leaves out. Every member is Shared, so no state is kept between
' calls.
Imports CV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports CV511s = DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DV511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DV511s_Para = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter
Imports DV511s_Cmn = DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common


Namespace V40toV511s.UserAuth
    Public Class CUser

        ''' <summary>
        ''' collection 全体を v4 v4sにかえる
        ''' </summary>
        ''' <param name="sourceList">from</param>
        ''' <returns>to</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DV40.UserAuth.CUserInfoCollection) As DV511s.UserAuth.CUserInfoCollection

            ' Every source item gets a new destination object because ConvertItem is passed
            ' Nothing, and entries are added in source order. An empty source gives an empty
            ' collection, and a Nothing item becomes a Nothing entry, since ConvertItem returns
            ' Nothing for it.
            Dim List As New DV511s.UserAuth.CUserInfoCollection
            For Each item As DV40.UserAuth.CUserInfo In sourceList
                List.Add(ConvertItem(item, Nothing))
            Next

            Return List

        End Function

        ''' <summary>'' List の中にある Item を指定したList に移す
        ''' </summary>
        ''' <param name="sourceList">from</param>
        ''' <param name="destList">to</param>
        ''' <param name="intStartIndex">start</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DV40.UserAuth.CUserInfoCollection _
                                            , ByRef destList As DV511s.UserAuth.CUserInfoCollection _
                                            , ByVal intStartIndex As Integer) As Integer

            '新しいコレクション（以後編集）
            With destList

                ' Work happens only when intStartIndex is at most .Count - 1. With 5 entries, start
                ' 4 proceeds while start 5 returns 0.
                If intStartIndex <= (.Count - 1) Then
                    ' The loop index also serves as the position into destList, so SearchArray
                    ' holds destList indexes, not source indexes.
                    Dim i As Integer

                    'get updated list.
                    Dim SearchArray As Integer() = Nothing
                    Dim counter As Integer = 0
                    ' First pass: record which destination slots may be reused. Example: 6
                    ' entries, start 2, flags at 2..5 of None, Modified, Deleted, New give
                    ' SearchArray = {3, 4} and counter = 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DV511s.Common.CEnumDefine.EEditFlag.Modified, DV511s.Common.CEnumDefine.EEditFlag.Deleted
                                ' SearchArray starts as Nothing and grows by one element per hit,
                                ' so its length always equals counter.
                                ReDim Preserve SearchArray(counter)
                                SearchArray(counter) = i
                                counter += 1
                            Case Else
                                '処理なし
                        End Select
                    Next
                    '変更しなければいけないものが無ければ終了
                    If counter <= 0 Then
                        ' No Modified or Deleted slot at or after intStartIndex means nothing is
                        ' written, and 0 is returned.
                        Return counter
                    End If

                    'update/delete List.(検索)
                    Dim Counter2 As Integer = 0
                    ' Source items flagged None, New or Updated are written by position. The first
                    ' such item overwrites slot SearchArray(0), the second SearchArray(1), and so
                    ' on. Items with other flags are skipped and use no slot. Once every slot is
                    ' filled, the remaining qualifying items are not written.
                    For Each item As DV40.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case DV40.Common.CEnumDefine.EEditFlag.Registered, _
                                 DV40.Common.CEnumDefine.EEditFlag.Appended, _
                                 DV40.Common.CEnumDefine.EEditFlag.Modified
                                ' The check runs before the write, so at most counter items are
                                ' converted and SearchArray is never read past its end.
                                If Counter2 >= counter Then Exit For
                                ' The destination object is non-Nothing here, so ConvertItem fills
                                ' that existing object in destList in place. Its return value is
                                ' the same reference and can be ignored.
                                ConvertItem(item, .Item(SearchArray(Counter2)))
                                Counter2 += 1
                        End Select
                    Next


                    ' Returns how many slots were overwritten. Example: slots {3, 4} and source
                    ' flags Registered, Deleted, Appended, Modified. Registered fills slot 3,
                    ' Deleted is skipped, Appended fills slot 4, and Modified hits the limit, so
                    ' the result is 2.
                    Return Counter2

                Else
                    '処理無し
                    Return 0

                End If
            End With

        End Function

        ''' <summary>
        ''' Item 単体を v4 v4sにかえる
        ''' </summary>
        ''' <param name="source">旧Item</param>
        ''' <param name="dest">新Item</param>
        ''' <returns>新Item</returns>
        Public Shared Function ConvertItem(ByVal source As DV40.UserAuth.CUserInfo _
                                        , ByVal dest As DV511s.UserAuth.CUserInfo) As DV511s.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' dest is ByVal, so a newly created object reaches the caller only through the return
            ' value. A passed-in object is updated in place and returned as the same reference.
            If dest Is Nothing Then
                dest = New DV511s.UserAuth.CUserInfo
            End If

            With dest
                '------------------------------------------------------------------------------
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing makes ConvertAuthUserSetting build a new setting every time.
                    ' That new object replaces whatever AuthUserSetting dest already held, rather
                    ' than updating it.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                '------------------------------------------------------------------------------
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        '2014.08.07 master追従 SC3140360 指静脈対応で追加　Start
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            '2014.08.07 master追従 SC3140360 指静脈対応で追加　End
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            '▲2010/07/07 
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If


                '------------------------------------------------------------------------------
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, so counters are rebuilt, not
                    ' merged.
                    .AuthCounter = New DV511s_Para.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'ここから【機能追加】V1.1対応 NO65

                        Dim Counter As Integer = 0

                        ' Each of the five lists starts empty and is filled in source order by
                        ' index. Count is read on every source list, so each must be non-Nothing.
                        ' An empty source list yields an empty destination list.
                        .TotalCounterList = New DV511s_Para.CTypeCounterCollection
                        For Counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(Counter), Nothing))
                        Next

                        .CopyCounterList = New DV511s_Para.CTypeCounterCollection
                        For Counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(Counter), Nothing))
                        Next

                        .PrintCounterList = New DV511s_Para.CTypeCounterCollection
                        For Counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(Counter), Nothing))
                        Next

                        .ScanFaxCounterList = New DV511s_Para.CTypeCounterCollection
                        For Counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(Counter), Nothing))
                        Next

                        .TotalSizeCounterList = New DV511s_Para.CSizeCounterCollection
                        For Counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(Counter), Nothing))
                        Next

                        'ここまで【機能追加】V1.1対応 NO65
                    End With
                End If


                '------------------------------------------------------------------------------
                '2008/07/04 障害対応 ID:0000360 付属機能制限管理 ここから
                'ReferLicence Initializeは
                '由来：Authlibの中にあるため
                'source.AuthUserSetting(ConvertAuthUserSetting)からコピー
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer-level pair is taken from the source. ConvertAuthUserSetting
                    ' does not copy ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'ReferLicenceGroupのデータをidentitieあるものしか設定されない。よってここで初期化
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim tmp As DV511s_Para.CUserReferLicenceGroup

                    ' Do...Loop While tests after the body, so this runs for i = 1 through 20. It
                    ' appends 20 default groups numbered "1" to "20" to whatever ReferGroupList
                    ' already holds. No group data comes from the source.
                    Dim i As Integer = 1
                    Do
                        tmp = New DV511s_Para.CUserReferLicenceGroup
                        tmp.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(tmp)
                        i = i + 1
                    Loop While i <= 20
                    'ReferTimerGroupは使わずとして保持
                End With
                '2008/07/04 障害対応 ID:0000360 付属機能制限管理 ここまで

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity.V40toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear flag is copied as is, while EditFlag above goes through the
                ' shared mapping helper.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the passed-in dest when one was given, otherwise the object created at the
            ' top.
            Return dest

        End Function

        ''' <summary>
        ''' Copies account fields and the nested limit groups one field at a time. source has no
        ''' Nothing check, so callers must supply one. dest is ByRef, so when it is Nothing the
        ''' caller's variable receives the new object. CardAuthData and ReferLicence are not copied
        ''' here; ConvertItem handles them.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DV40.UserAuth.Parameter.CAuthUserSetting _
                                                   , ByRef dest As DV511s.UserAuth.Parameter.CAuthUserSetting) As DV511s.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DV511s.UserAuth.Parameter.CAuthUserSetting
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


                .IconID = source.IconID

                'FunctionLimit
                With .FunctionLimit
                    ' Values are written into the sub-objects dest already exposes, so no nested
                    ' object is replaced.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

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

                'ここから【機能追加】V1.1対応 NO65
                With .ColorSend
                    ' Only IsSend is carried over for colour sending.
                    .IsSend = source.ColorSend.IsSend
                End With
                'ここまで【機能追加】V1.1対応 NO65

                With .BoxNumberLimit
                    ' Both limit pairs are copied: IsLimitOn with Limit, and LimitOn with
                    ' LimitValue.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With


            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and its count. ByRef dest lets a caller with a Nothing variable
        ''' receive the new object. ConvertItem passes Nothing, so it gets a new counter every time.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DV40.UserAuth.Parameter.CTypeCounter _
                                               , ByRef dest As DV511s.UserAuth.Parameter.CTypeCounter) As DV511s.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DV511s.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DV40.UserAuth.Parameter.CSizeCounter _
                                               , ByRef dest As DV511s.UserAuth.Parameter.CSizeCounter) As DV511s.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DV511s.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
