' Converts user-authentication records from the V611 data objects into their V67 counterparts.
' CreateCollection builds a fresh V67 collection, while MoveCollection writes converted entries
' into chosen existing slots of a V67 collection; both hand each record to ConvertItem.
' ConvertItem builds the user setting through ConvertAuthUserSetting, copies card data and
' counters, using ConvertTypeCounter and ConvertSizeCounter for each counter, then fills
' refer-licence data and the edit flag. The application option is passed down only to the
' conversion of the copy, print and print-send function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V611toV67.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts every source entry, whatever its edit flag, into a new V67 object and adds it
        ''' in source order, so the result has one entry per source entry. ConvertItem returns
        ''' Nothing for a Nothing entry, and that value is passed to Add as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As DataObjectV67.Device.UserAuth.CUserInfoCollection
            Dim Result As New DataObjectV67.Device.UserAuth.CUserInfoCollection
            For Each Item As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo In sourceList
                Result.Add(ConvertItem(Item, Nothing, oAppOption))
            Next
            Return Result
        End Function
        ''' <summary>
        ''' Reuses existing destination entries instead of appending, and returns how many source
        ''' entries were written. Example: six destination entries with flags Deleted, Modified,
        ''' Registered, Appended at indexes 2 to 5 and a start of 2 give slots 2 and 4. Given three
        ''' qualifying source entries, the first two overwrite entries 2 and 4, the third is
        ''' dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV67.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim Count As Integer
            ' Holds the destination indexes that may receive a converted entry. It grows one
            ' element at a time through ReDim Preserve and stays Nothing when no slot qualifies.
            Dim dblTargetIndex() As Integer = Nothing
            Count = 0

            Dim ConvertCount As Integer = 0

            With destList
                ' Nothing is moved unless at least one destination entry lies at or after
                ' intStartIndex. With 5 entries, a start of 4 scans index 4, while a start
                ' of 5 returns 0.
                If intStartIndex < .Count Then

                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Deleted or Registered become slots; any
                        ' other flag skips the index through Continue For.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve dblTargetIndex(Count)
                        dblTargetIndex(Count) = i
                        Count = Count + 1
                    Next
                    If Count > 0 Then
                        ' Each source entry flagged eUnknown, eNew or eModify takes the next free
                        ' slot in index order, until the free slots run out. Entries with other
                        ' flags are skipped and use no slot.
                        For Each li As DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.CUserInfo In sourceList
                            Select Case li.EditFlag
                                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    '変換処理に差は無い
                                    If ConvertCount >= Count Then Exit For
                                    ' Passing the existing destination entry makes ConvertItem
                                    ' fill it in place, so its return value is not needed here.
                                    ConvertItem(li, .Item(dblTargetIndex(ConvertCount)), oAppOption)
                                    ConvertCount = ConvertCount + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return ConvertCount
        End Function
        ''' <summary>
        ''' Fills dest when one is given, or else a new V67 object, and returns it. A Nothing source
        ''' returns Nothing before anything is touched. source.AuthUserSetting, including its
        ''' ReferLicence, is read without a check, so it must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV67.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV67.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CUserInfo

            With dest
                ' Replaces dest's user setting with a freshly built one, because Nothing is passed
                ' as its destination, and any setting already on dest is discarded. Every later
                ' write into AuthUserSetting must therefore come after this line, or it would be
                ' overwritten.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only the CardAuth method is carried over; for any other value
                        ' dest.UserAuthData keeps whatever it already held.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' The card data goes onto the setting built above rather than onto
                                ' UserAuthData.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If
                ' Counters are set only when the source has an AuthCounter.
                If source.AuthCounter IsNot Nothing Then
                    Dim dblCount As Integer
                    ' A new counter object and new lists are created, so counters dest held before
                    ' are dropped. Each counter is a new object made from the source one.
                    .AuthCounter = New DataObjectV67.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        dblCount = 0
                        .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt entry by entry in source order. For an empty source
                        ' list the range is 0 To -1, so the loop does not run and the list stays
                        ' empty.
                        For dblCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(dblCount), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For dblCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(dblCount), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For dblCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(dblCount), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For dblCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(dblCount), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, while the four type-counter
                        ' lists above go through ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For dblCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(dblCount), Nothing))
                        Next
                    End With
                End If

                Dim dblCount2 As Integer
                ' The refer-level values are copied from the source here, not inside
                ' ConvertAuthUserSetting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Refer groups are not read from the source: twenty entries numbered "1" to
                    ' "20" are appended to the group list of the setting built above.
                    For dblCount2 = 1 To 20
                        Dim oLicence As New DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oLicence.ReferGroupNo = dblCount2.ToString
                        .ReferGroupList.Add(oLicence)
                    Next
                End With
                ' The source edit flag is mapped by CCommon.GetEditFlag rather than assigned
                ' directly, because the V611 and V67 flag enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies field by field into dest, creating dest when it is Nothing, and returns it.
        ''' Because dest is ByRef, a caller that passes a variable gets the created object back.
        ''' source and each of its sub-objects are read without a Nothing check. Sub-objects of dest
        ''' such as TotalPrint are written into, not created here.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting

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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Only the copy, print and print-send limits go through the converter that
                    ' takes the application option; the scan and fax-send limits are copied
                    ' unchanged.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV611toV67forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV611toV67forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV611toV67forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With


                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' from the source field of the same name.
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
        ''' Copies the counter type and count, creating dest when it is Nothing. ConvertItem always
        ''' passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the size code and count in the same way, creating dest when it is Nothing; source
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
