' Converts user authentication records from the V51 data objects into V74 data objects.
' CreateCollection builds a new V74 collection with one converted item per source item, while
' MoveCollection writes converted items into existing destination entries whose flag is Deleted or
' Registered. Both go through ConvertItem, which hands the settings block to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' IsMonochrome flag is passed down this chain and only changes how the copy, print and print-send
' colour limits are carried over.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V51toV74.Common
Imports V51Auth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports V74Auth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V51Common = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports V74Common = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Namespace V51toV74.UserAuth
    Public Class CUser
#Region "UserInfo"

        ''' <summary>
        ''' Converts every source item in order into a fresh V74 item, so the result has the same
        ''' count and order as sourceList. A Nothing element makes ConvertItem return Nothing, and
        ''' that value is still passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V51Auth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V74Auth.CUserInfoCollection
            Dim destList As New V74Auth.CUserInfoCollection
            Dim sourceElement As V51Auth.CUserInfo

            For Each sourceElement In sourceList
                destList.Add(ConvertItem(sourceElement, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses destination slots instead of appending, and returns how many source items were
        ''' written. For example, with destination flags [other, Deleted, Registered, Deleted] and
        ''' intStartIndex 1, slots 1, 2 and 3 are recorded; with five qualifying source items, the
        ''' first three overwrite those slots in place and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V51Auth.CUserInfoCollection, ByRef destList As V74Auth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim sourceElement As V51Auth.CUserInfo
            Dim array() As Integer = Nothing
            Dim flagDeletedCount As Integer = 0
            Dim hitCount As Integer = 0
            Dim i As Integer

            ' This local refers to the same collection as destList, so ConvertItem changes the
            ' caller's existing items in place and the ByRef variable itself is never reassigned.
            Dim workDestList As V74Auth.CUserInfoCollection = destList

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= workDestList.Count - 1 Then
                For i = intStartIndex To workDestList.Count - 1
                    Select Case workDestList(i).EditFlag
                        Case V74Common.CEnumDefine.EEditFlag.Deleted, V74Common.CEnumDefine.EEditFlag.Registered
                            ' The index array grows by one element for each matching slot, so it
                            ' holds exactly flagDeletedCount entries in ascending index order.
                            ReDim Preserve array(flagDeletedCount)
                            array(flagDeletedCount) = i
                            flagDeletedCount += 1
                    End Select
                Next

                ' When no slot from intStartIndex onward is Deleted or Registered, no source item
                ' is converted and 0 is returned.
                If flagDeletedCount > 0 Then
                    ' Source items flagged NoEdit, Edit or Converted fill the recorded slots in
                    ' turn. Other source flags are skipped and use no slot. Qualifying items
                    ' beyond the last slot are not converted.
                    For Each sourceElement In sourceList
                        Select Case sourceElement.EditFlag
                            Case V51Common.CEnumDefine.EEditFlag.Registered, V51Common.CEnumDefine.EEditFlag.Modified, V51Common.CEnumDefine.EEditFlag.Registered
                                ' This check comes before the conversion, so hitCount can never
                                ' index past the last recorded slot.
                                If hitCount >= flagDeletedCount Then Exit For
                                ' The existing destination item is passed in and filled in place,
                                ' so its return value is not needed here.
                                ConvertItem(sourceElement, workDestList(array(hitCount)), oAppOption, IsMonochrome)
                                hitCount += 1

                        End Select
                    Next
                End If
            End If

            ' Only the local reference is cleared; the items already written stay in the caller's
            ' collection.
            workDestList = Nothing

            Return hitCount
        End Function

        ''' <summary>
        ''' Fills dest when one is given and otherwise creates one, then returns it. A Nothing
        ''' source returns Nothing before dest is touched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V51Auth.CUserInfo, ByVal dest As V74Auth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V74Auth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V74Auth.CUserInfo
            With dest
                ' ConvertAuthUserSetting is called with Nothing, so dest always receives a newly
                ' built settings object that replaces any it already had.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If source.UserAuthData IsNot Nothing Then
                    ' This block writes into the UserAuthData object dest already holds and does
                    ' not create a new one.
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other method,
                        ' dest's UserAuthData is left exactly as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data is copied onto the settings object that
                            ' ConvertAuthUserSetting has just built.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so each list below starts
                    ' empty and gets one freshly converted entry per source entry, in source
                    ' order. When the source has no counter, dest keeps whatever counter it had.
                    .AuthCounter = New V74Auth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0

                        .TotalCounterList = New V74Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1 Step 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New V74Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1 Step 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New V74Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1 Step 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V74Auth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 Step 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New V74Auth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 Step 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' This reads source.AuthUserSetting.ReferLicence without a null check, unlike
                ' UserAuthData and AuthCounter above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim itemCount As Integer
                    ' Adds twenty groups numbered "1" through "20" as strings to the settings
                    ' object built above. The source's own group settings are not read.
                    For itemCount = 1 To 20
                        Dim item As New V74Auth.Parameter.CUserReferLicenceGroup
                        item.ReferGroupNo = itemCount.ToString
                        .ReferGroupList.Add(item)
                    Next

                End With
                ' The V51 flag is mapped to the V74 enum through CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies each settings field and nested limit block from source into dest, creating dest
        ''' when it is Nothing. Because dest is ByRef, a caller's Nothing variable is set to the new
        ''' object. Source and its nested blocks are read without null checks.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V51Auth.Parameter.CAuthUserSetting, ByRef dest As V74Auth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V74Auth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New V74Auth.Parameter.CAuthUserSetting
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

                ' SynchronizedTrack is derived, not copied: a non-empty TrackName gives "On", and
                ' Nothing or "" gives "Off".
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
                    ' On a monochrome device, "BlackOnly" becomes "All" for copy, print and print
                    ' send; any other value passes through unchanged. For example, an EnableCopy2
                    ' of "BlackOnly" is stored as "All" when IsMonochrome is True and as
                    ' "BlackOnly" when it is False.
                    If Not IsMonochrome Then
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
                    ' Scan and fax-send limits are copied as they are, whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing;
        ''' ConvertItem always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V51Auth.Parameter.CTypeCounter, ByRef dest As V74Auth.Parameter.CTypeCounter) As V74Auth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V74Auth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but keys the count by SizeCode; ConvertItem always passes
        ''' Nothing here as well, so each call returns a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V51Auth.Parameter.CSizeCounter, ByRef dest As V74Auth.Parameter.CSizeCounter) As V74Auth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V74Auth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
