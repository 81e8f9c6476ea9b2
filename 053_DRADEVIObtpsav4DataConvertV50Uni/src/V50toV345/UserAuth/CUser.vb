' Converts user-authentication records from the V50 data model into the V345 model.
' CreateCollection builds a new destination list, and MoveCollection overwrites chosen entries of
' an existing destination list. Both run each user through ConvertItem. ConvertItem hands the
' settings block to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. All members are shared and keep no state between calls, so they can be
' called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.PrintDriverInfo
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV345.UserAuth
    Public Class CUser
        ''' <summary>
        ''' create collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' Each source user gets a fresh destination object because Nothing is passed as dest,
            ' and the list keeps the source order. A Nothing entry in sourceList makes ConvertItem
            ' return Nothing, and that Nothing is added as it is, so the output count always
            ' equals the input count.
            Dim tmpList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection
            tmpList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection
            For Each tmpItem As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                'call ConvertItem
                tmpList.Add(ConvertItem(tmpItem, Nothing, oAppOption))
            Next
            Return tmpList
        End Function

        ''' <summary>
        ''' move collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' intPos holds the destination indexes chosen as targets and intCount holds how many
            ' there are. intPosCount counts the targets actually filled and is the return value.
            Dim i As Integer
            Dim intCount As Integer
            Dim intPos() As Integer = Nothing
            intCount = 0
            Dim intPosCount As Integer = 0

            'Add Start 2009/10/13
            With destList
                ' With a start index past the last item, nothing is converted and 0 is
                ' returned. For example, with 5 items and a start of 5, no item is converted.
                If (intStartIndex <= (.Count - 1)) Then
                    'Modify Start 2010/01/20
                    'Error Process(Add)　not Use the Processing　in the Mobile Group Setting 
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Modified or Appended from the start
                        ' index onward become targets. For example, destination flags [Registered,
                        ' Modified, Appended] with a start of 0 give intPos = {1, 2} and intCount
                        ' = 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The array grows by one slot per hit, and Preserve keeps the
                                ' indexes already recorded.
                                ReDim Preserve intPos(intCount)
                                intPos(intCount) = i
                                intCount = intCount + 1
                            Case Else
                                '処理なし
                        End Select
                    Next
                    'Modify End 2010/01/20


                    If intCount > 0 Then
                        'Add End 2009/10/13
                        For Each tmpItem As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                            ' The loop stops once every collected slot has been filled, so any
                            ' further source users are ignored. If fewer source users qualify than
                            ' there are slots, the trailing slots stay untouched and the result is
                            ' smaller than intCount.
                            If intPosCount >= intCount Then Exit For
                            With tmpItem
                                Select Case .EditFlag
                                    ' The source side also accepts Registered, which the
                                    ' destination side does not. Source users with any other flag
                                    ' are skipped and use up no slot.
                                    Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended
                                        'call ConvertItem
                                        ConvertItem(tmpItem, destList.Item(intPos(intPosCount)), oAppOption)
                                        intPosCount = intPosCount + 1
                                End Select
                            End With
                        Next tmpItem
                    End If 'Add 2009/10/13
                End If 'Add 2009/10/13
            End With
            ' Returns how many destination entries were overwritten. For example, 2 target slots
            ' and 3 qualifying source users give 2.
            Return intPosCount
        End Function

        ''' <summary>
        ''' convert item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing and no destination object is created or changed.
            If source Is Nothing Then
                Return Nothing
            End If

            ' With no dest given, a new object is built. Otherwise the caller's object is
            ' overwritten field by field.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo
            End If

            ' AuthUserSetting is always rebuilt from scratch because Nothing is passed as dest, so
            ' any setting on an existing dest is dropped. Every later write to
            ' dest.AuthUserSetting goes into this new object and must come after this step, or it
            ' would be lost.
            With dest
                'Modify Start 2010/02/24
                'Convert Security
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                'Modify End 2010/02/24

                If (Not source.UserAuthData Is Nothing) Then
                    ' Card data is copied only when the method is exactly "CardAuth" and the card
                    ' type is one of the three listed strings. In every other case the destination
                    ' UserAuthData keeps its previous values.
                    With .UserAuthData
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare", "Hid"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    ' This must follow the ConvertAuthUserSetting call above,
                                    ' which would otherwise replace the object holding the copied
                                    ' card data.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End Select
                        End If
                    End With
                End If

                ' Counters and refer-licence settings are converted only when the source has an
                ' AuthCounter. Without one, dest.AuthCounter is left as it was.
                If (Not source.AuthCounter Is Nothing) Then

                    Dim intCount As Integer
                    ' A new counter object and new lists are created on each call, so converting
                    ' into an existing dest never appends to its old counters.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo

                        .UserType = source.AuthCounter.UserType

                        intCount = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is converted entry by entry in source order, each
                        ' entry into a new object. An empty source list gives an empty destination
                        ' list.
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With

                    ' The refer-level values go into the AuthUserSetting rebuilt above, and only
                    ' when the source has an AuthCounter.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim i As Integer
                        Dim destChil As DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' Twenty groups numbered "1" to "20" are appended with their other fields
                        ' at defaults. Source refer-group data is not read, so every converted
                        ' user receives the same twenty groups.
                        For i = 1 To 20
                            destChil = New DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            destChil.ReferGroupNo = i.ToString()
                            .ReferGroupList.Add(destChil)
                        Next
                    End With
                End If
                ' The edit flag is mapped by CCommon.GetEditFlag and, together with the
                ' counter-clear flag, is set whether or not the optional blocks above ran.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV345.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' convert AuthUserSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
                                ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller passing a variable receives the created object. source
            ' and its sub-objects are read without checks, so they must be present.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' Print limits and limit switches are copied unchanged. The IsPrint and IsSend
                ' values copied here are overridden further down.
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

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' The Boolean flags just copied for print, print-send, copy, scan and fax are
                    ' overridden by the string fields. Only "Off" gives False and any other value
                    ' gives True, so an EnablePrint2 of "On" yields True even when IsEnablePrint
                    ' was False. Box, manual address input and scan-to-USB keep their copied
                    ' Boolean values.
                    Dim oSource As DataObjectV50.Device.UserAuth.Parameter.CFunctionLimit = source.FunctionLimit

                    'Convert Enable Print2 To IsEnablePrint
                    If oSource.EnablePrint2 = "Off" Then dest.FunctionLimit.IsEnablePrint = False Else dest.FunctionLimit.IsEnablePrint = True

                    'Convert Enable PrintSend2 To IsEnablePrintSend
                    If oSource.EnablePrintSend2 = "Off" Then dest.FunctionLimit.IsEnablePrintSend = False Else dest.FunctionLimit.IsEnablePrintSend = True

                    'Convert EnableCopy2 To IsEnableCopy
                    If oSource.EnableCopy2 = "Off" Then dest.FunctionLimit.IsEnableCopy = False Else dest.FunctionLimit.IsEnableCopy = True

                    'Convert EnableScan2 To IsEnableScan
                    If oSource.EnableScan2 = "Off" Then dest.FunctionLimit.IsEnableScan = False Else dest.FunctionLimit.IsEnableScan = True

                    'Convert EnableFaxSend2 To IsEnableFaxSend
                    If oSource.EnableFaxSend2 = "Off" Then dest.FunctionLimit.IsEnableFaxSend = False Else dest.FunctionLimit.IsEnableFaxSend = True

                    'Add Start 2009/12/08
                    dest.ColorSend.IsSend = True
                    ' Together with the ColorSend line above, these force colour send, colour
                    ' print and black-and-white print on, whatever the source said.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                    'Add End 2009/12/08
                End With

                'NumberOfBox変換 Start 2009/10/10
                With .BoxNumberLimit
                    ' Both forms of the box-number limit, the Boolean/limit pair and the
                    ' LimitOn/LimitValue pair, are copied without translation.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit

                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                'NumberOfBox変換 End 2009/10/10

            End With

            ' The returned object is the same one now held in dest.
            Return dest

        End Function

        ''' <summary>
        ''' convert TypeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            ' Only the counter type and count are copied. A given dest is overwritten, and a
            ' Nothing dest is replaced with a new object that the caller's variable also receives.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' convert SizeCounter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, copying the size code and count for one
            ' paper-size counter.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
