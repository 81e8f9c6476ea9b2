' Converts user authentication records from the V322 data model into the V612 model.
' CreateCollection builds a new V612 list, while MoveCollection writes into existing edited V612
' entries; both pass each record to ConvertItem. ConvertItem copies the user settings through
' ConvertAuthUserSetting, the authentication data directly, and the counters through
' ConvertTypeCounter and ConvertSizeCounter, then adds refer-group entries. The CAppOption passed
' down is read only in ConvertAuthUserSetting, where it decides how enabled functions map to
' colour modes.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV612.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Each source entry is converted into a new V612 object because Nothing is passed as the
        ''' target, so the result has the same count and order as the source. A null entry adds
        ''' Nothing, since ConvertItem returns Nothing for a null source.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV612.Device.UserAuth.CUserInfoCollection
            Dim ret As New DataObjectV612.Device.UserAuth.CUserInfoCollection
            For Each iSource As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                ret.Add(ConvertItem(iSource, Nothing, oAppOption))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Writes converted source records into edited target records from intStartIndex onward and
        ''' returns how many were written. When intStartIndex is past the last index (for
        ''' example 1 on a one-item list), nothing is converted and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            ' Holds the destination indices that may receive data, grown by one element for each
            ' match.
            Dim iDestindex() As Integer = Nothing
            Dim intProcessCount As Integer = 0
            Dim intMatchCount As Integer = 0
            Dim iSource As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

            'set seek key list 
            With destList
                ' When the start index is past the end, both loops are skipped and the function
                ' returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified become slots. Any
                        ' other flag reaches Continue For before its index is recorded.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve keeps the indices already stored. For example, with start
                        ' index 2 and destination flags Modified, Registered, Appended at indices
                        ' 2 to 4, the array becomes {2, 4} and intMatchCount ends at 2.
                        ReDim Preserve iDestindex(intMatchCount)
                        iDestindex(intMatchCount) = i
                        intMatchCount += 1
                    Next

                    ' Without at least one slot, the source list is not read at all.
                    If intMatchCount > 0 Then
                        For Each iSource In sourceList
                            ' Source entries with any other edit flag are skipped and use up no
                            ' slot.
                            Select Case iSource.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Writing stops once every slot is used, so the result is the
                                    ' smaller of the eligible source count and the slot count. For
                                    ' example, three eligible sources and two slots give two
                                    ' writes and a return of 2.
                                    If intProcessCount >= intMatchCount Then Exit For
                                    ' The nth eligible source is paired with the nth slot, in list
                                    ' order. ConvertItem updates that existing destination object
                                    ' in place, so its return value is not needed here.
                                    ConvertItem(iSource, .Item(iDestindex(intProcessCount)), oAppOption)
                                    intProcessCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of records written, which can be lower than intMatchCount.
            Return intProcessCount

        End Function

        ''' <summary>
        ''' A null source returns Nothing and leaves dest untouched. When dest is given, its fields
        ''' are updated on that same instance; otherwise a new V612 object is created and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV612.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CUserInfo
            End If

            With dest
                ' The destination's AuthUserSetting is replaced by a freshly converted object
                ' rather than merged, because Nothing is passed as the target.
                If source.AuthUserSetting IsNot Nothing Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' When the source method is "BiometricAuth", the destination keeps its
                        ' existing authentication data and card data unchanged.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card authentication data is copied here rather than in
                            ' ConvertAuthUserSetting, so it is carried over only for non-biometric
                            ' methods.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With

                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so counts already on dest
                    ' are discarded. Each list is rebuilt in source order.
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The loop runs to Count - 1, so an empty source list leaves an empty
                        ' target list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The refer level is written onto the AuthUserSetting object assigned above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oCard As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim i As Integer

                    ' Appends 20 groups numbered "1" through "20", with otherwise default values,
                    ' to whatever ReferGroupList already holds. No group data is read from the
                    ' source.
                    For i = 1 To 20
                        oCard = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oCard.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oCard)
                    Next i
                End With
                ' The V322 edit flag is mapped to its V612 value through CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies the scalar fields and the nested limit blocks one by one. Because dest is ByRef,
        ''' a newly created instance is also written back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' SynchronizedTrack is derived from TrackName: any non-empty name gives "On",
                ' while a null or empty name gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each boolean function flag becomes a three-state string. False gives "Off";
                    ' true gives "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                    ' otherwise. For example, IsEnablePrint true with the option false gives
                    ' EnablePrint2 "BlackOnly". The same mapping follows for print send, scan,
                    ' copy and fax send, while box, manual address input and scan to USB get only
                    ' their boolean copies above.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If

                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If

                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With


                ' Each limit block is copied field for field. Only IsSend is taken for ColorSend.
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
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when it is Nothing. Because
        ''' dest is ByRef, the new instance also reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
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
        ''' Copies the size code and count into dest, creating it when it is Nothing. Because dest
        ''' is ByRef, the new instance also reaches the caller.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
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
