' Converts user authentication records from the V322 data objects into the V41 ones, either one
' user at a time or as a whole collection. CreateCollection builds a fresh V41 collection by
' running ConvertItem on every source user. MoveCollection instead writes converted users into
' existing V41 slots marked as appended or modified. ConvertItem fills one user, calling
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter and ConvertSizeCounter for
' each counter entry. All methods are Shared and keep no state between calls, so each one either
' creates its destination or writes into the one it is given.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V322toV41.UserAuth
    ''' <summary>
    ''' ユーザー付帯情報_ユーザークラス
    ''' </summary>
    Public Class CUser

#Region "CV322toV41"
        ''' <summary>
        ''' 最新のPSAオブジェクトをコピー生成します(コレクション)
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' The result starts empty and gets one entry per source user, in source order, so an
            ' empty source gives an empty collection; a Nothing element makes ConvertItem return
            ' Nothing, and that Nothing is added as its entry.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection()

            For Each objSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(objSource))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' コレクションの移し変えを行います
        ''' </summary>
        ''' <returns>保存件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            ' Grows by one recorded slot index at a time through ReDim Preserve and stays Nothing
            ' when no slot qualifies; intCounter is its length, and intRet counts the writes and
            ' becomes the return value.
            Dim intDestIndexBuff() As Integer = Nothing
            Dim intCounter As Integer = 0
            Dim intRet As Integer = 0

            '保存を行わなかった件数をスキップ
            With destList
                ' Runs only while intStartIndex is at or below the last index. For example, with
                ' Count 5 and a start of 5, nothing is converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots whose V41 flag is Appended or Modified reach the ReDim below,
                        ' because both Case branches are empty and fall out of the Select while
                        ' any other flag skips the slot through Continue For; for example, a start
                        ' of 1 with flags Modified, another flag, Appended at indexes 1 to 3
                        ' records {1, 3} and sets intCounter to 2.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intDestIndexBuff(intCounter)
                        intDestIndexBuff(intCounter) = i
                        intCounter += 1
                    Next

                    '保存を実行
                    If intCounter > 0 Then
                        ' Second pass: the n-th source item flagged Added, Changed or Deleted
                        ' overwrites the n-th recorded slot. Flagged source items past the last
                        ' recorded slot are left out.
                        For Each objSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                            ' Continuing the example, the first flagged source user fills dest(1),
                            ' the second fills dest(3), and at the third intRet already equals 2,
                            ' so the loop stops; source users with any other flag take no slot.
                            Select Case objSource.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intRet >= intCounter Then Exit For
                                    ' The existing slot object is passed as dest, so it is updated
                                    ' in place and the collection keeps the same instance at that
                                    ' index.
                                    CUser.ConvertItem(objSource, destList.Item(intDestIndexBuff(intRet)))
                                    intRet += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The number of slots overwritten, never more than intCounter, and 0 when no slot
            ' qualifies or no source user is flagged.
            Return intRet
        End Function

        ''' <summary>
        ''' 最新のPSAオブジェクトをコピー生成します
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, _
                                    Optional ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo

            With dest
                If (Not source.AuthUserSetting Is Nothing) Then
                    ' ConvertAuthUserSetting gets no dest here, so it builds a new settings object
                    ' that replaces whatever AuthUserSetting dest already held, even when the
                    ' caller supplied dest.
                    .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting)
                End If

                If (Not source.UserAuthData Is Nothing) Then
                    ' Writes into the UserAuthData object dest already holds rather than creating
                    ' one.
                    With .UserAuthData

                        ' When the source method is the string "BiometricAuth", neither these
                        ' fields nor the card data are copied, so dest keeps the values it already
                        ' had.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The card data lands on the settings object assigned above; if this
                            ' line ran before that assignment, the newly built settings object
                            ' would replace it and the card data would be lost.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With
                End If

                If (Not source.AuthCounter Is Nothing) Then
                    ' A new counter object replaces any on dest, and all five of its lists are
                    ' rebuilt from nothing below, so no counts from an earlier dest survive.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        Dim i As Integer

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each entry becomes a new counter object, and the source order and count
                        ' are kept.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i)))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i)))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i)))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i)))
                        Next

                        ' Size counters go through ConvertSizeCounter because their entries are
                        ' keyed by a size code rather than a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i)))
                        Next
                    End With
                End If

                'AuthUserSetting経由でコピー
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Read from the source settings block and written into dest's settings block,
                    ' which at this point is the object ConvertAuthUserSetting produced whenever
                    ' the source had settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'グループNoチェックボックス初期化
                Dim obju As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    ' Group settings are not taken from the source; twenty entries numbered "1" to
                    ' "20" as strings are added after any entries already in ReferGroupList.
                    For i = 1 To 20
                        obju = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        obju.ReferGroupNo = i.ToString

                        .ReferGroupList.Add(obju)
                    Next
                End With

                'Web含むその他の項目のコピー
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V322toV41.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag above goes through the shared mapping helper because the V322 and
                ' V41 flags are separate enum types; the counter-clear flag is a plain copy.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 外部認証統合のコピーを行います
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting = Nothing) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            ' With no dest, a new settings object is made, and because dest is ByRef, a caller's
            ' Nothing variable receives that object as well.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType    'カード認証 MCAS2.0
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                '▼202109_クラウドシステムの改造
                With .FunctionLimit
                    ' This block and the nested blocks after it are written into objects dest
                    ' already holds, not replaced, so those nested objects must exist on dest
                    ' before the call.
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
                '▲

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
                    ' Both limit pairs, IsLimitOn with Limit and LimitOn with LimitValue, are
                    ' copied as they are, with no mapping between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' カウンター種別ごとの値
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            ' Copies only the counter type and count; ConvertItem always calls this without dest,
            ' so every list entry is a new object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズ単位のカウンター情報
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            ' Copies only the size code and count; like the type counters, each entry built
            ' through ConvertItem is a new object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
