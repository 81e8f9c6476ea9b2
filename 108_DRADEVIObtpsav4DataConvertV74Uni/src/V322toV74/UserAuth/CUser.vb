' Converts user-authentication data from the V322 data objects into the V74 objects, either as a
' new collection or by overwriting selected entries of an existing one. CreateCollection and
' MoveCollection both hand each source user to ConvertItem, which fills a CUserInfo and calls
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for its nested parts. The
' CAppOption passed down through every call is read only by ConvertAuthUserSetting, where it
' decides whether an enabled function becomes "All" or "BlackOnly". Edit flags are carried across
' so that later processing can tell appended, modified and deleted users apart.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V322toV74.UserAuth
Public Class CUser

#Region "Collection"

    ''' <summary>
    ''' Each source item is converted into a fresh object because Nothing is passed as the
    ''' destination, and list order is kept; an empty source gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As CUserInfoCollection
        Dim destList As New CUserInfoCollection
        For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Move to List element (from SourceList to DestinationList)
    ''' </summary>
    ''' <param name="sourceList">array info element source</param>
    ''' <param name="destList">array info element destination</param>
    ''' <param name="intStartIndex">Index start search element to move</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection, _
                                  ByRef destList As CUserInfoCollection, _
                                  ByVal intStartIndex As Integer, oAppOption As CAppOption) As Integer
        ' arrChange collects the destination indices of items flagged Modified and grows by one
        ' slot per hit, so it stays Nothing when no item qualifies.
        Dim arrChange As Integer() = Nothing
        Dim numOfChange As Integer = 0
        Dim index As Integer = 0
        Dim arrChangeIndex As Integer = 0
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                For index = intStartIndex To .Count - 1
                    Select Case .Item(index).EditFlag
                        Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrChange(numOfChange)
                            arrChange(numOfChange) = index
                            numOfChange += 1

                    End Select
                Next
                If numOfChange > 0 Then
                    ' Qualifying source items are paired with recorded slots in order: the k-th
                    ' Appended, Registered or Deleted source item overwrites the k-th Modified
                    ' destination item. Example: Modified items at indices 2 and 5 and source
                    ' flags Appended, Registered, Deleted give conversions into dest(2) and
                    ' dest(5), after which the third item ends the loop.
                    For Each sourceItem As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' Once every recorded slot has been filled, any remaining source
                                ' items are ignored.
                                If arrChangeIndex >= numOfChange Then Exit For
                                ' The return value is discarded because the existing destination
                                ' object is updated in place through the reference it receives.
                                ConvertItem(sourceItem, .Item(arrChange(arrChangeIndex)), oAppOption)
                                arrChangeIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns how many destination items were overwritten, which is 0 when the start index is
        ' past the end or no item is flagged Modified.
        Return arrChangeIndex
    End Function

#End Region

#Region "Single Convert"

    ''' <summary>
    ''' A Nothing source gives Nothing, and a Nothing destination is replaced by a new CUserInfo;
    ''' otherwise the given object is updated and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, oAppOption As CAppOption) As CUserInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest

            If Not source.AuthUserSetting Is Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, which
                ' replaces whatever setting the destination already held.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    Select Case source.UserAuthData.DeviceAuthMethod
                        ' Users whose method is "BiometricAuth" keep the destination's existing
                        ' auth data and card data unchanged.
                        Case "BiometricAuth"
                        Case Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is set on the setting object that was just created above,
                            ' after its other fields have been converted.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End Select
                End With
            End If

            If Not source.AuthCounter Is Nothing Then
                ' The counter and all five counter lists are rebuilt from scratch, so counters
                ' already on the destination are replaced rather than merged.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0


                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))

                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))

                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))

                    Next


                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))

                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))

                    Next

                End With
            End If

            ' The refer level is copied from the source even though the converter above does not
            ' handle ReferLicence.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                ' Twenty refer groups numbered "1" to "20" are appended on every call, whatever
                ' the source data contains.
                For i As Integer = 1 To 20
                    Dim oReFerLicenceGroup As New CUserReferLicenceGroup
                    oReFerLicenceGroup.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(oReFerLicenceGroup)
                Next

            End With

            ' The V322 edit flag is mapped to the V74 flag by CCommon.GetEditFlag.
            .EditFlag = V322toV74.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Because dest is ByRef, a caller's Nothing variable receives the new object; scalar fields
    ''' are copied one to one, and SynchronizedTrack and the "2" function settings are derived.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As CAppOption) As CAuthUserSetting

        If dest Is Nothing Then
            dest = New CAuthUserSetting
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
            ' SynchronizedTrack is derived from the track name: "On" when TrackName has text, and
            ' "Off" when it is Nothing or empty.
            If String.IsNullOrEmpty(.TrackName) = False Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If
            'function limit
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' Each of the five boolean function limits maps to a three-state value. False
                ' gives "Off", and True gives "All" when BulkFunctionConvertTrueIsColor is set or
                ' "BlackOnly" otherwise. Example: IsEnableCopy True with the option False yields
                ' EnableCopy2 "BlackOnly". Box, manual address input and scan-to-USB have no such
                ' counterpart.
                If source.FunctionLimit.IsEnablePrint = True Then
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

            'total limit
            With .TotalPrint
                ' The total, black and colour print limits are copied field by field with no range
                ' adjustment.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'Black print
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit

            End With

            'Color print
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'Color send
            .ColorSend.IsSend = source.ColorSend.IsSend

            'Private box 
            With .BoxNumberLimit
                ' All four box-limit fields are copied as they are, including the separate LimitOn
                ' and LimitValue pair.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count; a Nothing destination variable is replaced by a new
    ''' counter through ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        If dest Is Nothing Then dest = New CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count in the same way, creating the destination when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        If dest Is Nothing Then dest = New CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

#End Region

End Class
End Namespace
