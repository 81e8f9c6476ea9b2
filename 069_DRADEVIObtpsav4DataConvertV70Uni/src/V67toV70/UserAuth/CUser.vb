' Converts V67 user-authentication records into V70 ones, either by building a fresh V70
' collection or by writing into chosen slots of an existing one. CreateCollection and
' MoveCollection both hand each user to ConvertItem. ConvertItem calls ConvertAuthUserSetting for
' the settings block, and ConvertTypeCounter or ConvertSizeCounter for each counter entry. The
' IsMonochrome flag travels down to ConvertAuthUserSetting, where it changes the colour-related
' function limits, and oAppOption is passed along the same path. Each converter accepts a Nothing
' dest and then builds a new target object, so a caller can either supply an object to fill or
' take the returned one.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CUserv67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo
Imports CUsersv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfo
Imports CUserCollectionv67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection
Imports CUserCollectionv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.CUserInfoCollection

Namespace V67toV70.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions; no instance state is kept between calls.
    ''' </summary>
    Public Class CUser

#Region "ConvertCollection"
        ''' <summary>
        ''' Builds a new V70 collection with one converted entry per source entry, in source order,
        ''' each converted into a newly created target. A Nothing entry in sourceList becomes a
        ''' Nothing entry in the result, because ConvertItem returns Nothing for it. An empty source
        ''' gives an empty collection.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserCollectionv67, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserCollectionv70
            Dim destList As CUserCollectionv70 = New CUserCollectionv70()
            For Each item As CUserv67 In sourceList
                destList.Add(CUser.ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next item

            Return destList

        End Function
#End Region

#Region "Move Collection"
        ''' <summary>
        ''' Overwrites existing V70 entries instead of appending. Only slots at or after
        ''' intStartIndex whose EditFlag is Modified are targets, and they are filled in order with
        ''' source users flagged Registered, Appended or Modified. Returns how many slots were
        ''' written, which is never more than the number of target slots or the number of qualifying
        ''' source users.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CUserCollectionv67, ByRef destList As CUserCollectionv70, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim index As Integer = 0
            ' Holds the destList positions of the target slots and grows by one with ReDim
            ' Preserve for each match. It stays unallocated when no slot matches, which is why the
            ' fill loop runs only when counter is above zero.
            Dim ConvIndex As Integer()
            'Ponit 61000.5  V50=>V53
            Dim counter As Integer = 0
            Dim i As Integer = 0
            ' When intStartIndex is beyond the last index of destList, nothing is scanned and 0
            ' is returned.
            If intStartIndex <= destList.Count - 1 Then
                ''ŸZ‘’Î‰‚Ìƒf[ƒ^‚ðƒ„‚·‚©‚ðŽæ“¾
                For i = intStartIndex To destList.Count - 1
                    ' Example: with start 2 and Modified slots at 3 and 7, ConvIndex becomes {3,
                    ' 7} and counter becomes 2; with start 5, only slot 7 is collected.
                    Select Case destList(i).EditFlag
                        'Modify 110409
                        Case DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                            '' Modify 110409
                            ReDim Preserve ConvIndex(counter)
                            ConvIndex(counter) = i
                            counter += 1
                    End Select
                Next
                ' end
                'ŸZ‘’Î‰‚Ìƒf[ƒ^ƒ„ŸŠi”[
                'Modify 110409
                If counter > 0 Then
                    '' end
                    For Each item As CUserv67 In sourceList
                        ' Source users with any other edit flag are skipped and do not use up a
                        ' slot.
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The nth qualifying source entry goes into the nth flagged slot;
                                ' entries beyond the flagged slots are not written. Example:
                                ' slots found at 3 and 7 take the first and second qualifying
                                ' users.
                                If index >= counter Then Exit For
                                ' The slot's existing object is passed as dest, so ConvertItem
                                ' fills it instead of creating a new one, and the return value can
                                ' be ignored.
                                ConvertItem(item, destList(ConvIndex(index)), oAppOption, IsMonochrome)
                                index += 1

                        End Select
                    Next item
                    ' Modify 110409
                End If
                '' end
            End If

            ' index equals the number of slots written; it is zero when no slot or no source user
            ' qualified.
            Return index
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, creating it when it is
        ''' Nothing, and returns it. The AuthUserSetting and AuthCounter blocks are replaced with
        ''' new objects rather than updated in place. UserAuthData, by contrast, is written into the
        ''' object that dest already holds.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As CUserv67, ByVal dest As CUsersv70, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUsersv70

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUsersv70
            End If

            With dest
                ' Must run before the card and refer-licence steps below, because they write into
                ' this newly assigned setting; if it ran later, it would discard those values.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                ' Out of memory during job patch processing
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card fields are copied only for the exact method string CardAuth; for
                        ' any other method the target UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The card data is taken from the source settings block, not from
                            ' UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' End Sub
                If source.AuthCounter IsNot Nothing Then
                    ' Replaces any counter block dest had. Every source counter list below is read
                    ' without a Nothing check, so each one must exist.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim counterIndex As Integer = 0
                        'PrintCounter
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is rebuilt entry by entry in source order, with a fresh target
                        ' per entry; an empty source list gives an empty target list.
                        For counterIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(counterIndex), Nothing))
                        Next counterIndex

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For counterIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(counterIndex), Nothing))
                        Next counterIndex

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For counterIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(counterIndex), Nothing))
                        Next counterIndex


                        'ScanCounter
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For counterIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counterIndex), Nothing))
                        Next counterIndex

                        'UpdatedCounter
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For counterIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counterIndex), Nothing))
                        Next counterIndex

                    End With
                End If

                '' Out of memory during job patch processing
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Read without a Nothing check, so source.AuthUserSetting and its ReferLicence
                    ' must be present.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' End Sub

                ' Out of memory during job patch processing
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" to "20" with only the number set. Nothing
                    ' is read from the source groups, and the new groups go after any entries the
                    ' new setting's list already held.
                    For i As Integer = 1 To 20     'Add Group data from 1 to 20.
                        ' Add one record
                        Dim ReferGroup As New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(ReferGroup)
                    Next i
                End With
                ' End Sub

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the settings block field by field into dest, creating dest when it is Nothing;
        ''' because dest is ByRef, a variable passed by the caller is also set to the new object.
        ''' The nested groups on dest (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit,
        ''' BoxNumberLimit) are written into rather than created, so the target type must supply
        ''' them.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting()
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
                    ' When IsMonochrome is False, the three copy/print/print-send limits pass
                    ' through unchanged. When it is True, a BlackOnly limit becomes All. Example:
                    ' IsMonochrome True with EnableCopy2 BlackOnly gives All, while any other
                    ' value is copied as is.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'Change 3is
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send limits are copied unchanged whether or not the device is
                    ' monochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so every target list gets fresh entries.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, carrying a size code instead of a
        ''' counter type.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter.CSizeCounter()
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
