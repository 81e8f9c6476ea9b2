' Converts v3 (DataObjectV32) user-authentication records into v4 (DataObjectV511s) ones.
' CreateCollection builds a fresh v4 collection by passing each source user to ConvertItem.
' MoveCollection instead writes source users over existing destination rows, in order from a start
' index. ConvertItem copies the auth settings through ConvertAuthUserSetting and the non-biometric
' auth data, and rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter.
' Each converter fills the destination it is given, creates one when given Nothing, and returns
' it.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine
''' <summary>
'''ユーザー情報管理クラス
''' </summary>
Namespace V32toV511s.UserAuth
Public Class CUser

#Region "コレクション"
    ''' <summary>
    ''' Each source item is converted with Nothing as dest, so every entry is a new v4 object, and
    ''' Add is called once per source item in source order. A Nothing source item makes ConvertItem
    ''' return Nothing, and that value is added as it is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection) As v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection

        Dim colResult As New v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection
        Dim itemSource As v3.DataObjectV32.Device.UserAuth.CUserInfo = Nothing

        For Each itemSource In sourceList
            colResult.Add(CUser.ConvertItem(itemSource, Nothing))
        Next

        Return colResult
    End Function
    ''' <summary>
    ''' Pairs changed source users with changed destination rows by position. The n-th source item
    ''' flagged Appended, Modified or Deleted overwrites the n-th row at or after intStartIndex that
    ''' is flagged Appended or Modified. Example: intStartIndex 2, and only rows 3 and 5 qualify.
    ''' Source flags Modified, another flag, Deleted and Appended then fill row 3, skip the second
    ''' item, fill row 5, and stop, so the method returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        Dim i, result As Integer
        Dim intSourceRowIndex() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim intDestRowIndex As Integer = 0
        Dim col1 As v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection
        '既存設定のデータを読み込む
        col1 = destList
        ' Returns 0 when the start index is past the last row, so nothing is scanned.
        If intStartIndex > col1.Count - 1 Then Exit Function
        ' First pass: records the indices of rows that may receive data. Rows with any other flag
        ' are never touched.
        For i = intStartIndex To col1.Count - 1
            Select Case col1(i).EditFlag
                Case v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                    ' The index array grows by one slot per match, so intCount is both its length
                    ' and the next free slot.
                    ReDim Preserve intSourceRowIndex(intCount)
                    intSourceRowIndex(intCount) = i
                    intCount = intCount + 1
            End Select
        Next
        ' Returns 0 when no row from intStartIndex onward is Appended or Modified, so no source
        ' item is read.
        If intCount = 0 Then Exit Function
        ' Second pass: source items with any other flag are skipped and use up no destination row.
        For Each source As v3.DataObjectV32.Device.UserAuth.CUserInfo In sourceList
            Select Case source.EditFlag
                '更新対象
                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                     v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                     v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ' The row is filled in place, so the returned reference is not needed.
                    ' Once every collected row is filled, the remaining items are not written.
                    If intDestRowIndex >= intCount Then Exit For
                    CUser.ConvertItem(source, col1(intSourceRowIndex(intDestRowIndex)))
                    intDestRowIndex = intDestRowIndex + 1
            End Select
        Next
        col1 = Nothing
        result = intDestRowIndex
        ' This equals the number of rows overwritten, which is at most intCount.
        Return intDestRowIndex
    End Function

#End Region

#Region "アイテム"
    ''' <summary>
    '''ユーザー情報クラスコンバートメソッド
    ''' </summary>
    ''' <param name="source">変換元ユーザー情報クラス</param>
    ''' <param name="dest">変換先ユーザー情報クラス</param>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v4.DataObjectV511s.Device.UserAuth.CUserInfo) As v4.DataObjectV511s.Device.UserAuth.CUserInfo

        ' A missing source gives Nothing and leaves any dest that was passed in unchanged.
        If source Is Nothing Then Return Nothing
        ' Given a row, only the fields set below are overwritten, and all other fields keep their
        ' earlier values.
        If dest Is Nothing Then dest = New v4.DataObjectV511s.Device.UserAuth.CUserInfo
        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, which
            ' replaces whatever dest held.
            If Not source.AuthUserSetting Is Nothing Then .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
            '機種間で相違のある「バイオメトリクス」データは除く
            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object that dest already holds; no new one is
                ' created here.
                With .UserAuthData
                    ' For biometric data nothing in this block is copied, so dest keeps its
                    ' earlier auth data and card auth data.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Reads and writes the AuthUserSetting objects, which were assigned from
                        ' this same source just above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData '2011/12/27 Add merge 5.2
                    End If
                End With
            End If
            '認証カウンタ情報
            If Not source.AuthCounter Is Nothing Then
                Dim i As Integer
                ' A new counter object replaces any existing one, so each list below starts empty
                ' and ends up with only the converted source entries, in source order.
                .AuthCounter = New DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0
                    .TotalCounterList = New v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each entry becomes a new v4 counter because Nothing is passed as dest.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    ' Size counters go through ConvertSizeCounter, while the four lists above use
                    ' ConvertTypeCounter.
                    .TotalSizeCounterList = New v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            ' The refer-level settings are copied on every call, outside the Nothing checks above,
            ' reading the AuthUserSetting of both source and dest directly.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            Dim referGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Each call appends twenty refer groups, numbered "1" to "20", to the group list dest
            ' already has; nothing is taken from the source groups.
            For index As Integer = 1 To 20
                Dim group As New v4.DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                group.ReferGroupNo = index.ToString
                referGroupSetting.ReferGroupList.Add(group)
            Next

            ' The v3 edit flag is mapped to the v4 enum by the shared helper, so overwritten rows
            ' in MoveCollection take on the flag of their source user.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
#Region "権限別機能設定"
    ''' <summary>
    ''' Copies the identity, password, tracking, function-limit, print-limit, send and box settings
    ''' from v3 to v4. Source is not checked for Nothing here; ConvertItem calls this only when the
    ''' setting is present. The nested With blocks write into sub-objects that dest already holds,
    ''' and dest is ByRef, so a caller's Nothing variable receives the object created here.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting) As v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then dest = New v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting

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
            '機能制限
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            End With
            '印刷枚数制限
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
            '2011/12/27 Add merge 5.2
            '送信設定
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'Box保存設定
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                ' separate fields.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

#End Region
#Region "カウンター"
    ''' <summary>
    ''' Creates the v4 counter when dest is Nothing, then copies the counter type and count. Because
    ''' dest is ByRef, the caller's variable also receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then dest = New v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but each count is keyed by SizeCode instead of by
    ''' counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then dest = New v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
