' Converts user authentication records from the V40 device data model into the V74 model.
' CreateCollection builds a new V74 collection with one converted entry per source item, while
' MoveCollection writes source items into V74 entries that already exist and are flagged as
' appended or modified. Both paths go through ConvertItem, which hands settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' application option object is passed down only to decide how an enabled function flag becomes a
' colour or black-only value. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V40toV74.UserAuth
    Public Class CUser
#Region "Create Collection"
        ''' <summary>
        ''' Every source item is converted with a Nothing destination, so each entry in the returned
        ''' collection is a newly created V74 object, added in source order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            Dim source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function
#End Region
#Region "Move Collection"
        ''' <summary>
        ''' Pairs source items with existing destination slots in order and converts each source
        ''' item into its slot, returning how many pairs were converted. For example, with five
        ''' destination items, a start index of 2, and items 2 and 4 appended or modified, the slots
        ''' are {2, 4}. Source flags Registered, another value, Deleted and Registered then send the
        ''' first item to slot 2 and the third to slot 4. The fourth item stops the loop, and the
        ''' method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim currentItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
            ' Holds the destination indices of eligible slots in ascending order; it stays Nothing
            ' when no slot qualifies.
            Dim flagArray() As Integer = Nothing
            Dim flagIndex As Integer = 0
            ' Counts conversions and also serves as the position of the next free slot in
            ' flagArray.
            Dim isConverted As Integer = 0
            Dim index As Integer

            With destList
                ' Nothing is merged and 0 is returned when the start index is past the last index.
                If (intStartIndex <= ((.Count) - 1)) Then
                    ' Only items from intStartIndex onward are considered, so earlier destination
                    ' entries are never overwritten.
                    For index = intStartIndex To ((.Count) - 1)
                        Select Case (.Item(index).EditFlag)
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                '' Added,Updated Item
                                ReDim Preserve flagArray(flagIndex)
                                flagArray(flagIndex) = index
                                flagIndex = flagIndex + 1
                        End Select
                    Next
                    ' With no eligible slot, the source list is not walked and 0 is returned.
                    If (flagIndex > 0) Then
                        For Each currentItem In sourceList
                            Select Case currentItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The slot check runs only for a matching source item, so a
                                    ' non-matching item after the last slot is filled does not end
                                    ' the loop early.
                                    If isConverted >= flagIndex Then Exit For
                                    ' The existing destination object is updated in place, so the
                                    ' returned reference is not needed here.
                                    ConvertItem(currentItem, .Item(flagArray(isConverted)), oAppOption)
                                    isConverted = isConverted + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return isConverted
        End Function
#End Region
#Region "Convert Item"
        ''' <summary>
        ''' A Nothing source yields Nothing without touching dest. When dest is given, its fields
        ''' are overwritten in place; otherwise a new V74 object is created and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            End If
            With dest

#Region "AUTH USER SETTING"

                ' ConvertAuthUserSetting is given Nothing, so a new settings object always
                ' replaces whatever AuthUserSetting dest already held.
                If (Not source.AuthUserSetting Is Nothing) Then
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If (Not source.UserAuthData Is Nothing) Then
                    ' Writes into the UserAuthData object that the destination already holds; no
                    ' new one is created here.
                    With .UserAuthData
                        ' When the method is "BiometricAuth", nothing is copied: authentication
                        ' data, card type and CardAuthData all keep the destination's existing
                        ' values.
                        If (source.UserAuthData.DeviceAuthMethod = "BiometricAuth") Then
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is copied into the settings object that was just
                            ' assigned above, so this step must stay after the
                            ' ConvertAuthUserSetting call.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
#End Region
#Region "Auth Counter"
                If (Not source.AuthCounter Is Nothing) Then
                    ' A fresh counter object is created, so the counter lists are rebuilt from the
                    ' source rather than merged with any counts already in dest.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        Dim index As Integer
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'TotalCounterList
                        index = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source list must be non-null; an empty list gives zero iterations
                        ' and leaves an empty V74 collection. Every entry is a new V74 counter,
                        ' because Nothing is passed as the destination.
                        For index = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        'CopyCounterList
                        index = 0
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        'PrintCounterList
                        index = 0
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        'ScanFaxCounterList
                        index = 0
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        'TotalSizeCounterList
                        index = 0
                        ' Size counters use their own collection and converter, which copy a size
                        ' code instead of a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If
#End Region

                ' Reads through source.AuthUserSetting and writes through dest's settings, so both
                ' settings objects and their ReferLicence parts must exist at this point.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty groups numbered "1" through "20" to ReferGroupList. Each group
                    ' is created here with only ReferGroupNo set, so no source group data is
                    ' carried over.
                    For i As Integer = 1 To 20
                        referLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenceGroup.ReferGroupNo = CStr(i)
                        .ReferGroupList.Add(referLicenceGroup)
                    Next i
                End With

#Region "Others"
                ' The V40 edit flag is mapped to its V74 value by the shared helper, which lets
                ' MoveCollection's flag checks work on converted items.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V40toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
#End Region
            End With
            Return dest

        End Function
#End Region
#Region "Convert Auth User Setting"
        ''' <summary>
        ''' Copies the scalar fields and then fills the sub-objects that the destination already
        ''' holds: FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit.
        ''' Each matching source sub-object must be non-null. Because dest is ByRef, a caller that
        ''' passes a variable receives the newly created object through it.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            With dest

#Region "Auth User Setting"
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

                ' The track name has already been copied, so this tests the source value: for
                ' example, an empty or Nothing TrackName gives "Off", and any other text gives
                ' "On".
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

#End Region

#Region "Function Limit"
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five boolean flags below is mapped to a three-state string.
                    ' False gives "Off". True gives "All" when BulkFunctionConvertTrueIsColor is
                    ' set, or "BlackOnly" otherwise. For example, IsEnableCopy True with the
                    ' option False gives EnableCopy2 "BlackOnly". oAppOption is read only when a
                    ' flag is True, so it must be non-null in that case.
                    If (source.FunctionLimit.IsEnablePrint = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnablePrintSend = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If


                    ' Scan follows the same three-state mapping as print and print-send, while
                    ' Box, manual address input and scan-to-USB keep only their boolean copies
                    ' above.
                    If (source.FunctionLimit.IsEnableScan = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableCopy = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableFaxSend = True) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With
#End Region
#Region "Total Print Control"
                ' The total print limit and its on/off switch are copied unchanged, with no range
                ' check on the value.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
#End Region
#Region "Paper Save & Card Type "
#Region "BW Print"
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
#End Region
#Region "Color Print"
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
#End Region
#Region "Color Send"
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
#End Region
#End Region

#Region "Box Number Limit"
                ' Both the boolean and the value pairs of the box limit are copied as they are,
                ' with no reconciliation between them.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
#End Region

            End With

            Return dest

        End Function
#End Region
#Region "Convert Type Counter"
        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
        ''' ByRef, a caller that passes a variable receives the created object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region
#Region "Convert Size Counter"
        ''' <summary>
        ''' Copies the size code and count in the same way as ConvertTypeCounter, creating dest when
        ''' it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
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
