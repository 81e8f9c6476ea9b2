' Converts V421 track records into V60 track objects. CreateCollection builds a new V60 collection
' from a V421 one. MoveCollection instead overwrites the Appended or Modified entries already in a
' V60 collection with converted source entries, matched by order. Both hand each record to
' ConvertItem, which rebuilds the track setting through ConvertTrackSetting and the counter lists
' through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down unchanged and
' only decides which function-limit strings ConvertTrackSetting writes.
Option Strict On
Option Explicit On


Imports DV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports DV30 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports tv4 = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V421toV60.Common.CCommon

Namespace V421toV60.UserAuth

    ''' <summary>Class to convert data to new version object</summary>
    Public Class CTrack

#Region "Create Collection"

        ''' <summary>Create collection from source</summary>
        ''' <param name="sourceList">Collection of source data</param>
        Public Shared Function CreateCollection(ByVal sourceList As DV421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DV30.Device.UserAuth.CTrackInfoCollection
            ' The result is always a new collection; the source collection is only read.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection()

            For Each oSourceData As DV421.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V60 item, so each
                ' source entry yields one destination entry in the same order.
                destList.Add(ConvertItem(oSourceData, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

#End Region

#Region "Move Collection"

        ''' <summary>Move collection data from V421 to latest version</summary>
        ''' <param name="sourceList">Source collection object</param>
        ''' <param name="destList">Destination collection object</param>
        ''' <param name="intStartIndex">Start index</param>
        Public Shared Function MoveCollection(ByVal sourceList As DV421.Device.UserAuth.CTrackInfoCollection, ByRef destList As DV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer

            ' intPos collects the destination indices that may be overwritten. It stays
            ' unallocated while intCount is 0 and is only read when intCount > 0.
            Dim intPos() As Integer
            Dim intCount As Integer = 0
            Dim intJ As Integer = 0
            With destList
                ' Positions are collected only while intStartIndex is at or below the last index
                ' of destList.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with destination flags Registered, Appended, Deleted, Modified and
                    ' intStartIndex 1, this loop records positions 1 and 3, so intCount becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case CInt(.Item(i).EditFlag)
                            Case CInt(DV30.Device.Common.CEnumDefine.EEditFlag.Appended), CInt(DV30.Device.Common.CEnumDefine.EEditFlag.Modified)
                                ReDim Preserve intPos(intCount)
                                intPos(intCount) = i
                                intCount += 1
                            ' Deleted entries, and entries with any flag not listed above, are
                            ' left out of intPos and so are never overwritten.
                            Case CInt(DV30.Device.Common.CEnumDefine.EEditFlag.Deleted)
                        End Select
                    Next

                    If intCount > 0 Then
                        ' Source entries are paired with the recorded positions purely by order.
                        ' With source flags Deleted, Registered, Appended, Modified, the
                        ' Registered entry fills position 1, the Appended entry fills position 3,
                        ' and the loop then stops.
                        For Each oSourceData As DV421.Device.UserAuth.CTrackInfo In sourceList
                            Select Case CInt(oSourceData.EditFlag)
                                Case CInt(DV421.Device.Common.CEnumDefine.EEditFlag.Registered), CInt(DV421.Device.Common.CEnumDefine.EEditFlag.Appended), CInt(DV421.Device.Common.CEnumDefine.EEditFlag.Modified)
                                    ' Once every recorded slot has been filled, any further
                                    ' eligible source entries are ignored.
                                    If intJ >= intCount Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' updates it in place and the collection keeps the same object
                                    ' at that index.
                                    ConvertItem(oSourceData, .Item(intPos(intJ)), IsMonochrome)
                                    intJ += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns the number of destination items overwritten. This is 0 when intStartIndex is
            ' past the last index or when no Appended or Modified item was found.
            Return intJ
        End Function

#End Region

#Region "Convert Item"

        ''' <summary>Convert item from source to latest version</summary>
        Public Shared Function ConvertItem(ByVal source As DV421.Device.UserAuth.CTrackInfo, ByVal dest As DV30.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DV30.Device.UserAuth.CTrackInfo

            ' A Nothing source yields Nothing and leaves dest untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo()

            With dest
                ' Nothing is passed as the target, so TrackSetting is always replaced by a newly
                ' built object rather than updated in place.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no TrackCounter, dest keeps whatever TrackCounter it already
                ' had. A reused item from MoveCollection therefore keeps its old counters in that
                ' case.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer = 0

                        ' Each counter list is recreated before it is filled in source order, so
                        ' earlier entries on a reused destination item are discarded rather than
                        ' merged.
                        .TotalCounterList = New DV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DV30.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is translated through the common helper rather than assigned
                ' directly, because the V421 and V60 flags belong to separate enum types.
                .EditFlag = tv4.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

#End Region

#Region "Convert Field"

        ''' <summary>Convert field from source data to latest version's data</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DV421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DV30.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DV30.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a caller passing a variable gets the new object back. ConvertItem
            ' passes Nothing as a literal and relies on the return value instead.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting()
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' The nested settings are written into the sub-objects that dest already holds;
                ' this method does not create them.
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
                With .FunctionLimit
                    'Color
                    If Not IsMonochrome Then
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send are never switched off here. Without colour send
                        ' permission they fall back to "BlackOnly".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"

                        End If

                        'Monochrome
                    Else
                        ' On monochrome devices, copy, print and print send are always "All". Only
                        ' fax send and scan depend on ColorSend.IsSend, falling back to
                        ' "BlackOnly" when it is False.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                ' Copy and scan custom patterns are disabled on every conversion, whatever the
                ' source holds.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            Return dest
        End Function

        ''' <summary>Convert field from source data to latest version's data</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DV421.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DV30.Device.UserAuth.Parameter.CTypeCounter) As DV30.Device.UserAuth.Parameter.CTypeCounter
            ' Same pattern as the other converters: a new object is created only when dest is
            ' Nothing, then counter type and count are copied over.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>Convert field from source data to latest version's data</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DV421.Device.UserAuth.Parameter.CSizeCounter,
                                                 ByRef dest As DV30.Device.UserAuth.Parameter.CSizeCounter) As DV30.Device.UserAuth.Parameter.CSizeCounter
            ' Creates a destination only when none is given, then copies the size code and count
            ' unchanged.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
