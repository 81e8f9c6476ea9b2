' Converts V30 user-authentication records into the V72 user model. CreateCollection builds a new
' V72 list, while MoveCollection writes converted source users over the appended or modified slots
' of an existing V72 list. Both send each user through ConvertItem. ConvertItem hands the setting
' block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter, then fills the refer licence fields and the edit flag itself. The option
' object is read only in ConvertAuthUserSetting, where BulkFunctionConvertTrueIsColor decides how
' enabled functions map to V72 colour modes.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

Namespace V30toV72.UserAuth
    ''' <summary>
    ''' All members are Shared and the class keeps no fields, so calls need no set-up and can come
    ''' in any order.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Each source user is converted with no target, so every entry is a new V72 object and the
        ''' list keeps source order. A Nothing source entry becomes a Nothing entry, because
        ''' ConvertItem returns Nothing for it. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption) As CUserInfoCollection
            Dim destinationList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            For Each item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                destinationList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destinationList
        End Function

        ''' <summary>
        ''' Overwrites existing V72 entries instead of adding new ones. From intStartIndex on, it
        ''' collects the indices whose flag is Appended or Modified, writes qualifying source users
        ''' into those slots in order, and returns how many slots it filled. Example: with Count 5,
        ''' intStartIndex 2 and flags Appended, Registered, Modified at 2..4, the slots are {2, 4};
        ''' three qualifying source users fill 2 and 4 and the result is 2. A start index at or past
        ''' Count, or no matching slot, returns 0 and leaves the list untouched.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption) As Integer

            Dim item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Grows by one per matched slot through ReDim Preserve. It stays Nothing when nothing
            ' matches, which is why it is read only under the intSubIndexCount > 0 check.
            Dim intSubIndex() As Integer = Nothing

            Dim intSubIndexCount As Integer = 0
            ' Number of slots filled so far; it is both the next position in intSubIndex and the
            ' return value.
            Dim intDestCount As Integer = 0
            Dim intDestIndex As Integer

            With destList

                '開始番号より、項目数の方が大きい場合に処理を行う
                If intStartIndex < .Count Then
                    '追加分データが存在した場合のみ処理を行う
                    For intDestIndex = intStartIndex To .Count - 1
                        ' Only Appended and Modified entries are targets; an entry with any other
                        ' flag keeps its current data.
                        Select Case .Item(intDestIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intSubIndex(intSubIndexCount)
                                intSubIndex(intSubIndexCount) = intDestIndex
                                intSubIndexCount = intSubIndexCount + 1
                        End Select

                    Next

                    '追加分データが存在した場合のみ処理を行う
                    If intSubIndexCount > 0 Then
                        'Dataは上書きするだけなので、Deleteはその内容を反映するだけ
                        For Each item In sourceList
                            ' Source users with any flag other than Registered, Appended or
                            ' Modified are skipped and use up no slot, so pairing goes by order
                            ' among qualifying users only.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is used, so extra source
                                    ' users are dropped. If there are fewer qualifying source
                                    ' users than slots, the remaining slots keep their old data.
                                    If intDestCount >= intSubIndexCount Then Exit For
                                    ' The return value is not needed because ConvertItem writes
                                    ' into the object already held at that slot. It still swaps in
                                    ' new AuthUserSetting and AuthCounter objects there when the
                                    ' source has them.
                                    ConvertItem(item, .Item(intSubIndex(intDestCount)), oAppOption)
                                    intDestCount = intDestCount + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intDestCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it when Nothing,
        ''' and returns that same object, so callers can use either the result or their own
        ''' reference. AuthUserSetting and AuthCounter are replaced whole, not merged, whenever the
        ''' source has them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo()
            End If
            With dest
                ' Must run before the refer licence block below, which writes into
                ' dest.AuthUserSetting; in the other order, the new object from
                ' ConvertAuthUserSetting would discard those refer values. Nothing is passed, so a
                ' new setting object is always built.
                If Not source.AuthUserSetting Is Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '-Count of Each User
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is built each time, so counts left on a reused target
                    ' never mix with the source's counts.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Shared by the five copy loops below. Each loop runs 0 to Count - 1, so
                        ' an empty source list gives an empty target list.
                        Dim intCounter As Integer = 0
                        '-Count of Total
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Passing Nothing as target gives each entry its own new V72 counter.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
                        Next

                        '-Sizeのクラスを作成
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Same pattern for size counters: ConvertSizeCounter copies SizeCode and
                        ' Count into a new object per entry.
                        For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
                        Next
                    End With
                End If

                '-Authを利用する際、Referでそのユーザーの参照権限は付与回数レベルに基づいて決定する
                ' ・ただし、referの更新権限を持っていないユーザーは参照権限は必ずに一般権限になる
                '-Referの更新権限を持ったユーザーは、referがADMIN（管理者権限）の場合は認証項目に付与を管理者権限が行える、一般の場合は行えない
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    'ReferLicenceのReferLevelSettingはレベル設定用
                    ' ・その使用の可否IsEnableReferLevel: true/false
                    ' ・レベルの使用数ReferLevel: 1～20のいずれかの数字
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'ReferLicenceのReferGroupSettingはグループ指定用
                ' ・その使用の可否 IsEnableReferGroup: true/false
                ' ・グループの使用数は１～20のリストが存在し、これに対して存在する場合にtureにする
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    '※暫定ですが、true/falseはGroupの場合、リストに存在する場合にtureにするという考えなのでここでは設定しません

                    'CenContorderが20個あると仮定して、1～20のreferグループがあるという仮定で構築しました
                    Dim objGroup As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds entries numbered "1" to "20", stored as strings, to whatever
                    ' ReferGroupList already holds.
                    For i As Integer = 1 To 20
                        objGroup = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(objGroup)
                    Next
                End With

                ' The flag is mapped, not copied, through the V30toV72 CCommon helper.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing; because dest is ByRef, the new object also reaches the
        ''' caller's variable. The nested objects FunctionLimit, TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend and BoxNumberLimit are only assigned into here, so dest must already hold them
        ''' and source must supply the matching parts.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting()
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
                ' Tests the value just copied from source: a non-empty TrackName gives "On", while
                ' Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '- Function limit
                With .FunctionLimit
                    ' The booleans are copied too, so the V72 object holds both the old flags and
                    ' the string modes set below. IsEnableBox is the only one with no string
                    ' counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Each V30 boolean becomes a V72 string mode. False gives "Off"; True gives
                    ' "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
                    ' For example, IsEnableCopy True with the option off gives EnableCopy2 =
                    ' "BlackOnly". The same rule repeats for print send, scan, copy and fax send.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                '-Total Print
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '-B/W Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '-Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '-color send
                .ColorSend.IsSend = source.ColorSend.IsSend

                '- Box Number Limit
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
        ''' Copies CounterType and Count into dest, creating dest when Nothing. Because dest is
        ''' ByRef, the caller's variable receives the new object, and the same object is returned.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same shape as ConvertTypeCounter, applied to SizeCode and Count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
