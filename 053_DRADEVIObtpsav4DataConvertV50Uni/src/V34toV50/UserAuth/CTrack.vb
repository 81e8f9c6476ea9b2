' Converts user-authentication track records, with their settings and usage counters, from the V34
' data objects to the V50 ones. ConvertItem is the core: it fills one V50 item by calling
' ConvertTrackSetting for the settings, then ConvertTypeCounter and ConvertSizeCounter for each
' counter list. CreateCollection uses it to build a fresh V50 list. MoveCollection instead pours
' converted V34 items into V50 entries that already exist and are flagged as appended or modified.
' All functions are Shared and keep no state between calls.
Option Strict Off
Option Explicit On
Imports V34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports V50Common = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V34UserAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports V34Parameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports V50Parameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Namespace V34toV50.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CTrack

#Region "Method"
        ''' <summary>
        ''' Builds a new V50 list of the same length and order as the source, converting every item
        ''' into a freshly created V50 item.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V34UserAuth.CTrackInfoCollection) As V50UserAuth.CTrackInfoCollection
            Dim destList As New V50UserAuth.CTrackInfoCollection
            Dim item As V34UserAuth.CTrackInfo
            For Each item In sourceList
                ' A Nothing entry in the source is added as Nothing, because ConvertItem returns
                ' Nothing for a missing source.
                destList.Add(ConvertItem(item, Nothing))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Fills existing V50 entries in place from V34 items and returns how many entries were
        ''' filled.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V34UserAuth.CTrackInfoCollection, ByRef destList As V50UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer = Nothing
            Dim intNewIndexes As Integer() = Nothing
            Dim intCounter As Integer = 0
            Dim intresult As Integer = 0
            Dim item As V34UserAuth.CTrackInfo

            With destList
                ' Exit Function returns 0 here when the start index is past the last index, and
                ' nothing is filled.
                If intStartIndex > .Count - 1 Then Exit Function

                ' First pass: collects, in ascending order, the indexes from intStartIndex onward
                ' whose flag is Appended or Modified.
                For i = intStartIndex To .Count - 1
                    ' The Appended and Modified cases have empty bodies and fall out of the Select
                    ' to record the index, while every other flag skips to the next index.
                    Select Case .Item(i).EditFlag
                        Case V50Common.CEnumDefine.EEditFlag.Appended
                        Case V50Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' The index array grows by one slot per match, so intCounter always equals its
                    ' length.
                    ReDim Preserve intNewIndexes(intCounter)
                    intNewIndexes(intCounter) = i
                    intCounter += 1
                Next

                'Just Process if has NewIndexes
                If intCounter > 0 Then
                    ' Second pass: pairs source items flagged Registered, in source order, with
                    ' the collected indexes in order. For example, with dest flags Appended,
                    ' other, Modified, Appended and intStartIndex 1, the indexes are 2 and 3. With
                    ' three Registered sources, the first two fill entries 2 and 3, the third is
                    ' skipped, and 2 is returned.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case V34Common.CEnumDefine.EEditFlag.Registered, V34Common.CEnumDefine.EEditFlag.Registered, V34Common.CEnumDefine.EEditFlag.Registered
                                If intresult >= intCounter Then Exit For
                                ' The return value is ignored because ConvertItem writes into the
                                ' existing dest object itself, which also replaces that entry's
                                ' edit flag.
                                ConvertItem(item, .Item(intNewIndexes(intresult)))
                                intresult += 1
                        End Select
                    Next
                End If
            End With
            ' Returns 0 when no dest entry qualifies or no source item is Registered.
            Return intresult
        End Function

        ''' <summary>
        ''' Copies one V34 item into dest, or into a new V50 item when dest is Nothing, and returns
        ''' the filled object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V34UserAuth.CTrackInfo, ByVal dest As V50UserAuth.CTrackInfo) As V50UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then dest = New V50UserAuth.CTrackInfo
            With dest
                ' Settings are always rebuilt as a new object, replacing any settings dest held
                ' before. source.TrackSetting must be set, since ConvertTrackSetting reads its
                ' members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V50Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        'TotalCounterList
                        Dim intIndex As Integer = 0
                        ' Each of the five counter lists is replaced by a new collection, so
                        ' counters already in dest are discarded rather than merged.
                        .TotalCounterList = New V50Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New V50Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New V50Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New V50Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New V50Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If
                ' The V34 edit flag is mapped to its V50 equivalent by the shared helper, not
                ' copied as a raw value.
                .EditFlag = DataConvertV50.UnityToUnity.V34toV50.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies settings into dest, which is created when Nothing; because dest is ByRef, the
        ''' caller's variable then refers to the new object. source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V34Parameter.CTrackSetting, ByRef dest As V50Parameter.CTrackSetting) As V50Parameter.CTrackSetting
            If dest Is Nothing Then dest = New V50Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'Total Print
                With .TotalPrint
                    ' Each limit group is written into the sub-object dest already holds; none is
                    ' created here.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'Bw Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'Box Number Limit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    ' Copy, print-send and print become "All" whenever colour printing is allowed,
                    ' whatever the black-and-white flag says. They become "BlackOnly" when only
                    ' black-and-white printing is allowed, and "Off" when neither is; for example,
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True gives "BlackOnly".
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and scan are never "Off": they are "All" when colour sending is
                    ' allowed and "BlackOnly" otherwise.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                'AuthCustomPattern
                With .CopyCustomPattern
                    ' Both custom patterns are always disabled, whatever dest held before.
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when Nothing and passing the
        ''' new object back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V34Parameter.CTypeCounter, ByRef dest As V50Parameter.CTypeCounter) As V50Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V50Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but copies the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V34Parameter.CSizeCounter, ByRef dest As V50Parameter.CSizeCounter) As V50Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V50Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class
End Namespace
