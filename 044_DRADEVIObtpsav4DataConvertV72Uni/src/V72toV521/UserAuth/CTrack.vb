' Converts track records from the V72 user-auth data objects into the V521 ones. CreateCollection
' builds a new V521 collection by converting every source item, while MoveCollection overwrites
' existing destination entries flagged Modified or Appended in place. Both hand each record to
' ConvertItem. ConvertItem copies the settings through ConvertTrackSetting and rebuilds the
' counter lists through ConvertTypeCounter and ConvertSizeCounter. All methods are Shared and keep
' no state, and the application option and monochrome flag affect only how three function-limit
' values are mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V72toV521.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Items are converted one by one in source order, so the result has the same count and
        ''' order as sourceList, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DataObjectV521.Device.UserAuth.CTrackInfoCollection

            Dim source As DataObjectV72.Device.UserAuth.CTrackInfo

            For Each source In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh object. A Nothing
                ' source entry comes back as Nothing and is still added, which keeps positions
                ' aligned with sourceList.
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Returns how many sources were written. For example, with dest flags [Registered,
        ''' Modified, Appended, Modified] and intStartIndex 1, the marked slots are 1, 2 and 3. With
        ''' two eligible sources s0 and s1, s0 fills slot 1 and s1 fills slot 2, slot 3 is left
        ''' untouched, and 2 is returned. destList's items are changed in place; the collection
        ''' reference itself is never reassigned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV521.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            ' Holds the positions of the marked destination slots in ascending order, growing by
            ' one entry per match.
            Dim intDestIndex() As Integer = Nothing
            Dim intModifiedCount As Integer = 0

            Dim intLoopCounter As Integer
            Dim intSourceCount As Integer = 0

            Dim source As DataObjectV72.Device.UserAuth.CTrackInfo


            With destList

                ' Work happens only when intStartIndex is at most the last index. Otherwise nothing
                ' is written and 0 is returned.
                If intStartIndex < .Count Then

                    For intLoopCounter = intStartIndex To (.Count - 1)

                        Select Case .Item(intLoopCounter).EditFlag

                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' ReDim Preserve with upper bound intModifiedCount gives the array
                                ' one more element while keeping the indexes already stored.
                                ReDim Preserve intDestIndex(intModifiedCount)

                                intDestIndex(intModifiedCount) = intLoopCounter

                                intModifiedCount += 1

                            Case Else

                        End Select

                    Next

                    ' With no marked slots, sourceList is not even enumerated and the method
                    ' returns 0.
                    If intModifiedCount > 0 Then

                        For Each source In sourceList

                            ' The source side also accepts Registered, unlike the destination
                            ' side. Sources with any other flag are skipped and do not use up a
                            ' slot.
                            Select Case source.EditFlag

                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended

                                    ' Writes into the existing slot object in place, so the return
                                    ' value is not needed. Eligible sources fill the marked slots
                                    ' in order: the first eligible source goes to the first marked
                                    ' slot, the second to the second, and so on. Once every marked slot
                                    ' is filled, the remaining eligible sources are not moved.
                                    If intSourceCount >= intModifiedCount Then Exit For
                                    ' Inside ConvertItem the slot's TrackSetting is replaced by a
                                    ' new object and its EditFlag is overwritten from the source.
                                    ' Its TrackCounter is replaced only when the source has one.
                                    ConvertItem(source, .Item(intDestIndex(intSourceCount)), oAppOption, IsMonochrome)

                                    intSourceCount += 1

                                Case Else

                                    '変換なし

                            End Select

                        Next

                    End If

                End If

            End With

            ' The result is never larger than intModifiedCount, because filling stops once the
            ' marked slots run out.
            Return intSourceCount

        End Function


        ''' <summary>
        ''' Fills dest when one is given and returns that same reference, otherwise it returns a new
        ''' object. A Nothing source returns Nothing and leaves dest unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                    ByVal dest As DataObjectV521.Device.UserAuth.CTrackInfo, _
                                    ByVal oAppOption As AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.CTrackInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.CTrackInfo()

            With dest

                ' Nothing is always passed, so any existing setting object on dest is discarded
                ' rather than updated. ConvertTrackSetting reads source.TrackSetting's members
                ' directly, so the source setting is expected to be present.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

                ' Without a source counter, dest.TrackCounter keeps whatever value it already had.
                If Not source.TrackCounter Is Nothing Then

                    .TrackCounter = New DataObjectV521.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' Assigning Nothing to an Integer yields 0. The same variable is reused as
                        ' the index for all five list loops below.
                        Dim intCountor As Integer = Nothing

                        ' Each of the five counter lists is rebuilt as a new collection and filled
                        ' element by element in source order. The source lists are read for Count,
                        ' so they are expected to exist.
                        .TotalCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For intCountor = 0 To (source.TrackCounter.TotalCounterList.Count - 1)

                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCountor), Nothing))

                        Next

                        .CopyCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For intCountor = 0 To (source.TrackCounter.CopyCounterList.Count - 1)

                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCountor), Nothing))

                        Next

                        .PrintCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For intCountor = 0 To (source.TrackCounter.PrintCounterList.Count - 1)

                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCountor), Nothing))

                        Next

                        .ScanFaxCounterList = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For intCountor = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)

                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCountor), Nothing))

                        Next

                        .TotalSizeCounterList = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection()

                        For intCountor = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)

                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCountor), Nothing))

                        Next

                    End With

                End If

                ' The V72 and V521 edit flags are separate enum types, so the value goes through
                ' Common.CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' If dest is Nothing, a new object is created and, because dest is ByRef, stored in the
        ''' caller's variable as well as returned. The nested groups are written through dest's
        ''' existing sub-objects rather than replaced.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                            ByVal oAppOption As AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV521.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CTrackSetting()

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' TotalPrint carries only a limit and its on flag, while the black-and-white and
                ' colour groups below also carry IsPrint.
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

                ' Only the IsSend value of ColorSend is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' two representations stay as they were in the source.
                With .BoxNumberLimit

                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

                With .FunctionLimit

                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' AndAlso means oAppOption is read only when IsMonochrome is True. For
                    ' example, with IsMonochrome True and the option False, an EnableCopy2 of
                    ' "All" becomes "BlackOnly", while any other value is copied unchanged. With
                    ' IsMonochrome False, or the option True, all three values are copied
                    ' verbatim.
                    If IsMonochrome AndAlso (Not oAppOption.BulkFunctionConvertTrueIsColor) Then
                        'モノクロ機の時、ALL -> BLACK_ONLY
                        If source.FunctionLimit.EnableCopy2 = "All" Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "All" Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "All" Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send values are never remapped, whatever the monochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count. When dest is Nothing, it is replaced with a new
        ''' object through ByRef. ConvertItem always passes Nothing here, so each list entry becomes
        ''' a distinct new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV521.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CTypeCounter()

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, copying the size code and count into dest, which is newly
        ''' created when Nothing is passed.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV521.Device.UserAuth.Parameter.CSizeCounter()

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function


    End Class

End Namespace
