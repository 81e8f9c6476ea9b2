' Converts user authentication records from the V30 data model into the V74 model.
' CreateCollection builds a new V74 collection with one converted item per source item.
' MoveCollection instead fills destination items that already exist and are flagged Appended or
' Modified. It pairs them, in order, with source items flagged Registered, Appended or Modified.
' Both paths go through ConvertItem, which calls ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested parts. The CAppOption is passed down so that each enabled
' function can become either a colour setting or a black-only setting.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Namespace V30toV74.UserAuth
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollection生成処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        '''<history>
        '''     2014/10/23  MC-3561対応(PC/PCスキャン)
        '''  　　           [ユーザ情報の一括設定(登録)]不具合対応
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV74.Device.UserAuth.CUserInfoCollection
            ' Each source item is converted with a Nothing destination, so ConvertItem creates a
            ' fresh V74 object; destination order and count follow the source, and a Nothing
            ' source item adds a Nothing entry.
            Dim destList As New DataObjectV74.Device.UserAuth.CUserInfoCollection

            For Each sourceItemList As DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                'Update 2014/10/23 Item() をするとリストの頭から検索を行い、検索対象が見つからない場合にいつまでも終わらない
                destList.Add(ConvertItem(sourceItemList, Nothing, oAppOption))
                'End 2014/10/23
            Next

            Return destList

        End Function

        ''' <summary>
        ''' CUserInfoCollection移送処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            ' Holds the destination indexes that may be overwritten, grown one slot at a time;
            ' intCnt is its length and intUseCnt counts slots consumed.
            Dim intIndex() As Integer = Nothing
            Dim intCnt As Integer = 0
            Dim intUseCnt As Integer = 0

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' Example: five destination items, intStartIndex 1, flags at 1..4 of Appended,
                ' Registered, Modified, Appended give intIndex {1, 3, 4} and intCnt 3; index 0 and
                ' the Registered item are never touched.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag                            'Flag           -- EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified 'Add, Change
                            ' ReDim Preserve keeps the indexes already collected while adding one
                            ' more slot.
                            ReDim Preserve intIndex(intCnt)                     'Add
                            intIndex(intCnt) = i
                            intCnt = intCnt + 1
                    End Select
                Next

                ' With no writable slot the source is not scanned and 0 is returned.
                If intCnt > 0 Then
                    'Flag列が"Add","Change"以外の行の処理必要(表示側はでユーザー設定データを基にクリアーする)
                    'ソースユーザインデックス(sourceList)と対応するデスティネーション(destList)インデックスは一致し
                    For Each sourceUser As DataObjectV30.Device.UserAuth.CUserInfo In sourceList
                        ' Source items with any other flag are skipped without using up a slot, so
                        ' pairing is by order among qualifying items, not by position.
                        Select Case sourceUser.EditFlag
                            Case DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified 'None, Add, Change
                                ' The existing destination object is filled in place.
                                ' Qualifying items beyond the last slot are not converted.
                                If intUseCnt >= intCnt Then Exit For
                                ' With intIndex {1, 3, 4}, the first qualifying source item fills
                                ' destList(1), the second destList(3) and the third destList(4);
                                ' only the fields ConvertItem sets are replaced, and the rest of
                                ' each item keeps its values.
                                ConvertItem(sourceUser, destList(intIndex(intUseCnt)), oAppOption)
                                intUseCnt = intUseCnt + 1
                        End Select
                    Next
                End If
            End If

            ' Number of destination items actually written, never more than intCnt.
            Return intUseCnt

        End Function


        ''' <summary>
        ''' CUserInfo移送処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <history>
        '''  [ESPRIT]
        '''     2015/09/10 [BFS-2] No.4　CCIS/DDCS対応
        '''     2015/10/02  12漏れ対応
        '''      [無印]
        '''     2018/10/xx v74対応
        '''     v74対応 Bundouyaをコピー
        '''</history>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV74.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves any supplied destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A supplied destination, as MoveCollection passes, is updated and returned as the
            ' same object; otherwise a new one is made.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CUserInfo
            End If

            With dest
                ' A new setting object is built from the source and assigned, so the destination's
                ' previous AuthUserSetting is replaced rather than filled in.
                If Not source.AuthUserSetting Is Nothing Then
                    'Update 2015/09/10 タイミング修正
                    dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is rebuilt from scratch on every call, so counts from an
                    ' earlier conversion never carry over.
                    .AuthCounter = New Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New Parameter.CTypeCounterCollection
                        ' Each of the five counter lists starts empty and receives new converted
                        ' entries in source order, so its length matches the source list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' 2014/02/07 ProductServerとの相違箇所 Cast積極活用 START
                .AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = CType(source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel, Boolean)
                ' 2014/02/07 ProductServerとの相違箇所 END

                .AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                ' Refers to the group setting inside the AuthUserSetting just assigned, so the
                ' groups added below go into the destination directly.
                Dim objReferGroupSetting As Parameter.CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty groups whose ReferGroupNo is the text "1" through "20", after any
                ' entries the list already holds.
                For intGroupNo As Integer = 1 To 20
                    Dim objReferLicenceGroup As New Parameter.CUserReferLicenceGroup()
                    objReferLicenceGroup.ReferGroupNo = intGroupNo.ToString()
                    objReferGroupSetting.ReferGroupList.Add(objReferLicenceGroup)
                Next

                ' The V30 edit flag is mapped to its V74 value so that MoveCollection and later
                ' processing see the record's state in the new model.
                .EditFlag = V30toV74.Common.CCommon.GetEditFlag(source.EditFlag)

                ' 2014/02/07 ProductServerとの相違箇所 Cast積極活用 START
                .IsExecuteCounterClear = CType(source.IsExecuteCounterClear, Boolean)
                ' 2014/02/07 ProductServerとの相違箇所 END

            End With

            ' Returns the same instance that was passed in or created above.
            Return dest
        End Function

        ''' <summary></summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <history>
        '''     2014/01/02  V74対応 v70処理をコピー
        '''</history>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller that passes a Nothing variable gets the new object in
            ' that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New Parameter.CAuthUserSetting
            End If
            With dest
                ' Identity, credential and tracking fields are copied unchanged.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                'Update 2015/09/10 標準レイアウト化
                'Add 2015/10/02 標準レイアウト化
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    ' Derived from the TrackName just copied: "Trk1" gives "On", while an empty or
                    ' Nothing name gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The boolean permissions are copied first, and five of them are then also written
                ' as three-way text values; IsEnableBox has no text counterpart.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    'Update 2013/12/01 カラー対応(Start)
                    '" Color_Copy / Color_Print / Color_PrintSend / Color_Scan / Color_FaxSend
                    If source.FunctionLimit.IsEnablePrint = True Then
                        ' A true permission becomes "All" when the option treats true as colour
                        ' and "BlackOnly" otherwise, and a false one becomes "Off"; the same rule
                        ' is repeated for PrintSend, Scan, Copy and FaxSend.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' Print limits and the colour send permission are copied field for field, with no
                ' range checks.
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

                ' Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                ' copied independently.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'End Add 2015/10/02 標準レイアウト化
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; because
        ''' dest is ByRef, the caller's variable receives the created object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by a paper size code instead of a counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
