' Converts V3.1 user-authentication records into V4.22 ones, either one user at a time or as a
' whole collection. CreateCollection builds a fresh collection from every source user.
' MoveCollection instead writes flagged source users over existing destination entries flagged
' Modified or Appended, from a start index onward. Both rely on ConvertItem, which copies a user's
' settings through ConvertAuthUserSetting, rebuilds five counter lists through ConvertTypeCounter
' and ConvertSizeCounter, and maps the edit flag with CCommon.GetEditFlag. Inside ConvertItem the
' settings copy comes first, because the later card-data and ReferLicence steps write into the
' settings object it creates.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V31toV422.Common

Namespace V31toV422.UserAuth
    ''' <summary>
    ''' CUserをコピー
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>
        ''' ユーザーリストの作成関数
        ''' </summary>
        ''' <param name="sourceList">対象CollectionClass</param>
        ''' <returns>新しくコピーされたユーザー空間</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
            ' A new collection is built on every call and filled in source order. An empty
            ' sourceList gives an empty collection. A Nothing entry adds Nothing, because
            ' ConvertItem returns Nothing for a Nothing source.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection

            For Each User As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V4.22 CUserInfo for
                ' each user.
                destList.Add(ConvertItem(User, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' バージョンが異なるデータコレクションから自コレクションへのマージ
        ''' </summary>
        ''' <param name="sourceList">コピーされるコレクション（新しい方のバージョンのコレクション）</param>
        ''' <param name="destList">コピーするコレクション（古い方のバージョンのコレクション）</param>
        ''' <param name="intStartIndex">コピー先のコレクションのコピー開始インデックス（ここで指定されたインデックス以降に上書きコピーされる）</param>
        ''' <returns>コピーされた数</returns>
        ''' <remarks>コピー先コレクションの開始インデックスより大きいインデックスであればコピー</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim editTargetIndex As Integer
            Dim indices() As Integer = Nothing
            Dim targetCount As Integer = 0
            ' i is both the position in indices and the count of users written, and it is what the
            ' method returns.
            Dim i As Integer = 0

            ' The merge runs only when intStartIndex is at most the last index of destList.
            ' Otherwise nothing is written and 0 is returned. For example, with 5 entries a start
            ' of 4 merges and a start of 5 does not.
            If intStartIndex < destList.Count Then
                ' First pass: records, in ascending order, each destination position from
                ' intStartIndex on whose flag is Modified or Appended. Example: flags [Registered,
                ' Modified, Appended, Registered, Modified] with intStartIndex 1 give indices {1,
                ' 2, 4} and targetCount 3.
                For editTargetIndex = intStartIndex To destList.Count - 1
                    Select Case destList.Item(editTargetIndex).EditFlag
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' ReDim Preserve indices(targetCount) makes the array targetCount + 1
                            ' long while keeping the earlier positions. After the increment below,
                            ' its length equals targetCount.
                            ReDim Preserve indices(targetCount)
                            indices(targetCount) = editTargetIndex
                            targetCount = targetCount + 1
                        Case Else
                            ' デフォルトでは何もしない
                    End Select
                Next

                ' With no recorded slot, the source list is never read and 0 is returned.
                If targetCount > 0 Then
                    ' Second pass: source users flagged EDITED, NEW or DELETED are written into
                    ' the recorded slots strictly by position, the first into indices(0) and the
                    ' next into indices(1). Users with other flags are skipped and take no slot.
                    ' Flagged source users beyond targetCount are not written.
                    For Each user As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                        Select Case user.EditFlag
                            ' DELETED source users take a slot too, although DELETED destination
                            ' entries are never recorded as slots.
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.DELETED
                                ' Stops once every slot is filled. Continuing the example, source
                                ' flags [Modified, Registered, DELETED, Appended, Appended] write
                                ' user 0 into position 1, user 2 into position 2 and user 3 into
                                ' position 4. The fifth user then finds i = 3, and the loop ends,
                                ' returning 3.
                                If i >= targetCount Then Exit For
                                ' ConvertItem takes dest ByVal, but the entry is a reference, so
                                ' its fields are updated in place inside destList. The returned
                                ' object is that same entry and is not needed.
                                ConvertItem(user, destList(indices(i)))
                                i = i + 1
                            Case Else
                                ' デフォルトでは何もしない
                        End Select
                    Next
                End If


            End If

            ' Returns how many destination entries were overwritten, which is never more than
            ' targetCount.
            Return i
        End Function

        ''' <summary>
        ''' 1ユーザー単位（1レコード単位）のユーザーコピー関数
        ''' </summary>
        ''' <param name="source">対象オブジェクト(元)</param>
        ''' <param name="dest">コピー後オブジェクト(先)</param>
        ''' <returns>コピー後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing even when dest was supplied, and that dest is left
            ' as it was.
            If source Is Nothing Then Return Nothing

            ' dest is ByVal here, so an instance created below reaches the caller only through the
            ' return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' When source has settings, dest's AuthUserSetting is replaced by a new object
                ' rather than updated. When source has none, dest keeps its old settings object.
                ' The ReferLicence step further down still reads source.AuthUserSetting, so source
                ' is expected to carry it.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object that dest already holds. None is created
                    ' here, so that object must already exist on dest.
                    With .UserAuthData
                        ' For the exact method string "BiometricAuth", nothing in this block is
                        ' copied, and dest keeps its existing authentication data and
                        ' CardAuthData. Any other method string is copied over.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType


                            ' dest is written out because, inside With .UserAuthData, a bare
                            ' .AuthUserSetting would refer to UserAuthData. This line relies on
                            ' dest.AuthUserSetting having been set above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If

                If Not source.AuthCounter Is Nothing Then
                    ' AuthCounter is always a new object, and its five lists are new collections,
                    ' so any counters dest held before are dropped. Each counter is copied as a
                    ' new object through ConvertTypeCounter or ConvertSizeCounter.
                    .AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        '***　TotalCounter　***
                        Dim intCount1 As Integer = 0
                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' A list with no entries gives the range 0 To -1, so the loop does not run
                        ' and the new list stays empty. The other four loops behave the same way.
                        For intCount1 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount1), Nothing))
                        Next
                        '***　CopyCounter　***
                        Dim intCount2 As Integer = 0
                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount2 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount2), Nothing))
                        Next
                        '***　PrintCounter　***
                        Dim intCount3 As Integer = 0
                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount3 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount3), Nothing))
                        Next
                        '***　ScanFaxCounter　***
                        Dim intCount4 As Integer

                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount4 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount4), Nothing))
                        Next
                        '***　TotalSizeCounter　***
                        Dim intCount5 As Integer = 0
                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount5 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount5), Nothing))
                        Next
                    End With
                End If
                ' Only IsEnableReferLevel and ReferLevel are copied from source's ReferLicence.
                ' They go into the ReferLevelSetting of the settings object set above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Group settings are not taken from source. Instead, 20 new groups numbered
                    ' "1" through "20" are appended, each with only ReferGroupNo set, and the list
                    ' is not cleared first.
                    For intCount As Integer = 1 To 20
                        Dim tmpUserReferLicenceGroup As New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        tmpUserReferLicenceGroup.ReferGroupNo = intCount.ToString()
                        .ReferGroupList.Add(tmpUserReferLicenceGroup)
                    Next
                End With

                ' The edit flag goes through CCommon.GetEditFlag rather than being cast directly
                ' across the two enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ユーザー設定ユーザー個別の情報のコピー
        ''' </summary>
        ''' <param name="source">認証設定情報（古いバージョン)</param>
        ''' <param name="dest">コピー先認証設定情報(新しいバージョン)</param>
        ''' <returns>コピー後の情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a new instance made here is also stored in the caller's variable.
            ' ConvertItem passes a literal Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            ' source is read without a Nothing check, so callers must pass an object, as
            ' ConvertItem does. Scalar fields are assigned directly. FunctionLimit, TotalPrint and
            ' the other groups below are written into sub-objects that dest already holds, not
            ' replaced.
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                '***NFCからOSS連携、Web連携対応***
                .TargetTrackType = source.TargetTrackType
                '***NFCからOSS連携、Web連携対応***
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' ***　FunctionLimit　***
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With
                ' ***　TotalPrint　***
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' ***　BwPrint　***
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' ***　ColorPrint　***
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' ***　ColorSend　***
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' ***　BoxNumberLimit　***
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied,
                    ' each from its same-named source property.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    '***NFCからOSS連携、Web連携対応***
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                    '***NFCからOSS連携、Web連携対応***
                End With
            End With
            ' ReferLicence and CardAuthData are not set here; ConvertItem fills them in after this
            ' returns.
            Return dest
        End Function

        ''' <summary>
        ''' カウンター情報のコピー
        ''' </summary>
        ''' <param name="source">カウンター情報（古いバージョン)</param>
        ''' <param name="dest">コピー先カウンター情報(新しいバージョン)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            ' With Nothing as dest, which every call in this file passes, a new counter is made.
            ' Only CounterType and Count are copied.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If


            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズカウンター情報のコピー
        ''' </summary>
        ''' <param name="source">カウンター情報（古いバージョン)</param>
        ''' <param name="dest">コピー先カウンター情報(新しいバージョン)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, for size counters: a new object is made when
            ' dest is Nothing, then SizeCode and Count are copied.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
