' Converts user authentication data from the DataObjectV34 object model into the DataObjectV5211
' model, one user record at a time, field by field. CreateCollection builds a new target
' collection by calling ConvertItem with no destination for each source item. MoveCollection
' instead overwrites existing target items that are flagged as appended or modified, pairing them
' in order with the edited source items. ConvertItem delegates the nested parts to
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter. Some options passed in
' through CAppOption decide how boolean function limits become the newer string-valued settings.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V34tov5211.Common
Namespace V34tov5211.UserAuth
    ''' <summary>
    ''' All members are Shared and the class keeps no state, so calls can be made in any order
    ''' without setup.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' 新ユーザ認証情報コレクション生成
        ''' </summary>
        ''' <param name="sourceList">元ユーザ認証情報コレクション</param>
        ''' <param name="oAppOption">AppOption(v2)</param>
        ''' <returns>新ユーザ認証情報コレクション</returns>
        Public Overloads Shared Function CreateCollection( _
                                                 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            ' The result is always a fresh collection with exactly one entry per source item, in
            ' source order.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new target object; a
                ' Nothing source item makes ConvertItem return Nothing, and that value is passed
                ' to Add as it is.
                destList.Add(CUser.ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' ユーザ認証情報コレクション移し変え
        ''' </summary>
        ''' <param name="sourceList">元ユーザ認証情報コレクション</param>
        ''' <param name="destList">先ユーザ認証情報コレクション</param>
        ''' <param name="intStartIndex">先コレクションの検索開始位置</param>
        ''' <param name="oAppOption">AppOption(v2)</param>
        ''' <returns>移し変えたユーザ認証情報の件数</returns>
        Public Overloads Shared Function MoveCollection( _
                                                 ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                                 ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal intStartIndex As Integer, _
                                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As Integer
            Dim intCnt As Integer
            Dim intEditCount As Integer = 0
            Dim intEditIndexList() As Integer = Nothing
            Dim intDestEndCnt As Integer = 0
            ' A start index at or past the end leaves nothing to overwrite, so 0 is returned
            ' before any scan.
            If intStartIndex >= destList.Count Then
                Return 0
            End If
            ' The first pass collects the indexes of target items whose flag is Appended or
            ' Modified; every other flag is skipped through Continue For.
            For intCnt = intStartIndex To destList.Count - 1
                Select Case destList(intCnt).EditFlag
                    Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                ' The index array grows by one slot per match with ReDim Preserve, so it holds
                ' exactly intEditCount entries.
                ReDim Preserve intEditIndexList(intEditCount)
                intEditIndexList(intEditCount) = intCnt
                intEditCount += 1
            Next
            ' With no editable target slots there is nothing to fill, and sourceList is not read
            ' at all.
            If intEditCount <= 0 Then
                Return 0
            End If


            ' Source items flagged Deleted, Appended or Modified are matched in order to the
            ' collected target slots. For example, with intStartIndex 1 and target flags at
            ' indexes 1 to 4 of Modified, other, Appended and Modified, the slot list is {1,3,4}.
            ' The first three edited source items fill indexes 1, 3 and 4, and a fourth edited
            ' source item stops the loop.
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                Select Case source.EditFlag
                    Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The loop stops once every collected slot has been used, so surplus
                        ' edited source items are ignored.
                        If intDestEndCnt >= intEditCount Then
                            Exit For
                        End If
                        ' The existing target object is updated in place, which is why the return
                        ' value is not needed. Its EditFlag is also replaced with the converted
                        ' flag of the source.
                        ConvertItem(source, destList(intEditIndexList(intDestEndCnt)), oAppOption)
                        intDestEndCnt += 1
                    Case Else
                        Continue For
                End Select
            Next
            ' The result is the number of slots actually overwritten. It is the smaller of the
            ' edited source count and the editable target count.
            Return intDestEndCnt
        End Function


        ''' <summary>
        ''' ユーザ情報１件クラス変換メソッド
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <param name="dest">先設定(Nothingの場合生成されます)</param>
        ''' <param name="oAppOption">AppOption(v2)</param>
        ''' <returns>新クラスオブジェクト参照</returns>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
            ' A missing source gives Nothing and leaves any dest it was given untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is supplied, the fields below are written into that same object; parts of
            ' the source that are Nothing leave the matching target parts as they were.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo
            End If

            With dest

                ' A new CAuthUserSetting is always built here, so any setting object already on
                ' dest is replaced rather than merged.
                If source.AuthUserSetting IsNot Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If


                ' These values are copied into the UserAuthData object that dest already holds; no
                ' new instance is created.
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' When the source method is "BiometricAuth", none of the five fields are
                        ' copied, and the target keeps its previous or default authentication
                        ' data.
                        If (source.UserAuthData.DeviceAuthMethod <> "BiometricAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                ' Unlike UserAuthData, the counter block is rebuilt as a new object. Each of its
                ' five lists is recreated and then filled element by element in source order.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intCnt As Integer = 0
                        ' Each counter is converted into a new CTypeCounter because
                        ' ConvertTypeCounter receives Nothing, so no counter object is shared with
                        ' the source.
                        .TotalCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next
                    End With
                End If

                ' The flag goes through CCommon.GetEditFlag because the V34 and V5211
                ' CEnumDefine.EEditFlag types are separate enumerations.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' These last two assignments run even when all three nested parts of the source
                ' are Nothing.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSettingクラス変換メソッド
        ''' </summary>
        ''' <param name="source">元設定</param>
        ''' <param name="dest">先設定(Nothingの場合生成されます)</param>
        ''' <param name="oAppOption">AppOption(v2)</param>
        ''' <returns>新クラスオブジェクト参照</returns>
        Public Overloads Shared Function ConvertAuthUserSetting( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            ' The ByRef dest means a newly created setting is also handed back through the
            ' argument, as well as through the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Identity, password and track fields are copied one to one, with no conversion.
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

                ' SynchronizedTrack is derived from the TrackName already copied to dest: any
                ' non-empty name gives "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' This writes into the FunctionLimit object that dest already holds. The six
                ' boolean flags are copied, and four string settings are then derived from them.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' The same rule is used for print, scan, copy and fax send: a false flag gives
                    ' "Off", and a true flag gives "All" or "BlackOnly" depending on
                    ' BulkFunctionConvertTrueIsColor. For example, IsEnablePrint True with that
                    ' option False gives EnablePrint2 = "BlackOnly". IsEnablePrintSend and
                    ' IsEnableScanToUsb have no derived string.
                    If source.FunctionLimit.IsEnablePrint Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' Only IsSend is carried over into the ColorSend object that dest already holds.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' TypeCounter変換メソッド
        ''' </summary>
        ''' <param name="source">元（CTypeCounterクラス）</param>
        ''' <param name="dest">先（新CTypeCounterクラス）</param>
        ''' <returns>新CTypeCounterクラス</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' A Nothing dest is replaced by a new counter, which is returned and also passed back
            ' through the ByRef argument.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                ' The counter type and count are copied unchanged, so the counter keeps its type
                ' and count across the conversion.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' SizeCounter変換メソッド
        ''' </summary>
        ''' <param name="source">元（CSizeCounterクラス）</param>
        ''' <param name="dest">先（新CSizeCounterクラス）</param>
        ''' <returns>新CSizeCounterクラス</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            ' A Nothing dest is handled in the same way as in ConvertTypeCounter.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                ' The size code is copied as is, without mapping between the two versions.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
