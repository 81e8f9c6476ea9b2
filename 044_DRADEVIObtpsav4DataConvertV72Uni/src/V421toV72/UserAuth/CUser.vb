' Converts user-authentication records from the DataObjectV421 model into the DataObjectV72 model.
' CreateCollection builds a new destination list by sending every source item through ConvertItem,
' while MoveCollection overwrites chosen entries of an existing destination list in place.
' ConvertItem is the per-user hub: it delegates the settings block to ConvertAuthUserSetting and
' the counter lists to ConvertTypeCounter and ConvertSizeCounter, each of which allocates a fresh
' destination when given Nothing. The shared CAppOption only affects how the boolean function
' limits become the V72 string settings.
Option Strict On
Option Explicit On
Option Infer Off

Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V421toV72.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds the result in source order, one entry per source item, each converted into a
        ''' brand-new V72 object because Nothing is passed as the destination; an empty source gives
        ''' an empty list, and a Nothing item in the source is added as Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(
         ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection _
         , ByVal oAppOption As AppOption.CAppOption) As DataObjectV72.Device.UserAuth.CUserInfoCollection

            Dim destList As New DataObjectV72.Device.UserAuth.CUserInfoCollection()

            For Each ci As DataObjectV421.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(ci, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses destination slots instead of appending. It first records, from intStartIndex
        ''' onward, the indices of destination items flagged Appended, then fills those slots in
        ''' order with converted source items flagged Registered or Modified. The return value is
        ''' the number of slots overwritten. For example, with five destination items, intStartIndex
        ''' 2 and items 2 and 4 Appended, intList becomes {2, 4}; three Registered source items then
        ''' fill slots 2 and 4, the third is skipped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection _
         , ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection _
         , ByVal intStartIndex As Int32 _
         , ByVal oAppOption As AppOption.CAppOption) As Int32

            Dim intCount As Int32 = 0
            Dim counter As Int32 = 0
            Dim intList() As Int32 = Nothing
            Dim i As Int32
            With destList
                ' The block runs only when intStartIndex is at or before the last item. Otherwise
                ' nothing is written and 0 is returned.
                If (intStartIndex < .Count) Then
                    For i = intStartIndex To (.Count - 1)
                        Dim einfo As DataObjectV72.Device.Common.CEnumDefine.EEditFlag = .Item(i).EditFlag
                        Dim validEditFlag As Boolean = False
                        Select Case einfo
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended _
                             , DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                                validEditFlag = True
                        End Select
                        If (validEditFlag) Then
                            ' The array grows by one per match, so after the scan it holds exactly
                            ' intCount indices in ascending order.
                            ReDim Preserve intList(intCount)
                            intList(intCount) = i
                            intCount += 1
                        End If
                    Next
                    ' intList holds exactly intCount indices, and counter indexes it once per
                    ' matching source item. Once every slot is filled, the remaining matching
                    ' source items are not moved.
                    If (intCount > 0) Then
                        Dim userInfo2 As DataObjectV421.Device.UserAuth.CUserInfo
                        For Each userInfo2 In sourceList
                            Select Case userInfo2.EditFlag
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified


                                    If counter >= intCount Then Exit For
                                    ' The existing destination object is passed, so ConvertItem
                                    ' writes into it rather than creating one; its return value is
                                    ' not needed here.
                                    ConvertItem(userInfo2, .Item(intList(counter)), oAppOption)
                                    counter += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return counter
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when Nothing,
        ''' and returns the same object.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV421.Device.UserAuth.CUserInfo, dest As DataObjectV72.Device.UserAuth.CUserInfo, oAppOption As AppOption.CAppOption) As DataObjectV72.Device.UserAuth.CUserInfo

            If (source Is Nothing) Then Return Nothing

            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting allocate a new settings object, so
                ' any AuthUserSetting already on dest is replaced, not updated. Everything below
                ' that writes into dest.AuthUserSetting must therefore run after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only when the method string equals
                        ' "CardAuth" exactly; for any other method the destination's UserAuthData
                        ' fields are left as they were.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData goes onto the settings object created above, which only
                            ' works because that object was assigned first.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is always built, so counters on a reused destination
                    ' never survive; when the source has no AuthCounter, dest.AuthCounter is left
                    ' untouched.
                    .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter()

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim counter As Int32 = 0
                        Dim i As Int32

                        ' TOTAL
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each counter list is rebuilt from scratch and each element converted
                        ' into a new object, keeping the source order; the source lists are read
                        ' without a Nothing check.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ' COPY
                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ' PRINT
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ' SCAN_FAX
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TOTAL_SIZE
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counter), Nothing))
                        Next
                    End With
                End If

                With .AuthUserSetting.ReferLicence
                    With .ReferLevelSetting
                        ' Only the refer level is carried over from the source; the group list
                        ' below is not taken from the source at all.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    With .ReferGroupSetting
                        ' Twenty groups are appended, numbered with the strings "1" through "20",
                        ' whatever the source holds.
                        For g As Int32 = 1 To 20
                            Dim license As New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                            license.ReferGroupNo = g.ToString()
                            .ReferGroupList.Add(license)
                        Next
                    End With
                End With
                ' The V421 edit flag is mapped by CCommon.GetEditFlag rather than cast, since the
                ' two models use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the per-user settings block field by field. dest is ByRef, so a destination
        ''' created here is also visible in the caller's variable as well as returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
         ByVal source As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting _
         , ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting _
         , oAppOption As AppOption.CAppOption) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting()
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

                ' Derived from the just-copied TrackName: any non-empty name gives "On", while
                ' Nothing or an empty string gives "Off".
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
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' Each of the five string settings below follows the same rule: a False source
                    ' flag gives "Off", and a True flag gives "All" when
                    ' BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise. For
                    ' example, IsEnableCopy True with the option off yields EnableCopy2 =
                    ' "BlackOnly". Box, USB, mobile print, authentication device and web browser
                    ' have no such string counterpart and keep only their copied boolean.
                    If (source.FunctionLimit.IsEnablePrint) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableScan) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableCopy) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableFaxSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' The limit blocks are copied value for value; their sub-objects are assumed to
                ' exist on both sides, as none is checked for Nothing.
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
        ''' Copies the counter type and count into dest, allocating it when Nothing; the ByRef
        ''' parameter also hands a newly created object back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, carrying the paper size code instead of a counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
