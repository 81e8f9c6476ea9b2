' Converts user authentication records from the V65 data object model into the V72 model.
' CreateCollection builds a new V72 collection from a whole V65 collection. MoveCollection instead
' writes converted V65 records over chosen entries of an existing V72 collection. Both send each
' record through ConvertItem, which builds the user setting with ConvertAuthUserSetting and
' rebuilds every counter list element by element with ConvertTypeCounter and ConvertSizeCounter.
' IsMonochrome is passed down to ConvertAuthUserSetting, where it changes how the two-colour
' function limits are carried over. Every method is Shared and works only on its arguments, so no
' state is kept between calls.
Namespace V65toV72.UserAuth

    Public Class CUser
        ''' <summary>
        ''' G[|V`\zΝꊷ
        ''' </summary>
        ''' <param name="sourceList">RN[GX|Wbg</param>
        ''' <returns>Ro[[GX|Wbg</returns>
        ''' <remarks>R[GX|Wbg̏ōŌɈU</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            ' The result is always a new collection, so the caller's existing V72 data is never
            ' touched; an empty sourceList gives an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            For Each obj As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new V72 record, and records
                ' are added in source order. A Nothing entry in sourceList converts to Nothing and
                ' is still added, so the counts of both collections match.
                destList.Add(CUser.ConvertItem(obj, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' ݒ̒geۂɕϊif[^ړ
        ''' </summary>
        ''' <param name="sourceList">RN[GX|Wbg</param>
        ''' <param name="destList">R[GX|Wbg</param>
        ''' <returns>Ouf[^</returns>
        ''' <remarks>R[GX|Wbḡ̏ōŌɈU</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean _
                                              ) As Integer
            ' arrIndex starts as Nothing and gains one element per matching dest entry, so it
            ' holds the indexes to overwrite in ascending order. intCount is its length, and
            ' intOutCount counts the records written so far and becomes the return value.
            Dim arrIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim intOutCount As Integer = 0
            With destList
                ' Nothing is scanned unless intStartIndex is below Count; otherwise the result
                ' is 0.
                If intStartIndex < .Count Then
                    ' The scan runs from intStartIndex to the last entry, so entries before
                    ' intStartIndex can never be chosen as targets.
                    For index As Integer = intStartIndex To .Count - 1
                        ' Only dest entries flagged Appended or Registered become slots; entries
                        ' with any other flag are left exactly as they were.
                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve arrIndex(intCount)
                                arrIndex(intCount) = index
                                intCount = intCount + 1
                        End Select
                    Next
                    ' With no slot found, sourceList is not read at all and the method returns 0.
                    If intCount > 0 Then
                        For Each obj As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo In sourceList
                            Select Case obj.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Each qualifying source record overwrites the next collected
                                    ' slot in place, in order. Once every slot found is filled, the
                                    ' remaining records flagged No, Change or Delete are not moved.
                                    ' Source records flagged Add are skipped and take no slot.
                                    If intOutCount >= intCount Then Exit For
                                    ' The existing dest entry is filled in place rather than
                                    ' replaced, so its position in destList is kept. ConvertItem
                                    ' still gives that entry a new AuthUserSetting object and sets
                                    ' its EditFlag from the source record.
                                    ConvertItem(obj, .Item(arrIndex(intOutCount)), oAppOption, IsMonochrome)
                                    intOutCount = intOutCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: dest has 5 entries and intStartIndex is 2. Entries 2 to 4 are flagged
            ' Appended, Modified and Registered, so arrIndex is {2, 4}. If three source records
            ' qualify, the first two overwrite entries 2 and 4, the third ends the loop, and 2 is
            ' returned.
            Return intOutCount
        End Function

        ''' <summary>
        ''' R[hA҂̕ϊsB
        ''' </summary>
        ''' <param name="source">ϊ肱Ƃ҃R[h</param>
        ''' <param name="dest">lݒoRN[GX|Wbg</param>
        ''' <returns>ԂlɕϊꂽR[h</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing even when dest was given, and that dest is left
            ' unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A dest supplied by the caller is filled in place, which is how MoveCollection
            ' overwrites existing entries. Only a Nothing dest causes a new record.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest
                ' A new setting object is always built here, discarding any AuthUserSetting the
                ' dest already had. This must come before the card data copy below, because that
                ' copy stores CardAuthData on this new object.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                ' The Then branch is empty, so when the source has no UserAuthData,
                ' dest.UserAuthData keeps whatever it already held.
                If source.UserAuthData Is Nothing Then
                Else
                    With .UserAuthData
                        ' Only the "CardAuth" method is carried over. For any other value, nothing
                        ' in UserAuthData is copied and CardAuthData is not set.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' dest is named in full because the inner With points at UserAuthData;
                            ' the card data goes onto the setting built at the start of this
                            ' method.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no AuthCounter, this whole branch is skipped: dest keeps its
                ' old AuthCounter, the refer level is not copied and no refer groups are added.
                If source.AuthCounter Is Nothing Then
                Else
                    ' A new counter object replaces any existing one, so counters from an earlier
                    ' conversion are never merged with the source's.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intIndex As Integer = 0

                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        ' Each list is recreated empty and then filled with one new V72 counter
                        ' per source element, keeping the source order; an empty source list
                        ' leaves an empty list.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection

                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies SizeCode
                        ' instead of CounterType.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection

                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next
                    End With
                    ' This writes onto the setting object built at the start of this method, so it
                    ' survives only because nothing rebuilds AuthUserSetting afterwards.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim referLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' Appends twenty groups whose ReferGroupNo values are the strings "1" to
                        ' "20". Only the number is set, and the source's own refer groups are not
                        ' read.
                        For i As Integer = 1 To 20
                            referLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            referLicenceGroup.ReferGroupNo = i.ToString()
                            .ReferGroupList.Add(referLicenceGroup)
                        Next
                    End With
                End If
                ' The mapping from the V65 edit flag to the V72 edit flag is delegated entirely to
                ' CCommon.GetEditFlag.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V65toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' The same object the caller passed is returned when dest was given, so callers may
            ' ignore the return value in that case.
            Return dest

        End Function

        ''' <summary>
        ''' R[hײݒ̕ϊsB
        ''' </summary>
        ''' <param name="source">ϊ肱Ƃײݒ̓R[h</param>
        ''' <param name="dest">lݒoRN[GXׂ̂ߓ͂l</param>
        ''' <returns>ԂlɕϊꂽR[h</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                      ByVal IsMonochrome As Boolean _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller that passes a variable holding Nothing gets the new
            ' object in that variable. ConvertItem passes a literal Nothing and uses only the
            ' return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' source and its nested objects are read without any Nothing check, so the caller must
            ' supply a fully populated V65 setting.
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
                ' For TotalPrint only Limit and IsLimitOn are copied, while BwPrint and ColorPrint
                ' below also carry IsPrint.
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

                ' Only IsSend is taken from ColorSend; no other member of it is copied.
                .ColorSend.IsSend = source.ColorSend.IsSend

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

                    '2F P\2ĉ̏ꍇƁA2F\̐ݒƂȂ
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'RrƁAQF{PF\Ƃ⌇"BlackOnly"͗płȂׁA͂ŕϊA
                        'Prosystemłu2F"վر"w肵܂v鎖A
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

                    ' Scan and fax-send two-colour limits are copied verbatim whatever
                    ' IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
                ' independently, and no check is made that they agree.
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
        ''' ƕʃJE^[ݒbv̕ϊsB
        ''' </summary>
        ''' <param name="source">ϊ肱Ƃƃ[U[̊ƕʃJE^[ݒbv</param>
        ''' <param name="dest">lݒoQƂ̂ߓ͂l</param>
        ''' <returns>ԂlɕϊꂽƕʃJE^[ݒbv</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' As with the setting, a ByRef Nothing variable receives the new counter; ConvertItem
            ' passes Nothing and takes the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried; source must not be Nothing
                ' because it is read without a check.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ƕʃJE^[ݒbv̕ϊsB
        ''' </summary>
        ''' <param name="source">ϊ肱Ƃƃ[U[̊ƕʃJE^[ݒbv</param>
        ''' <param name="dest">lݒoQƂ̂ߓ͂l</param>
        ''' <returns>ԂlɕϊꂽƕʃJE^[ݒbv</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter: a Nothing dest gets a new V72 size counter, and
            ' a supplied dest is overwritten in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Only SizeCode and Count are copied, so any other member of a supplied dest keeps
                ' its earlier value.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
