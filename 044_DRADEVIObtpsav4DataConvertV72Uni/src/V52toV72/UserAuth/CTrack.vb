' Converts user-auth track records from V52 data objects into V72 data objects. CreateCollection
' builds a new V72 collection by converting every source item. MoveCollection instead overwrites
' existing destination items in place, pairing qualifying source items with destination positions
' flagged Appended or Modified from a start index onward. ConvertItem does the per-record work and
' hands settings to ConvertTrackSetting and counter entries to ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is passed down to ConvertTrackSetting, where it changes how
' three function-limit values are mapped.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V52toV72.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common

Namespace V52toV72.UserAuth
    ''' <summary>
    ''' Class define CTrackInfoCollection
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Create new CTrackInfoCollection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
            ' The result keeps the source order, and an empty source yields an empty collection.
            Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each item As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a new V72 item; a
                ' Nothing source item adds Nothing, because ConvertItem returns Nothing for it.
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Move a CTrackInfoCollection
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim locationV52 As Integer
            Dim locationV52Count As Integer = 0
            Dim intSourceCount As Integer = 0
            Dim eEditFlag As DataObjectV72.Device.Common.CEnumDefine.EEditFlag
            ' Holds the destination indexes that may receive data, in ascending order; it stays
            ' Nothing until the first match.
            Dim arrayLocation() As Integer = Nothing
            With destList

                ' Nothing is moved unless the start index is at most the last index of destList. In
                ' that case the function returns 0.
                If intStartIndex < .Count Then
                    ' First pass: collect eligible destination slots. For example, with a start
                    ' index of 2 and flags Modified, some other flag, Appended and Deleted at
                    ' indexes 2 to 5, arrayLocation becomes {2, 4}.
                    For locationV52 = intStartIndex To .Count - 1
                        eEditFlag = .Item(locationV52).EditFlag
                        If (eEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended) OrElse (eEditFlag = DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                            ' Grows the array by one element per match, keeping the indexes
                            ' already stored.
                            ReDim Preserve arrayLocation(locationV52Count)
                            arrayLocation(locationV52Count) = locationV52
                            locationV52Count += 1
                        End If
                    Next
                    ' Second pass, skipped when no slot qualified, so 0 is returned. Continuing
                    ' the example with source items flagged Deleted, an unqualified flag, Appended
                    ' and Deleted, the first goes to index 2, the second is skipped, the third
                    ' goes to index 4, and the fourth hits the exit, so 2 is returned.
                    If locationV52Count > 0 Then
                        For Each item As DataObjectV52.Device.UserAuth.CTrackInfo In sourceList
                            Dim eSourceEditFlag As DataObjectV52.Device.Common.CEnumDefine.EEditFlag = item.EditFlag
                            ' Only source items flagged Add or lower, or flagged Remove, take a
                            ' slot. The nth such item goes to the nth collected position. Once
                            ' every collected position is filled, the remaining items are not
                            ' moved.
                            If eSourceEditFlag <= DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended OrElse eSourceEditFlag = DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                                ' The check comes before the conversion so that no source item is
                                ' converted without a slot to receive it.
                                If intSourceCount >= locationV52Count Then Exit For
                                ' Because an existing target is passed, ConvertItem writes into
                                ' that destination object, and its return value is not needed.
                                ' This also replaces the destination's EditFlag with the converted
                                ' source flag.
                                ConvertItem(item, .Item(arrayLocation(intSourceCount)), IsMonochrome)

                                intSourceCount += 1
                            End If
                        Next
                    End If
                End If
            End With
            ' The number of destination items overwritten, never more than the number of eligible
            ' slots.
            Return intSourceCount
        End Function

        ''' <summary>
        ''' Convert a CTrackInfo
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any given target untouched.
            If source Is Nothing Then Return Nothing
            ' Allocating here lets one method serve both the create path and the move path.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CTrackInfo()

            With dest
                ' TrackSetting is always replaced by a newly built V72 setting rather than updated
                ' in place. Its members are read without a null check, so a Nothing
                ' source.TrackSetting raises NullReferenceException.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest.TrackCounter is left as it was, so a moved
                ' item keeps its previous counter.
                If source.TrackCounter IsNot Nothing Then
                    ' A new counter replaces any existing one, so the lists below never mix old
                    ' and new entries.
                    .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()

                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intIndex As Integer = 0
                        ' Each list is rebuilt from scratch with entries converted in source
                        ' order. Each source list is read without a null check, so each must
                        ' exist.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        ' Size counters use ConvertSizeCounter, which maps SizeCode instead of
                        ' CounterType.
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If

                ' The V52 and V72 flags are separate enum types, so the value is translated
                ' through CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert Track Setting
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly allocated setting is also handed back through the caller's
            ' variable.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword    ' V67 add
                .TrackPassword = source.TrackPassword

                .AccountStop = source.AccountStop

                ' The nested groups on dest are written into, not created here, so the V72 setting
                ' must already hold TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
                ' FunctionLimit.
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

                With .BoxNumberLimit
                    ' Both the older IsLimitOn and Limit pair and the newer LimitOn and LimitValue
                    ' pair are copied, so V72 receives both forms.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit

                    'New item
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue

                End With

                With .FunctionLimit
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    'v62 new API
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                    'v65 new API
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                    'v67 new API
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    'v71 new API
                    If Not IsMonochrome Then
                        ' When the device is not monochrome, the three values are copied
                        ' unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' When the device is monochrome, a "BlackOnly" value is widened to "All",
                        ' and any other value is copied unchanged. For example, EnableCopy2
                        ' "BlackOnly" becomes "All", while EnablePrint2 keeps whatever other value
                        ' it has.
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
                    ' Scan and fax-send values are copied as they are, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

            End With

            ' Returns the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' Convert Type Counter
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            ' Every call in this class passes Nothing here, so a new counter is always created.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                ' Only the type and the count are carried over.
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert Size Counter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                ' The size code and its count are copied into the target, which is newly created
                ' when none is given.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
