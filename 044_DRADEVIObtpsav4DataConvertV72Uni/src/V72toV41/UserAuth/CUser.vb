' Converts user-authentication records from the V72 data objects into their V41 counterparts.
' CreateCollection builds a new V41 collection by converting every source item. MoveCollection
' instead writes converted items into existing destination entries that are flagged Modified or
' Deleted. Both go through ConvertItem, which builds the account settings with
' ConvertAuthUserSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. Edit flags are translated by CCommon.GetEditFlag, and the CAppOption passed
' down decides how "BlackOnly" function permissions map to the V41 boolean flags.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V72toV41.UserAuth
    ''' <summary>
    ''' V72⇒V41ユーザー認証変換クラス（変換元V72・変換後V41）
    ''' </summary>
	''' <remarks></remarks>
    Public Class CUser
        '--------------------------------------------------------------------------------------------------
        'binaly用のコレクションを作成する
        '--------------------------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                     ByVal oAppOption As CAppOption) As DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' The result holds one entry per source item, in source order; an empty source gives
            ' an empty collection.
            Dim obj As New DataObjectV41.Device.UserAuth.CUserInfoCollection
            For Each o As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V41 object for
                ' each item; a Nothing source item would be added to the collection as Nothing.
                obj.Add(ConvertItem(o, Nothing, oAppOption))
            Next
            Return obj
        End Function

        '--------------------------------------------------------------------------------------------------
        'データコレクション変換
        '--------------------------------------------------------------------------------------------------
        '--------------------------------------------------------------------------------------------------
        '既存の中から指定インデックス以降で追加・修正のあったもののみを変換
        '--------------------------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                                    ByVal oAppOption As CAppOption) As Integer
            ' Grows by one element per qualifying destination entry, so after the scan it holds
            ' exactly updateCount positions in ascending order.
            Dim updateIndexes() As Integer = Nothing
            Dim updateCount As Integer = 0
            ' Counts the source items already written into destination slots, and doubles as the
            ' return value.
            Dim sourceIndex As Integer = 0
            ' Nothing is done unless intStartIndex is at most the last index. Example: with Count 5,
            ' a start of 5 or more returns 0.
            If intStartIndex < destList.Count Then
                Dim destIndex As Integer
                With destList
                    ' Only entries from intStartIndex onward are scanned, so earlier entries are
                    ' never overwritten.
                    For destIndex = intStartIndex To .Count - 1
                        'Where条件で選択しDestIndexで変換するたNOを取得
                        Select Case .Item(destIndex).EditFlag
                            ' Entries flagged Modified or Deleted in the V41 enum become the slots
                            ' that receive converted data; entries with any other flag are
                            ' skipped.
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' ReDim Preserve keeps the positions already stored while adding
                                ' one element. Example: qualifying positions 2 and 4 give
                                ' updateIndexes {2, 4} and updateCount 2.
                                ReDim Preserve updateIndexes(updateCount)
                                updateIndexes.SetValue(destIndex, updateCount)
                                updateCount += 1
                        End Select
                    Next destIndex
                    '変換されたもののみを実施をする
                    If updateCount > 0 Then
                        ' Source items are paired with the collected positions by order: the n-th
                        ' qualifying source item overwrites the entry at the n-th collected
                        ' position. Once every collected position is filled, the remaining
                        ' qualifying items are not moved.
                        For Each obj As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                            ' The source filter uses the V72 enum, so only source items flagged
                            ' Registered or Modified are moved; other source items are passed over
                            ' without using up a slot.
                            Select Case obj.EditFlag
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' This guard keeps sourceIndex inside updateIndexes, whose
                                    ' last valid element is updateCount - 1.
                                    If sourceIndex >= updateCount Then Exit For
                                    ' The return value is ignored because ConvertItem fills the
                                    ' passed destination object in place, so the entry inside
                                    ' destList is updated directly. Example: slots {2, 4} and
                                    ' qualifying sources A, B, C put A into entry 2 and B into
                                    ' entry 4, and the method returns 2.
                                    ConvertItem(obj, .Item(updateIndexes(sourceIndex)), oAppOption)
                                    sourceIndex += 1
                            End Select
                        Next obj
                    End If
                End With
            End If
            ' Returns how many destination entries were overwritten; this is 0 when the start
            ' index is past the end or no entry qualified.
            Return sourceIndex
        End Function


#Region "ユーザー情報変換"

        '--------------------------------------------------------------------------------------------------
        '       1レコード変換(CUserInfo⇒CUserInfo)
        '         引数 ：CUserInfo 変換元データ
        '                     CUserInfo 変換先データ
        '         戻り値：CUserInfo 変換先データ
        '--------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                                ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo, _
                                                                ByVal oAppOption As CAppOption) As DataObjectV41.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing, and a supplied destination is then left untouched.
            If source Is Nothing Then Return Nothing
            ' A supplied destination is modified in place and also returned, which is what
            ' MoveCollection relies on.
            If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.CUserInfo
            With dest
                ' ConvertAuthUserSetting receives Nothing here, so it always creates a new
                ' settings object. That object replaces whatever settings an existing destination
                ' had, with no merging.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the "CardAuth" method, together with
                        ' CardAuthData on the new settings; for any other method the destination's
                        ' UserAuthData keeps its existing values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' When the source has no counter, an existing destination counter is left as it
                ' was; otherwise it is replaced by a newly built one.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV41.Device.UserAuth.Parameter.CAuthCounter
                    Dim destSource As DataObjectV41.Device.UserAuth.Parameter.CAuthCounter = .AuthCounter
                    With destSource
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        ' Each counter list is created empty and filled element by element in
                        ' source order, so every destination list ends with the same count as its
                        ' source list.
                        .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        ' Size counters use their own collection type and go through
                        ' ConvertSizeCounter instead of ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If

                ' This runs after the settings object was replaced at the top, so these values
                ' land in the new settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries numbered "1" through "20" as strings. No source
                    ' group settings are read, and each entry gets only its number.
                    For i As Integer = 1 To 20
                        Dim ReferGroup As New DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(ReferGroup)
                    Next
                End With
                ' The V72 edit flag is mapped to the V41 enum by GetEditFlag instead of being
                ' assigned directly, since the two enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV41.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

                Return dest
            End With


        End Function
        '----------------------------------------------------------------------------
        '   認証ユーザー設定変換
        '----------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                           ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByVal oAppOption As CAppOption) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a newly created object is also handed back through the caller's
            ' variable; ConvertItem passes Nothing and so always gets a new one.
            If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                ' These scalar fields, including the password, are copied unchanged.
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
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' The IsPrint values copied here and for ColorPrint are later overwritten with
                ' True, as is ColorSend.IsSend.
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .FunctionLimit
                    ' The print, scan, print-send, copy and fax-send flags copied here are
                    ' provisional; the string settings read below overwrite all five.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ' A "FaxOnly" manual-input setting becomes "Off", and any other value is
                    ' copied unchanged.
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    '黒Onlyは、AppOption.BulkFunctionConvertBluckOnlyIsTrue=Trueの場合のみオンにする
                    With source.FunctionLimit
                        ' Each of the five string settings maps the same way: "All" gives True,
                        ' "BlackOnly" gives True only when BulkFunctionConvertBluckOnlyIsTrue is
                        ' True, and any other value gives False. Example: EnablePrint2 =
                        ' "BlackOnly" with the option False leaves printing disabled even if
                        ' IsEnablePrint was copied as True.
                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        If .EnablePrintSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf .EnablePrintSend2 = "All" Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                        ' IsEnableBox and the USB, mobile print, web browser and
                        ' authentication-device flags have no string override and keep the values
                        ' copied above.
                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    End With

                    ' These are set to True regardless of the source, replacing the values copied
                    ' from ColorSend, ColorPrint and BwPrint earlier.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With

                ' All four box-limit fields are copied unchanged.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With


                Return dest
            End With
        End Function
        ''' <summary>
        ''' Copies counter type and count, creating dest when it is Nothing; since dest is ByRef, a
        ''' created object also reaches the caller's variable as well as the return value.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the size code and count in the same way, creating dest when it is Nothing and
        ''' returning it.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With


            Return dest
        End Function
#End Region
    End Class
End Namespace
