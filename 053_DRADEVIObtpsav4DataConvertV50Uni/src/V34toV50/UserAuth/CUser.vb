' Converts user-authentication records from the V34 data objects into their V50 counterparts.
' CreateCollection builds a fresh V50 list from every source item, while MoveCollection writes
' source items over existing V50 items that are flagged as appended or modified. Both go through
' ConvertItem, which fills one V50 user, passes the nested setting to ConvertAuthUserSetting and
' passes each counter to ConvertTypeCounter or ConvertSizeCounter. The application option is
' carried down only to decide how enabled functions become the "All", "BlackOnly" or "Off"
' strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine

Namespace V34toV50.UserAuth
Public Class CUser

    ''' <summary>
    ''' Returns a new V50 collection holding one converted item per source item, in source order; an
    ''' empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal [sourceList] As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                            ByVal [oAppOption] As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

        Dim objDeskList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        Dim objDeskInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo

        For Each objDeskInfo In sourceList
            ' Nothing as the destination makes ConvertItem create a fresh V50 user; a Nothing
            ' source item makes ConvertItem return Nothing, and that result is still passed to
            ' Add.
            objDeskList.Add(ConvertItem(objDeskInfo, Nothing, oAppOption))
        Next

        Return objDeskList

    End Function


    ''' <summary>
    ''' Overwrites existing destination items in place rather than adding new ones, and returns how
    ''' many source items were written, which is 0 when no slot qualifies.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal [sourceList] As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                   ByRef [destList] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                   ByVal [intStartIndex] As Integer, _
                                    ByVal [oAppOption] As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim intCnt As Integer
        Dim intCnt2 As Integer
        ' intIndexList collects destination indexes that may be overwritten, intIndexUB counts
        ' them, and intSourceCnt counts source items already written into them.
        Dim intIndexList() As Integer = Nothing
        Dim intIndexUB As Integer = 0
        Dim intSourceCnt As Integer = 0

        With destList
            ' Nothing is moved unless at least one destination item lies from intStartIndex on.
            ' With Count 5, a start of 4 scans item 4, but a start of 5 does nothing.
            If intStartIndex <= .Count - 1 Then
                For intCnt = intStartIndex To .Count - 1

                    ' Destination flags are tested against the V50 enum, spelled out in full,
                    ' while the source loop below uses the imported V34 enum.
                    Select Case .Item(intCnt).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one per match; for destination flags Registered,
                            ' Appended, Registered, Modified with a start of 0 it ends as {1, 3}
                            ' with intIndexUB 2.
                            ReDim Preserve intIndexList(intIndexUB)
                            intIndexList(intIndexUB) = intCnt
                            intIndexUB += 1

                        Case Else
                            '処理なし

                    End Select

                Next

                If intIndexUB > 0 Then

                    ' The nth source item flagged None, Insert or Update overwrites the nth
                    ' collected slot. Such source items past the last collected slot are left
                    ' out.
                    For Each objDeskInfo As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList

                        ' Items with any other flag are skipped and use up no slot, so for source
                        ' flags Modified, other, Appended the first goes to slot 0 and the third
                        ' to slot 1.
                        Select Case objDeskInfo.EditFlag
                            Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified

                                ' Stopping here keeps intSourceCnt from indexing past the
                                ' collected slots.
                                If intSourceCnt >= intIndexUB Then Exit For
                                ' The returned reference is ignored because ConvertItem fills the
                                ' passed destination object itself.
                                ConvertItem(objDeskInfo, .Item(intIndexList(intSourceCnt)), oAppOption)
                                intSourceCnt += 1

                            Case Else
                                '処理なし

                        End Select

                    Next

                End If

            End If
        End With

        ' Equals the number of destination slots overwritten, never more than intIndexUB.
        Return intSourceCnt

    End Function


    ''' <summary>
    ''' Fills dest from source, creating dest when Nothing is passed, and returns the object that
    ''' was filled.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, _
                                       ByVal [dest] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                       ByVal [oAppOption] As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo

        ' A Nothing source returns Nothing without creating or touching any destination.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        End If

        With dest

            If source.AuthUserSetting IsNot Nothing Then
                ' A freshly built V50 setting always replaces the destination's existing one, so
                ' an overwritten item keeps none of its old setting values.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' For any method other than "BiometricAuth" the method, number, size, data,
                    ' card type and card data are copied; for "BiometricAuth" the destination's
                    ' existing values are left as they are.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' カード認証情報登録データのコピー
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is built each time, so counters are replaced rather than
                ' merged with those of an existing destination.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer = 0

                    ' 合計枚数カウンタコレクション
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is rebuilt element by element in source order, creating a new V50
                    ' counter for each entry.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    ' コピー枚数カウンタコレクション
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    ' プリント枚数カウンタコレクション
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    ' Scan/Fax枚数カウンタコレクション
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' 合計出力サイズコレクション
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters follow the same pattern through ConvertSizeCounter.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ''★参照レベル
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer-level switch and value are copied from the source setting into the
                ' setting that ConvertAuthUserSetting built.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ''★20組
            Dim objReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
            Dim intReferGroupNo As Integer
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends 20 groups whose ReferGroupNo is the string "1" through "20"; only the
                ' number is set, and nothing is taken from the source.
                For intReferGroupNo = 1 To 20
                    objReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objReferLicenceGroup.ReferGroupNo = intReferGroupNo.ToString
                    .ReferGroupList.Add(objReferLicenceGroup)
                Next
            End With

            ' The V34 flag is translated into the V50 enum through the common helper, so callers
            ' such as MoveCollection see V50 flag values afterwards.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V34toV50.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' ユーザー認証設定
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
                  ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                  ByRef [dest] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                  ByVal [oAppOption] As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new object in
        ' that variable as well as in the return value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
            .IconID = source.IconID
            'トラック名称が入力があれば「On」、なければ「Off」の設定
            If String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "Off"
            Else
                .SynchronizedTrack = "On"
            End If

            ' Box, manual address input and scan to USB are copied only as booleans; the other
            ' five functions also get a string form below.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Print
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' PrintDL
                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax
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

            ' Limits and their on/off switches are copied unchanged, with no range check or
            ' conversion.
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

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                ' The box limit is held in two forms, a boolean with Limit and a LimitOn with
                ' LimitValue, and both are copied.
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies counter type and count into dest, creating dest when Nothing; ConvertItem always
    ''' passes Nothing, so each call yields a new V50 counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
                                        ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                        ByRef [dest] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies size code and count the same way, creating dest when Nothing is passed.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
                                        ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                        ByRef [dest] As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
