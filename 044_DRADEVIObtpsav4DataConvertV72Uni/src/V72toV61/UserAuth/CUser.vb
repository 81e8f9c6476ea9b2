' Converts V72 user-authentication records into their V61 equivalents. CreateCollection builds a
' new V61 list item by item, and MoveCollection writes V72 items into existing V61 entries. Both
' go through ConvertItem. ConvertItem builds a fresh AuthUserSetting with ConvertAuthUserSetting
' and rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter. The application
' option is used only by ConvertAuthUserSetting, which passes it to the print function-limit
' mapping. The edit-flag mapping comes from the imported CCommon helpers.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV61.Common.CCommon

Namespace V72toV61.UserAuth
    ''' <summary>
    ''' Class Comment of CUser
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Convert CollectionFunction of From Class V72 To Class V61
        ''' </summary>
        ''' <param name="sourceList">List Source</param>
        ''' <returns>List Dest</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection
            '
            Dim temp As DataObjectV72.Device.UserAuth.CUserInfo
            ' A new V61 collection is built on each call, and entries keep the source's order.
            Dim DestList As New DataObjectV61.Device.UserAuth.CUserInfoCollection()
            For Each temp In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V61 object. A
                ' Nothing source item yields Nothing, and that Nothing is still added, so the
                ' result always has as many entries as the source.
                DestList.Add(CUser.ConvertItem(temp, Nothing, oAppOption))
            Next

            Return DestList
        End Function

        ''' <summary>
        ''' Convert MoveCollection of From Class V72 To Class V61
        ''' </summary>
        ''' <param name="sourceList">source list</param>
        ''' <param name="destList">dest list</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <param name="oAppOption">Condition Appoption</param>
        ''' <returns>Count of converted items</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As Integer
            '
            Dim tempV72 As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            ' Holds the positions in destList of entries that may be overwritten. It grows by one
            ' slot per match through ReDim Preserve.
            Dim UpdateList() As Integer = Nothing
            Dim num As Integer = 0
            Dim j As Integer = 0
            Dim i As Integer
            '
            If intStartIndex <= destList.Count - 1 Then
                ' Only entries from intStartIndex to the end of destList are checked. A start
                ' index past the last entry skips all the work and returns 0.
                For i = intStartIndex To destList.Count - 1
                    ' An entry becomes a target only when its EditFlag is Modified. Entries with
                    ' any other flag are left untouched.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve to index num grows the array to num+1 elements and
                            ' keeps the indices already stored.
                            ReDim Preserve UpdateList(num)
                            UpdateList(num) = i
                            num += 1
                        Case Else
                    End Select
                Next
                ' With no target slots found, the source list is not read at all and the result is
                ' 0.
                If num > 0 Then
                    ' The j-th qualifying source item (Appended, Modified or Registered) is paired
                    ' with the j-th collected destination slot, in list order. Source items with
                    ' any other flag are skipped and do not use up a slot.
                    For Each tempV72 In sourceList
                        Select Case tempV72.EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                '
                                If j >= num Then
                                    ' Stops once every collected slot is filled, so extra
                                    ' qualifying source items are dropped. For example, if
                                    ' destList has 5 entries, the start index is 2, and entries 2
                                    ' and 4 are Modified, then UpdateList is {2, 4}. With three
                                    ' qualifying source items, the first two are written into
                                    ' entries 2 and 4 and the third is ignored.
                                    Exit For
                                End If
                                ' The destination is passed as an existing object, so ConvertItem
                                ' fills it in place and the return value is not needed. The
                                ' entry's AuthUserSetting is still replaced by a new object.
                                CUser.ConvertItem(tempV72, destList.Item(UpdateList(j)), oAppOption)
                                j += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If
            ' Returns the number of entries actually overwritten, which is at most the number of
            ' Modified slots and can be 0.
            Return j
        End Function

        ''' <summary>
        ''' Convert Item of From Class V72 To Class V61
        ''' </summary>
        ''' <param name="source">Item Source</param>
        ''' <param name="dest">Item Dest</param>
        ''' <returns>Item Dest</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo, _
                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo

            ' A Nothing source maps to Nothing, and no destination is created or changed.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' Creating a destination here lets the same method serve both building a new list and
            ' updating an existing entry.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' ConvertAuthUserSetting gets Nothing as its destination, so it always returns a
                ' new setting object that replaces whatever dest held. Values written into the old
                ' setting are discarded.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' The authentication data is written into dest's existing UserAuthData object
                ' rather than a new one. If the source has no authentication data, the
                ' destination's data is left as it was.
                If Not (source.UserAuthData Is Nothing) Then
                    With dest.UserAuthData
                        ' Fields are copied only when the method string equals "CardAuth". For any
                        ' other method nothing is copied, including CardAuthData, so the
                        ' destination keeps its previous values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is set on the setting object created above, and only in
                            ' the card case, so it is not part of the general setting conversion.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' Without a source counter, dest.AuthCounter is not replaced, so an updated entry
                ' keeps its old counters. When a source counter is present, a new counter object
                ' replaces any existing one.
                If Not (source.AuthCounter Is Nothing) Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Each counter list below is rebuilt as a new collection with converted
                        ' copies of every source element, in the same order. Every source list
                        ' must be non-null, because its Count is read without a check.
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' --- 2013.02.15 Valid Panel Disp V61 -------------------------- //
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-level settings are copied onto the new setting object created
                    ' earlier in this method, not onto any setting dest had before.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries numbered "1" to "20" are added on each call, whatever
                    ' the source holds. They are appended to the list already on the new setting
                    ' object, and no source group data is read.
                    For i As Integer = 1 To 20
                        Dim objRefer As New DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        objRefer.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(objRefer)
                    Next
                End With
                ' -------------------------------------------------------------- //
                ' The edit flag is mapped to the V61 set by GetEditFlag, not copied as is.
                .EditFlag = GetEditFlag(source.EditFlag)
                ' The counter-clear request is copied as is, unlike the edit flag above.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert AuthUserSetting of From Class V72 To Class V61
        ''' </summary>
        ''' <param name="source">Item Source</param>
        ''' <param name="dest">Item Dest</param>
        ''' <returns>Item Dest</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
            ) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

            ' When dest is Nothing, a new setting object is created. Because dest is ByRef, the
            ' caller's variable is set to it as well. The source is not checked for Nothing, and
            ' its nested parts are read directly.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting()
            End If
            With dest
                ' These scalar fields, including the password and its overwrite flag, are copied
                ' over without conversion.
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
                ' Set total print 
                With .TotalPrint
                    ' The nested limit groups are written into the sub-objects that dest already
                    ' holds, so those sub-objects must exist on the destination.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' Set black and white print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' Set color print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' Set color send
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Set funtion limit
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

                    ' Only the copy, print and print-send limits go through the print mapping,
                    ' which also receives the application option. The scan and fax limits below
                    ' are copied directly.
                    .EnableCopy2 = ConvertFunctionLimitV72toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = ConvertFunctionLimitV72toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = ConvertFunctionLimitV72toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)

                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Box number limit
                With .BoxNumberLimit
                    ' Both pairs of box-number fields, IsLimitOn with Limit and LimitOn with
                    ' LimitValue, are copied independently. Neither pair is derived from the
                    ' other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Convert TypeCounter of From Class V72 To Class V61
        ''' </summary>
        ''' <param name="source">Item source</param>
        ''' <param name="dest">item Dest</param>
        ''' <returns>Item Dest</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter _
) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            ' As with the other converters, a Nothing destination is replaced by a new object and
            ' also returned through the ByRef argument. Only the counter type and count are
            ' copied.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter of From Class V72 To Class V61
        ''' </summary>
        ''' <param name="source">Item Source</param>
        ''' <param name="dest">Item Dest</param>
        ''' <returns>Item Dest</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter _
) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            ' A new size counter is created when none is given. Only the size code and count are
            ' carried over.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
