' Converts user-authentication data from the V40 object model into the V421 model. It either
' builds a new V421 user collection or writes V40 users into reusable slots of an existing one.
' ConvertItem is the centre: both collection methods call it once per user. It hands
' authentication settings and counters to ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter. These helpers copy field by field and create the target only when none is
' supplied, so passing an existing target overwrites that object in place.
Imports V421UserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports V421Parameter = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports V40UserAuth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V40Parameter = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports V421Enum = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports V40Enum = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV421.Common

Namespace V40toV421.UserAuth

''' <summary>
''' ユーザー管理
''' </summary>
Public Class CUser

#Region "オブジェクト生成"

    ''' <summary>
    ''' CUserInfoCollectionオブジェクトを生成する
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    ''' <remarks>CUserInfoCollectionオブジェクトを生成する</remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V40UserAuth.CUserInfoCollection) As V421UserAuth.CUserInfoCollection

        Dim collection As New V421UserAuth.CUserInfoCollection
        ' Each source user becomes a newly created V421 user, because Nothing is passed as the
        ' target; output order follows source order. For a Nothing source entry, ConvertItem
        ' returns Nothing, and that is what gets added.
        For Each userinfo As V40UserAuth.CUserInfo In sourceList
            collection.Add(ConvertItem(userinfo, Nothing))
        Next

        Return collection
    End Function

    ''' <summary>
    ''' CUserInfoCollectionオブジェクトを生成する
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <param name="destList">変換後オブジェクト</param>
    ''' <param name="intStartIndex">変換後オブジェクトの更新開始index</param>
    ''' <returns>変換後オブジェクトの更新終了index</returns>
    ''' <remarks>CUserInfoCollectionオブジェクトを生成する</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V40UserAuth.CUserInfoCollection, _
                                                 ByRef destList As V421UserAuth.CUserInfoCollection, _
                                                 ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim intArrayIndex() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intSourceCounter As Integer = 0

        With destList
            ' Nothing is updated and 0 is returned unless intStartIndex is below Count.
            If intStartIndex < .Count Then

                ' Collect, in ascending order, the indices from intStartIndex onward whose user is
                ' Deleted or Modified; only these slots may be overwritten.
                For i = intStartIndex To .Count - 1
                    Select Case CType(.Item(i), V421UserAuth.CUserInfo).EditFlag

                        Case V421Enum.EEditFlag.Deleted, _
                             V421Enum.EEditFlag.Modified
                            ' The array grows by one per hit, so it stays Nothing when no slot
                            ' qualifies, which is why the intCount check below must guard its use.
                            ReDim Preserve intArrayIndex(intCount)
                            intArrayIndex(intCount) = i
                            intCount = intCount + 1

                    End Select
                Next


                If intCount > 0 Then

                    ' Example: slots 2..4 flagged Modified, Registered, Deleted give indices
                    ' [2,4]. Sources A(Registered), B(Delete), C(Modified), D(Appended) then write
                    ' A into slot 2, skip B, write C into slot 4, and stop at D.
                    For Each userData As V40UserAuth.CUserInfo In sourceList
                        Select Case userData.EditFlag
                            ' Source users flagged Delete are skipped and use up no target slot.
                            ' Users beyond the intCount collected indices are not written.
                            Case V40Enum.EEditFlag.Registered, V40Enum.EEditFlag.Appended, V40Enum.EEditFlag.Modified
                                If intSourceCounter >= intCount Then Exit For
                                ' ConvertItem fills the existing slot object in place, so its
                                ' return value is not needed. The slot's EditFlag becomes the
                                ' mapped flag of the source user.
                                ConvertItem(userData, .Item(intArrayIndex(intSourceCounter)))
                                intSourceCounter = intSourceCounter + 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns how many source users were written, not an end index; in the example above that
        ' is 2.
        MoveCollection = intSourceCounter

    End Function

#End Region

#Region "オブジェクト変換"
    ''' <summary>
    ''' ユーザー情報
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換後オブジェクト</param>
    ''' <returns>変換後オブジェクト</returns>
    Public Shared Function ConvertItem(ByVal source As V40UserAuth.CUserInfo, _
                                           ByVal dest As V421UserAuth.CUserInfo) As V421UserAuth.CUserInfo
        If source Is Nothing Then Return Nothing
        ' With a supplied target, only the fields set below change; anything else on the target
        ' keeps its previous value.
        If dest Is Nothing Then dest = New V421UserAuth.CUserInfo
        Dim i As Integer
        With dest

            '認証設定
            If Not source.AuthUserSetting Is Nothing Then
                ' The target's settings object is replaced by a freshly built one whenever the
                ' source has settings, so old settings on a reused target do not survive here.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting)
            End If

            'ユーザー認証データ
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Biometric users leave the target's authentication data untouched: defaults
                    ' on a new target, earlier values on a reused one.
                    If Not source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' This must run after the settings replacement above; in the other order
                        ' the new settings object would lose the copied CardAuthData.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                    End If
                End With
            End If

            '認証カウンター
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object is created, so counters on a reused target are discarded
                ' rather than merged.
                .AuthCounter = New V421Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo

                    .UserType = source.AuthCounter.UserType

                    '総合計数カウンター
                    i = 0
                    .TotalCounterList = New V421Parameter.CTypeCounterCollection
                    ' Each list is rebuilt entry by entry through the helpers, keeping source
                    ' order; an empty source list yields an empty target list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i)))
                    Next

                    'コピーカウンター
                    .CopyCounterList = New V421Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i)))
                    Next

                    'プリンターカウンター
                    .PrintCounterList = New V421Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i)))
                    Next

                    'スキャン/Faxカウンター
                    .ScanFaxCounterList = New V421Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i)))
                    Next

                    'ページ数カウンター
                    .TotalSizeCounterList = New V421Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i)))
                    Next

                End With
            End If

            '参照権限レベル設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '参照権限グループ設定
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Groups are not copied from the source. Twenty entries numbered "1" to "20" are
                ' appended, with only ReferGroupNo set, after whatever the list already holds.
                For groupNo As Integer = 1 To 20
                    Dim format As New V421Parameter.CUserReferLicenceGroup
                    format.ReferGroupNo = groupNo.ToString
                    .ReferGroupList.Add(format)
                Next
            End With

            ' The edit flag is mapped through CCommon.GetEditFlag because the V40 and V421 enums
            ' are separate types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ConvertItem = dest
    End Function
#End Region

#Region "サブオブジェクト変換"
    ''' <summary>
    ''' Copies the scalar fields, then each nested limit group, into sub-objects reached through the
    ''' target. ReferLicence and CardAuthData are not touched here; ConvertItem sets them. Because
    ''' dest is ByRef, a caller passing a Nothing variable gets the new object back in it as well as
    ''' in the return value.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V40Parameter.CAuthUserSetting, _
                                                  Optional ByRef dest As V421Parameter.CAuthUserSetting = Nothing) As V421Parameter.CAuthUserSetting
        If dest Is Nothing Then dest = New V421Parameter.CAuthUserSetting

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

            'ファンクション制限
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            End With
            '総印刷枚数
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            '白黒印刷枚数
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
            'カラー送信不可設定
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '登録可能ボックス数制限
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                ' Both flag/value pairs of the box limit are copied independently of each other.
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function


    ''' <summary>
    ''' Copies counter type and count, creating the target only when none is passed, with the same
    ''' ByRef rule as above.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V40Parameter.CTypeCounter, _
                                                 Optional ByRef dest As V421Parameter.CTypeCounter = Nothing) As V421Parameter.CTypeCounter
        If dest Is Nothing Then dest = New V421Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies size code and count, creating the target only when none is passed, with the same
    ''' ByRef rule as above.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V40Parameter.CSizeCounter, _
                                                Optional ByRef dest As V421Parameter.CSizeCounter = Nothing) As V421Parameter.CSizeCounter
        If dest Is Nothing Then dest = New V421Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

End Class

End Namespace
