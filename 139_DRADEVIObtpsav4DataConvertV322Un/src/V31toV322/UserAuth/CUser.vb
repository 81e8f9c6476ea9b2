' Converts V31 user records into the V322 user model with its own copying code rather than
' forwarding. Whole collections go through either a fresh V322 list or selected slots of an
' existing one. Every entry then passes through ConvertItem, which rebuilds the authentication
' setting and counter lists through the smaller copiers and maps EditFlag with the V31toV322
' CCommon helper. The class has no fields, so all data moves through arguments and return values.
Namespace V31toV322.UserAuth

    Public Class CUser

        ''' <summary>
        ''' UserInfoCollectionのボリュームコピー処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection

            ' Each source entry becomes one V322 entry, in the same order. Because ConvertItem
            ' returns Nothing for a Nothing source, such an entry is added as Nothing. An empty
            ' sourceList yields an empty collection, and a Nothing sourceList makes For Each throw
            ' NullReferenceException.
            For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                'Item
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' UserInfoCollectionの全量コピー処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim once As Integer
            ' Holds the indices of destination slots to overwrite, grown by one per match. It
            ' stays Nothing when no slot qualifies.
            Dim targetIndex() As Integer = Nothing
            Dim intTargetIndex As Integer = 0
            Dim i As Integer = 0

            ' Works in two passes. The first collects the destination slots to overwrite, and the
            ' second fills them in order from qualifying source entries.
            With destList
                ' When intStartIndex is past the last index, including when destList is empty,
                ' nothing is touched and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    ' 全量コピー対象のインデックス取得
                    For once = intStartIndex To .Count - 1
                        ' Appended and Modified have empty Case bodies, so they fall out of the
                        ' Select and their index is recorded. Any other flag skips the index
                        ' through Continue For.
                        Select Case .Item(once).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve grows the array to intTargetIndex + 1 elements and keeps
                        ' earlier entries, so targetIndex holds slots in ascending order.
                        ReDim Preserve targetIndex(intTargetIndex)

                        ' インデックス設定
                        targetIndex(intTargetIndex) = once
                        ' カウントアップ
                        intTargetIndex = intTargetIndex + 1
                    Next once

                    ' Example: from intStartIndex 2 the destination flags are Appended, another
                    ' flag, Modified, so targetIndex is {2, 4}. With source flags Registered,
                    ' Deleted, Registered, the first goes to slot 2 and the Deleted one to slot 4.
                    ' The third reaches Exit For, and 2 is returned.
                    If intTargetIndex > 0 Then

                        ' [V31] → [V322]データコピー
                        Dim _sourceItem As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo
                        For Each _sourceItem In sourceList
                            ' Only Registered, NotRegistered and Deleted source entries are
                            ' copied. Any other flag is skipped without using a destination slot,
                            ' so source and destination positions need not line up.
                            Select Case _sourceItem.EditFlag
                                ' The copy stops once the targets are used. Items are converted
                                ' in place, so ConvertItem's return value is not needed.
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                     DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' データコピー
                                    If i >= intTargetIndex Then Exit For
                                    ' Overwrites the target's EditFlag with the mapped source
                                    ' flag, so a slot picked as Appended or Modified ends up
                                    ' carrying the source entry's flag.
                                    ConvertItem(_sourceItem, .Item(targetIndex(i)))
                                    ' カウントアップ
                                    i = i + 1
                            End Select
                        Next

                    End If

                End If

            End With

            ' i counts the entries actually written. It is at most the number of qualifying slots
            ' and is smaller when the source runs out of qualifying entries first.
            Return i

        End Function

        ''' <summary>
        ''' UserInfoデータコピー処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so an object created here reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            End If

            With dest

                '-------------------------------------------------------------------
                'AuthUserSetting -- ここだけauth_noがUserInfoについているため、ConvertItemの対象になっている
                '-------------------------------------------------------------------
                If Not source.AuthUserSetting Is Nothing Then
                    ' ConvertAuthUserSetting receives Nothing, so it builds a new V322 setting
                    ' that replaces any AuthUserSetting that dest already had.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                '-------------------------------------------------------------------
                'AuthCounter -- 認証後の各機能の回数
                '-------------------------------------------------------------------
                If Not source.AuthCounter Is Nothing Then

                    ' AuthCounter is always rebuilt rather than merged. Each of its five source
                    ' lists must be non-Nothing, because .Count is read without a check. Counters
                    ' are converted one by one in source order.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo

                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' TypeCounterList.TotalCounterList 
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ' TypeCounterList.CopyCounterList 
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ' TypeCounterList.PrintCounterList 
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ' TypeCounterList.ScanFaxCounterList 
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' SizeCounterList.TotalSizeCounterList 
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                '-------------------------------------------------------------------
                'AuthUserSetting.ReferLicence -- ここだけauth_noがUserInfoについているため、ConvertItemの対象になっている
                '-------------------------------------------------------------------

                ' ReferLevelSetting
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This block runs even when the AuthUserSetting check above was skipped. So
                    ' source.AuthUserSetting and its ReferLicence must exist, as must dest's
                    ' AuthUserSetting.ReferLicence and ReferLevelSetting, or a
                    ' NullReferenceException follows.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' ReferGroupList
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20" as strings. Only ReferGroupNo is
                    ' set, and nothing is read from the source's group data. The groups are
                    ' appended to whatever ReferGroupList the dest setting already holds.
                    For idx As Integer = 1 To 20
                        Dim obj20ReferLicenceGroup As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        obj20ReferLicenceGroup.ReferGroupNo = idx.ToString
                        .ReferGroupList.Add(obj20ReferLicenceGroup)
                    Next idx

                End With


                ' CUserInfo
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V31toV322.Common.CCommon.GetEditFlag(source.EditFlag)

                ' Copied after the nested settings. No other top-level CUserInfo property is
                ' assigned in this method.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the object passed as dest when one was given, otherwise the one created
            ' above.
            Return dest

        End Function

        ''' <summary>
        ''' AuthUserSettingデータコピー処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also receives the new object. ConvertItem passes a literal Nothing and uses only the
            ' return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                ' source must not be Nothing, because its properties are read without a check.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' FunctionLimit
                With .FunctionLimit
                    ' Nested settings are written into the sub-objects that dest already holds
                    ' rather than into new ones. So FunctionLimit, TotalPrint, BwPrint,
                    ' ColorPrint, ColorSend and BoxNumberLimit must exist on both source and dest.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                End With

                ' TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With


                ' ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are, with no conversion between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' ReferGroup
                ' ユーザー認証APLが未対応の為、設定保持のみ行う

                ' FunctionReferLevel
                ' ユーザー認証APLが未対応の為、設定保持のみ行う

            End With

            ' The returned object is the same one left in dest.
            Return dest

        End Function

        ''' <summary>
        ''' TypeCounterデータコピー処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter

            ' Copies CounterType and Count one to one. A Nothing dest gets a new counter, while a
            ' Nothing source throws on its first property read.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' SizeCounterデータコピー処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter, with SizeCode in place of CounterType;
            ' ConvertItem uses it to fill TotalSizeCounterList.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
