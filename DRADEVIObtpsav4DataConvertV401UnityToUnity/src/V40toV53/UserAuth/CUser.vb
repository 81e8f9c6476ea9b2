' Converts V40 user-authentication records into V53 ones, either as a new collection or by
' overwriting chosen entries of an existing V53 collection. Both collection methods route each
' item through ConvertItem. ConvertItem builds the user setting with ConvertAuthUserSetting,
' copies authentication and card data, and rebuilds the counter lists through ConvertTypeCounter
' and ConvertSizeCounter. It also fills in refer-licence defaults. The CAppOption passed down
' every call decides whether an enabled V40 function maps to full colour or black-only in V53. All
' members are shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV53.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Get new converted collection from source list
        ''' </summary>
        ''' <param name="sourceList">source collection</param>
        ''' <returns>new converted collection</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' Each item becomes a fresh object built with the same oAppOption, and a Nothing
            ' source item yields a Nothing entry.
            Dim oCollection As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            Dim oItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            For Each oItem In sourceList
                oCollection.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next

            Return oCollection
        End Function

        ''' <summary>
        ''' convert from list collection to existed
        ''' </summary>
        ''' <param name="sourceList">collection to convert</param>
        ''' <param name="destList">collection is converted to</param>
        ''' <param name="intStartIndex">start convert index in destList</param>
        ''' <returns>number of item has been converted successfully</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' Slots are dest items from intStartIndex onward flagged Appended or Modified. Sources
            ' flagged Appended, Modified or Deleted are eligible, so a deleted V40 user still
            ' takes and overwrites a slot. Pairing is strictly positional. Example: dest flags
            ' from index 0 are Registered, Appended, Modified, so the slots are {1, 2}. A Deleted
            ' source then an Appended source land in slots 1 and 2, and 2 is returned.
            Dim intIndex As Integer
            Dim intAddedItemLength As Integer = 0

            ' Holds the slot indexes in ascending order and grows by ReDim Preserve. It stays
            ' Nothing when no slot qualifies, and the intEditLength check below keeps it from
            ' being read then.
            Dim arrEditIndex() As Integer
            arrEditIndex = Nothing
            Dim intEditLength As Integer = 0
            Dim intEditIndex As Integer = 0
            With destList
                ' Find addnew items
                If intStartIndex < .Count Then
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arrEditIndex(intEditLength)
                                arrEditIndex(intEditLength) = intIndex
                                intEditLength += 1
                        End Select
                    Next

                    ' Update items
                    If intEditLength > 0 Then

                        Dim oItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
                        For Each oItem In sourceList
                            Select Case oItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Once every slot is used, remaining eligible sources are
                                    ' ignored, so the returned count never exceeds the number of
                                    ' slots.
                                    If intEditIndex >= intEditLength Then Exit For
                                    ' The result is discarded because the existing dest item is
                                    ' filled in place.
                                    ConvertItem(oItem, .Item(arrEditIndex(intEditIndex)), oAppOption)
                                    intEditIndex += 1

                            End Select
                        Next
                    End If
                End If
            End With
            Return intEditIndex
        End Function


        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            ' Fills dest, or a new V53 user when dest is Nothing, and returns it; a Nothing source
            ' returns Nothing. On a reused dest, AuthUserSetting and AuthCounter are replaced by
            ' new objects when the source has them. UserAuthData, by contrast, is written into the
            ' object dest already holds.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo
            End If

            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' A fresh setting is built every time, so whatever a reused dest's
                    ' AuthUserSetting held is dropped, including refer groups added earlier.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If Not source.UserAuthData Is Nothing Then
                    ' Inside this block a leading dot means UserAuthData, so the card-data line
                    ' has to name dest.AuthUserSetting explicitly.
                    With .UserAuthData
                        ' Biometric records are skipped as a whole: method, number, data, size and
                        ' card type are not copied. dest keeps the UserAuthData and CardAuthData
                        ' it already had.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Reads source.AuthUserSetting directly, so this line needs that
                            ' setting to be non-Nothing whenever UserAuthData is present.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one. Its five lists are rebuilt
                    ' entry by entry in source order, and an empty source list adds nothing.
                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If
                ' Refer-level values are read from source.AuthUserSetting directly, so reaching
                ' this point needs that setting to be non-Nothing.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim obj As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends 20 groups numbered "1" to "20" as strings, none taken from the
                    ' source. Because AuthUserSetting was rebuilt above, they go onto the fresh
                    ' setting rather than onto groups a reused dest already carried.
                    For intIndex As Integer = 1 To 20
                        obj = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        obj.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(obj)
                    Next
                End With

                ' The edit flag is mapped to the V53 enum through CCommon.GetEditFlag rather than
                ' assigned directly, since the two enums are separate types.
                .EditFlag = DataConvertV401.UnityToUnity.V40toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' convert authuser source to dest
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' Copies a V40 user setting into dest, creating it when dest is Nothing; because dest
            ' is ByRef, a caller's Nothing variable receives it. Flat fields are copied as is,
            ' while nested objects such as FunctionLimit and TotalPrint are filled in the
            ' instances dest already holds.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' Tested after the copy, so any non-empty source track name gives "On", and
                ' Nothing or an empty string gives "Off".
                If String.IsNullOrEmpty(.TrackName) = False Then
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
                    ' Box, manual address input and scan-to-USB are copied only as booleans; no
                    ' three-state V53 value is set for them.
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five function flags below becomes a three-state value. False
                    ' gives "Off"; True gives "All" when BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise. Example: IsEnableCopy True with the option False
                    ' gives EnableCopy2 "BlackOnly". oAppOption is read only when a flag is True.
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
                ' Print, colour-send and box limits are copied field for field with no mapping.
                ' CTrack's setting converter, by contrast, derives function modes from these print
                ' flags.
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
        ''' convert TypeCounter source to dest
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Plain copy of counter type and count, creating dest when it is Nothing, the same as
            ' the counter converter in CTrack.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' convert sizeCounter source to dest
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Plain copy of size code and count, creating dest when it is Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

    End Class
End Namespace
