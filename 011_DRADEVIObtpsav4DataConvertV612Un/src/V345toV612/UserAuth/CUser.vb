' Converts user-authentication records from the DataObjectV345 model into the DataObjectV612
' model, either into a new collection or by overwriting entries already in a destination
' collection. CreateCollection and MoveCollection both pass each record through ConvertItem.
' ConvertItem hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The class keeps no state: all data moves through
' parameters, and the CAppOption is passed down so that boolean function permissions can be turned
' into colour or black-only modes. MoveCollection pairs source and destination records by position
' after filtering both sides by their edit flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V345toV612.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345toV612.UserAuth
    Public Class CUser
        ''' <summary>
        ''' ユーザー情報データの変換（複数）
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As CUserInfoCollection
            Dim lstDest As New CUserInfoCollection

            Dim oSource As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo
            For Each oSource In sourceList
                ' Passing Nothing as the target makes ConvertItem build a fresh V612 object for
                ' every source record, so the result keeps the source order one to one. A Nothing
                ' element in the source is added as Nothing, and an empty source gives an empty
                ' collection.
                lstDest.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next

            Return lstDest
        End Function

        ''' <summary>
        ''' ユーザー情報データの変換（一括取得用）
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer, cnt As Integer
            Dim destIndex() As Integer = Nothing 'コピー先インデックス格納配列
            Dim sourceCnt As Integer = 0         'コピー元カウンタ

            cnt = 0
            'コピー先のインデックスを作成する
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' The two empty Case branches fall out of the Select and reach the append
                    ' below, while every other flag skips the element. DirectCast throws if an
                    ' element is not a V612 CUserInfo.
                    Select Case DirectCast(destList(i), CUserInfo).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one slot per match and stays Nothing when nothing
                    ' matches, which is why the second phase runs only when cnt > 0.
                    ReDim Preserve destIndex(cnt)
                    destIndex(cnt) = i

                    cnt = cnt + 1    'コピー先カウント更新
                Next
            End If

            '異なるバージョン情報を格納する（インデックス情報を使用する）
            If cnt > 0 Then
                Dim oItem As DataObjectV345.Device.UserAuth.CUserInfo
                ' Second phase: walk the source in order and use only records flagged Registered,
                ' Appended or Modified. The nth qualifying source record overwrites the
                ' destination at destIndex(n). Continuing the example, source flags [Appended,
                ' other, Modified, Registered] send source 0 to dest 2 and source 2 to dest 3, and
                ' then the loop exits.
                For Each oItem In sourceList
                    Select Case oItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Once every collected destination slot has been filled, the remaining
                            ' qualifying source records are left unconverted.
                            If sourceCnt >= cnt Then Exit For
                            ' The existing destination object is updated in place, so the return
                            ' value can be ignored. The element cannot be Nothing here because its
                            ' EditFlag was already read in the first phase.
                            Call ConvertItem(oItem, destList(destIndex(sourceCnt)), oAppOption)
                            sourceCnt = sourceCnt + 1
                    End Select
                Next
            End If

            ' The count of records actually converted equals the smaller of the qualifying source
            ' records and the eligible destination slots. It is 0 when either side has none.
            Return sourceCnt
        End Function

        ''' <summary>
        ''' ユーザー情報データの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV612.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing and leaves any supplied destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' CreateCollection always arrives here with Nothing, while MoveCollection supplies an
            ' existing object to overwrite.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a brand-new setting object.
                ' Any setting the destination already held, including its card data and referral
                ' licence lists, is therefore replaced rather than merged.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object the destination already holds; none is
                    ' created here.
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other method
                        ' string, the destination's UserAuthData keeps whatever it had, meaning
                        ' default values for a new object or the old values when overwriting.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' This has to follow the rebuild of AuthUserSetting above, otherwise
                            ' the replacement setting object would discard the copied card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A source counter replaces the destination's counter entirely. When the
                    ' source has none, the destination's existing counter is left as it was.
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    Dim i As Integer

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'トータル回数
                        i = 0
                        ' Each counter list starts empty, so no stale entries survive an
                        ' overwrite. Every element is converted into a new V612 counter in the
                        ' same order and count as the source list.
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.TotalCounterList.Item(i), Nothing _
                                ) _
                            )
                        Next

                        'コピー回数
                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.CopyCounterList.Item(i), Nothing _
                                ) _
                            )
                        Next

                        'プリント回数
                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.PrintCounterList.Item(i), Nothing _
                                ) _
                            )
                        Next

                        'スキャン回数
                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter( _
                                    source.AuthCounter.ScanFaxCounterList.Item(i), Nothing _
                                ) _
                            )
                        Next

                        'トータルサイズ回数
                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter( _
                                    source.AuthCounter.TotalSizeCounterList.Item(i), Nothing _
                                ) _
                            )
                        Next
                    End With
                End If

                ' This writes into the setting object rebuilt above and depends on that object
                ' already containing its ReferLicence and ReferLevelSetting children.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim oReferLicenceGroup As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Exactly 20 group entries numbered "1" to "20" are appended to the group
                    ' list. Only the numbers are filled in; nothing from the source's group
                    ' settings is copied.
                    For intLoop As Integer = 1 To 20
                        oReferLicenceGroup = New CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = intLoop.ToString
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With

                ' The two versions use separate enum types, so the flag is translated by
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller's Nothing variable also receives the new object.
        ''' ConvertItem passes a literal Nothing, so it relies only on the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' The sync mode is derived from the TrackName just copied: a name such as "Sales"
                ' gives "On", and Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then        'V3.4以降対応
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The boolean flags are copied unchanged. Only print, print-send, scan, copy and
                ' fax-send also get a three-state string counterpart below; the box, manual
                ' address and USB-scan flags do not.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five string modes follows one rule: False gives "Off", and True
                    ' gives "All" if BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly".
                    ' oAppOption is read only when a flag is True, so it is dereferenced only in
                    ' that case.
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

                ' The limit blocks are copied field by field into sub-objects that the new
                ' destination setting already contains.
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

                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied exactly as
                ' they stand.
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
        ''' カウンタ情報（出力種カウンタ）の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>ジェネリックじゃないデータで定義されていたので変換できるように変更</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem always passes Nothing, so every list entry becomes a separate new
            ' counter object and never shares one with the source.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' カウンタ情報（用紙サイズカウンタ）の変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>ジェネリックじゃないデータで定義されていたので変換できるように変更</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            ' Uses the same create-if-missing pattern as ConvertTypeCounter, copying only the size
            ' code and its count.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
