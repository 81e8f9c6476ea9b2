' Converts V53 user entries into V34 ones, including their authentication settings, card data and
' usage counters. CreateCollection builds a new list and MoveCollection overwrites selected slots
' of an existing list, and both go through ConvertItem. ConvertItem calls ConvertAuthUserSetting
' first, then fills card data, counters and refer-licence data on top of the setting it produced.
' The application option decides how a "BlackOnly" function limit becomes a V34 boolean.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV34.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV34.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV34.Device.UserAuth.CUserInfoCollection
            ' Each source user becomes a new V34 object in list order; a Nothing entry becomes a
            ' Nothing item.
            For Each data As CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(data, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Fills dest slots flagged Appended or Modified, in index order, with source users flagged
        ''' Registered or Deleted, and returns how many were written. Example: dest flags [Appended,
        ''' Registered, Modified] with start 1 give the single slot 2. Source [Modified, Deleted,
        ''' Registered] then writes Deleted into slot 2, stops at Registered because no slot is
        ''' left, and returns 1.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim intCount As Integer = 0
            Dim intIndex As Integer = 0
            Dim intArray() As Integer = Nothing
            With destList
                ' The method runs only when intStartIndex is at most the last index of destList.
                ' Otherwise nothing is written and 0 is returned. Only slots from intStartIndex
                ' onward are considered.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The slot array grows by one element for each matching dest
                                ' entry.
                                ReDim Preserve intArray(intCount)
                                intArray(intCount) = i
                                intCount += 1
                            Case Else
                        End Select
                    Next
                    If intCount > 0 Then
                        For Each data As CUserInfo In sourceList
                            Select Case data.EditFlag
                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intIndex >= intCount Then Exit For
                                    ' The existing dest object is updated in place, so its
                                    ' position in the list does not change.
                                    CUser.ConvertItem(data, destList.Item(intArray(intIndex)), oAppOption)
                                    intIndex += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            Return intIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise dest is updated in place or created, and
        ''' that same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DataObjectV34.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV34.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is replaced first because the card data and refer-licence steps
                ' below write into the object it produces. Done earlier, their values would be
                ' lost when this line replaced it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other method,
                        ' dest's UserAuthData is left untouched, and CardAuthData on the new
                        ' setting is filled only in this case.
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
                ' The counter lists below are written only when source has an AuthCounter.
                ' Without one, dest keeps the AuthCounter it already had.
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter replaces any existing one, and each list below is filled in
                    ' source order.
                    .AuthCounter = New DataObjectV34.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLpCnt As Integer = 0

                        '******************************************************************************************************
                        'TotalCounter
                        '******************************************************************************************************
                        .TotalCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLpCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intLpCnt), Nothing))
                        Next

                        '******************************************************************************************************
                        'CopyCounter
                        '******************************************************************************************************
                        .CopyCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLpCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intLpCnt), Nothing))
                        Next

                        '******************************************************************************************************
                        'PrintCounter
                        '******************************************************************************************************
                        .PrintCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLpCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intLpCnt), Nothing))
                        Next

                        '******************************************************************************************************
                        'ScanFaxCounter
                        '******************************************************************************************************
                        .ScanFaxCounterList = New DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLpCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intLpCnt), Nothing))
                        Next

                        '******************************************************************************************************
                        'TotalSizeCounter
                        '******************************************************************************************************
                        .TotalSizeCounterList = New DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLpCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intLpCnt), Nothing))
                        Next
                    End With
                End If

                '----- ReferLevelの処理を追加 -----
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-level values go into the setting object created at the top of this
                    ' method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '----- ReferGroupListの処理を追加 -----
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim group As DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are appended with only their number set.
                    ' No group data from source is used, and the groups are added to whatever the
                    ' list already holds.
                    For i As Integer = 1 To 20
                        group = New DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        group.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(group)
                    Next i
                End With

                ' Any flag outside GetEditFlag's seven cases becomes the V34 enum's zero value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef and created when Nothing. After a one-to-one copy, the print, print-send,
        ''' copy, scan and fax booleans are recomputed from the V53 strings, and the print and send
        ''' flags are forced on.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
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

                '---------------------------------
                'TotalPrint
                '---------------------------------
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '---------------------------------
                'BwPrint
                '---------------------------------
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '---------------------------------
                'ColorPrint
                '---------------------------------
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '---------------------------------
                'ColorSend
                '---------------------------------
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '---------------------------------
                'FunctionLimit
                '---------------------------------
                With .FunctionLimit
                    ' Box, manual address input and scan to USB keep these copied values; the
                    ' other five are replaced below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    '*** BlackOnly意味を含んだ分岐処理追加 Start ************************************************
                    With source.FunctionLimit
                        ' Each string maps "All" to True, "BlackOnly" to the option's
                        ' BulkFunctionConvertBluckOnlyIsTrue, and anything else, including "Off"
                        ' or Nothing, to False. Example: EnableCopy2 "BlackOnly" with that option
                        ' False gives IsEnableCopy False.
                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        Else
                            If .EnablePrint2 = "All" Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        End If
                        If .EnablePrintSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        Else
                            If .EnablePrintSend2 = "All" Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        End If
                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        Else
                            If .EnableCopy2 = "All" Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        End If
                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        Else
                            If .EnableScan2 = "All" Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        End If
                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        Else
                            If .EnableFaxSend2 = "All" Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        End If
                    End With
                    ' These three flags are set to True for every user, whatever was copied above
                    ' or the function limit strings say. A "BlackOnly" user therefore still gets
                    ' ColorPrint.IsPrint True.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                    '*** BlackOnly意味を含んだ分岐処理追加 End **************************************************
                End With

                '---------------------------------
                'BoxNumberLimit
                '---------------------------------
                With .BoxNumberLimit
                    ' Box limits are copied unchanged, with no derivation from the function
                    ' limits.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' ConvertItem passes Nothing, so each call creates a new counter holding the type and the
        ''' count.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ConvertItem passes Nothing here too, so each size counter is a new object with the size
        ''' code and the count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
