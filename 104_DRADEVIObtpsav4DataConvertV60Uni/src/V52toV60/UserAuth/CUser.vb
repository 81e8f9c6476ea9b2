' Converts V52 user-authentication records into V60 records. CreateCollection builds a new V60
' collection, while MoveCollection writes converted items into reusable slots of an existing V60
' collection; both send each item through ConvertItem. ConvertItem calls ConvertAuthUserSetting
' for the user settings and ConvertTypeCounter or ConvertSizeCounter for each counter entry.
' IsMonochrome is passed down to ConvertAuthUserSetting, where it changes how colour-mode function
' limits are mapped.
Imports DRADEVIO.BT.psa.V4.DataObjectV52.Device.UserAuth.Parameter
Imports DRADEVIO.BT.psa.V4.DataObjectV60.Device.UserAuth.Parameter

Namespace V52toV60.UserAuth
	Public Class CUser

        ''' <summary>
        ''' Converts each element of sourceList, in order, into a new V60 item. Passing Nothing as
        ''' dest makes ConvertItem allocate each one, and a Nothing element comes back as Nothing
        ''' before it is added.
        ''' </summary>
        Public Shared Function CreateCollection( _
    ByVal sourceList As V4.DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) _
    As v4.DataObjectV60.Device.UserAuth.CUserInfoCollection
            Dim tmpData As V4.DataObjectV60.Device.UserAuth.CUserInfoCollection = _
                New V4.DataObjectV60.Device.UserAuth.CUserInfoCollection
            Dim dataSrc As V4.DataObjectV52.Device.UserAuth.CUserInfo
            For Each dataSrc In sourceList
                tmpData.Add(ConvertItem(dataSrc, Nothing, oAppOption, IsMonochrome))
            Next
            Return tmpData
        End Function

        ''' <summary>
        ''' Overwrites existing V60 items instead of appending. From intStartIndex on, only
        ''' destination slots flagged Deleted or Registered are reused, and they are filled in order
        ''' by source items flagged Appended, Deleted or Registered. Returns how many source items
        ''' were written, which is at most the number of reusable slots. Example: slots 2..4 flagged
        ''' Registered, other and Deleted, with intStartIndex 2, give slots {2, 4}. Source flags
        ''' Appended, other, Registered and Deleted then fill slot 2 and slot 4 and stop, returning
        ''' 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
ByVal sourceList As V4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection, _
ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intAddList() As Integer = Nothing
            Dim intSourceIndex As Integer = 0
            Dim dataSrc As V4.DataObjectV52.Device.UserAuth.CUserInfo
            ' A start index past the end of destList skips all work and returns 0.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The slot index array grows by one element for each reusable slot
                            ' found, keeping earlier entries.
                            ReDim Preserve intAddList(intCount)
                            intAddList(intCount) = i
                            intCount += 1
                        Case Else
                            'No Operation
                    End Select
                Next
                If intCount > 0 Then
                    For Each dataSrc In sourceList
                        ' Stops once every reusable slot has been filled, so any further source
                        ' items are left unconverted.
                        If intSourceIndex >= intCount Then Exit For
                        Select Case dataSrc.EditFlag
                            Case V4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, V4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, V4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The existing destination item is passed as dest, so ConvertItem
                                ' updates it in place and its return value is not needed here.
                                ConvertItem(dataSrc, destList.Item(intAddList(intSourceIndex)), oAppOption, IsMonochrome)
                                intSourceIndex += 1
                            Case Else
                                'No Operation
                        End Select
                    Next
                End If
            End If
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Builds or updates one V60 user. The settings are rebuilt, card data and counters are
        ''' copied only when the source has them, and 20 refer groups are appended. With a
        ''' non-Nothing dest the same object is filled and returned. Because dest is ByVal, an
        ''' object created here reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV52.Device.UserAuth.CUserInfo, _
                                       ByVal dest As V4.DataObjectV60.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V4.DataObjectV60.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V4.DataObjectV60.Device.UserAuth.CUserInfo
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, so any
                ' AuthUserSetting that dest already held is replaced rather than merged.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other method the
                        ' destination's existing UserAuthData is left as it was. The card data on
                        ' the settings object is copied here as well, onto the settings that were
                        ' rebuilt above.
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

                ' Without a source counter, the destination keeps whatever AuthCounter it already
                ' had. With one, a new counter object replaces it and every list is rebuilt from
                ' scratch.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New V4.DataObjectV60.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        'Total Counter Count
                        .TotalCounterList = New V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each counter entry becomes a new V60 object, and the source order is
                        ' kept.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'Copy Counter Count
                        .CopyCounterList = New V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'Print Counter Count
                        .PrintCounterList = New V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFax Counter Count
                        .ScanFaxCounterList = New V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'Size Counter Count
                        .TotalSizeCounterList = New V4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If

                ' The refer level is copied after the settings rebuild, so it lands on the new
                ' AuthUserSetting object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim referGroupInfo As DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 groups numbered "1" through "20" as strings; apart from these
                    ' numbers, no group data comes from the source.
                    For index As Integer = 1 To 20
                        referGroupInfo = New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroupInfo.ReferGroupNo = index.ToString()
                        .ReferGroupList.Add(referGroupInfo)
                    Next
                End With

                ' The V52 edit flag is translated into the V60 enumeration by GetEditFlag rather
                ' than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V52 user settings field by field into dest, creating dest first when it is
        ''' Nothing. Because dest is ByRef, a newly created object is also handed back through the
        ''' argument.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
 ByRef dest As V4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New V4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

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
                .AccountStop = source.AccountStop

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

                'Function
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
                    ' On a colour device the three colour-mode limits are copied unchanged. On a
                    ' monochrome device a "BlackOnly" value becomes "All" and any other value is
                    ' copied. For example, EnableCopy2 "BlackOnly" with IsMonochrome True yields
                    ' "All".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send limits are copied unchanged whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'BoxNumberLimit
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
        ''' Copies the counter type and count into dest, allocating dest when it is Nothing.
        ''' ConvertItem passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
    ByVal source As V4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) _
    As V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by paper size code instead of
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
       ByRef dest As V4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As V4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
