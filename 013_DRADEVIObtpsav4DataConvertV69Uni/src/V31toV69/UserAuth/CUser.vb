' Converts user-authentication records from the V31 data objects into their V69 counterparts.
' CreateCollection builds a new destination list by passing every source item to ConvertItem.
' MoveCollection instead writes source items over selected entries already in a destination list.
' ConvertItem is the hub: it hands the settings block to ConvertAuthUserSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter, then fills fields that have no direct source.
' The CAppOption argument is carried down to ConvertAuthUserSetting, where it decides whether
' enabled functions become colour or black-only permissions.
Imports System.Linq

Namespace V31toV69.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so no state is kept between calls.
    ''' </summary>
    Public Class CUser

#Region "Method"

#Region "CreateCollection"
        '    ''' <summary>
        '    ''' User Property 格納先新規コレクションを生成
        '    ''' </summary>
        '    ''' <param name="sourceList">変換元コレクション</param>
        '    ''' <returns>変換後コレクションオブジェクト</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                                                           As v4.DataObjectV69.Device.UserAuth.CUserInfoCollection

            '    '// ターゲットとなるクラスを生成
            Dim destList As New v4.DataObjectV69.Device.UserAuth.CUserInfoCollection
            '    '// 元クラスのそれぞれの要素を変換し、先コレクションへ登録
            For Each item As v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V69 item. A
                ' Nothing source item yields Nothing, which is still added, so the result keeps
                ' the count and order of sourceList.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            '    '// 生成したコレクションを返す
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place rather than adding new ones, pairing
        ''' the n-th qualifying source item with the n-th recorded destination index, and returns
        ''' how many were written. destList is ByRef but is never reassigned; only its elements are
        ''' changed.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As v4.DataObjectV69.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' 転記先彩度	EditFlag
            ' Add	{0}×追加
            ' Modify	{0}×修正
            ' Delete	×削除
            ' AddModify	×追加・修正
            ' AddDelete	×追加・削除
            ' ModifyDelete	{0}×修正・削除
            ' AddModifyDelete	{0}×追加・修正・削除
            '
            '①（カラー装置Plugin-カラー対応未対応)⇒（モノクロ装置Plugin-カラー対応未対応)への差分なし転記

            Dim WorkIndexes() As Integer = Nothing
            ' Counts the recorded destination indices and is also the next free slot in
            ' WorkIndexes.
            Dim workIndex As Integer = 0
            ' Counts the source items written so far and selects the next target in WorkIndexes.
            Dim intSourceCount As Integer = 0
            Dim sourceItem As v3.DataObjectV31.Device.UserAuth.CUserInfo

            With destList

                ' The scan starts at intStartIndex and only runs when intStartIndex is at most
                ' destList.Count - 1.
                If intStartIndex <= destList.Count - 1 Then
                    ' Both Case values are Appended, so only destination entries flagged Appended
                    ' are recorded. With intStartIndex 2 and a five-entry list whose entries 2 and
                    ' 4 are Appended, WorkIndexes ends as {2, 4} and workIndex as 2.
                    For index As Integer = intStartIndex To destList.Count - 1
                        '変換済みのdestListで判定
                        Select Case destList(index).EditFlag
                            ' On the destination side only AddModify and AddModifyDelete are
                            ' recorded, while on the source side Modify also qualifies. Qualifying
                            ' source items beyond the last recorded index are not written.
                            Case v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV69.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' 転記元のAddModifyは転記するので、転記先の添え字を控える
                                ReDim Preserve WorkIndexes(workIndex)
                                ' ReDim Preserve grows the array by one slot per hit, so the
                                ' recorded indices stay in ascending order.
                                WorkIndexes(workIndex) = index
                                workIndex = workIndex + 1
                        End Select
                    Next
                End If
                ' When no destination entry was recorded, the source list is not read at all and 0
                ' is returned.
                If workIndex > 0 Then

                    ' Source items flagged Appended or Modified qualify, and other items are
                    ' skipped without using up a destination slot. Continuing the example, if
                    ' source items 0 and 3 are Modified and item 5 is Appended, item 0 goes to
                    ' destination 2 and item 3 to destination 4. The loop then exits at item 5
                    ' because intSourceCount has reached 2.
                    For Each sourceItem In sourceList
                        Select Case sourceItem.EditFlag
                            Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The check sits inside the Case, so only a qualifying item can
                                ' end the loop; qualifying items beyond the recorded slots are not
                                ' written.
                                If intSourceCount >= workIndex Then Exit For
                                ' The return value is ignored because ConvertItem fills the passed
                                ' object itself, and that object is the element already held in
                                ' destList.
                                ConvertItem(sourceItem, destList(WorkIndexes(intSourceCount)), oAppOption)
                                intSourceCount = intSourceCount + 1
                        End Select
                    Next
                End If
            End With
            ' At most workIndex; it is fewer when the source runs out of qualifying items first.
            Return intSourceCount
        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, creating dest when it is Nothing; a Nothing
        ''' source returns Nothing and leaves dest untouched. The settings block and every counter
        ''' list are rebuilt from the source rather than merged, while the refer group list is
        ''' appended to.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As v4.DataObjectV69.Device.UserAuth.CUserInfo, _
                                                                       ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As v4.DataObjectV69.Device.UserAuth.CUserInfo

            Dim i As Integer
            Dim work As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New v4.DataObjectV69.Device.UserAuth.CUserInfo
            End If

            With dest
                '    '// 特記事項無し(プロパティ名変換のみ)

                If Not source.AuthUserSetting Is Nothing Then .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        '-----------------------------------------------------------------------------------------------------
                        '変更No.60 指静脈の場合は空にしない 2014/12/26
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            ' For method "BiometricAuth" none of these fields are copied, so a
                            ' destination filled in place keeps its existing biometric data. Every
                            ' other method, including an empty one, takes the source's auth data
                            ' and card data.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This is written into the AuthUserSetting created by the settings
                            ' conversion just above, so that conversion must run first or it would
                            ' replace this card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                        '-----------------------------------------------------------------------------------------------------
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is always created, so counters already on an existing
                    ' destination are discarded, not merged.
                    .AuthCounter = New v4.DataObjectV69.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '    '-----------------------------------------------------------------------------------------
                        '    'TotalCounterList

                        i = 0

                        ' Each list is rebuilt empty and filled in source order. An empty source
                        ' list leaves an empty destination list, since the loop bound Count - 1 is
                        ' then -1.
                        .TotalCounterList = New v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '    '-----------------------------------------------------------------------------------------
                        '    'CopyCounterList
                        .CopyCounterList = New v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '    '-----------------------------------------------------------------------------------------
                        '    'PrintCounterList
                        .PrintCounterList = New v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '    '-----------------------------------------------------------------------------------------
                        '    'ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '    '-----------------------------------------------------------------------------------------
                        '    'TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, carrying a size code where
                        ' the other lists carry a counter type.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '利用制限　公開範囲初期値  〜V65
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These lines run after the settings conversion, so the values land in the
                    ' converted AuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '利用制限　利用制限　公開利用者グループ設定 20
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim RefLic As v4.DataObjectV69.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' Adds twenty groups numbered "1" through "20" as strings, with no other
                    ' fields set and nothing taken from the source. The list is not cleared first,
                    ' so filling an existing destination adds twenty more.
                    For work = 1 To 20
                        RefLic = New v4.DataObjectV69.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        RefLic.ReferGroupNo = work.ToString
                        .ReferGroupList.Add(RefLic)
                    Next
                End With

                ' The flag is mapped through the shared GetEditFlag helper rather than assigned,
                ' since the V31 and V69 flag enums are distinct types.
                .EditFlag = v4.DataConvertV69.UnityToUnity.V31toV69.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            '   '// 生成したコレクションを返す
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so a newly created object is also handed back through the argument;
        ''' ConvertItem passes Nothing and so always gets a fresh object. oAppOption is read only
        ''' for functions that are enabled.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New v4.DataObjectV69.Device.UserAuth.Parameter.CAuthUserSetting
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
                '上位(ToWFDialog/ToBWFDialog等)は、トラック名を外部から取得しCDATAタグで囲み取得しているが、下位(ToWDF/ToBWDF等)はCDATAタグを解除し取得する。
                '※アプリにてCDATAタグ解除は[&gt;を>に、&lt;を<に、&amp;を&に書き換えること
                .TrackName = source.TrackName
                ' SynchronizedTrack follows the name: "Sales" gives "On", while Nothing or ""
                ' gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"

                End If

                ' Each boolean is copied as is and also mapped to a three-valued string. False
                ' becomes "Off", and True becomes "All" when BulkFunctionConvertTrueIsColor is set
                ' and "BlackOnly" otherwise. Box has no string counterpart.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' The print limits, colour send and box limit blocks below are straight field
                ' copies with no mapping.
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

                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' independently; nothing here keeps them consistent with each other.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            '   '// 生成したコレクションを返す
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when it is Nothing, and the
        ''' ByRef dest also receives the new object. ConvertItem passes Nothing, so every converted
        ''' counter is a new object.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                          ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New v4.DataObjectV69.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            '   '// 生成したコレクションを返す
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter
        ''' type.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New v4.DataObjectV69.Device.UserAuth.Parameter.CSizeCounter
            End If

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
