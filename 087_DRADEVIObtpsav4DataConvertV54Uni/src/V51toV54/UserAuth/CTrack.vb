' Converts V51 user-auth track records, with their settings and usage counters, into V54 objects.
' CreateCollection builds a fresh V54 collection from every source entry. MoveCollection instead
' writes flagged V51 entries over Modified entries already in a V54 collection, pairing them in
' order. Both go through ConvertItem, which delegates the settings to ConvertTrackSetting and each
' counter to ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag after the data. The
' monochrome flag travels down to ConvertTrackSetting, the only place it changes the result.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V51toV54.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports VDO51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports VDO54 = DRADEVIO.bt.psa.v4.DataObjectV54

#End Region

Namespace V51toV54.UserAuth

''' <summary>
''' Converts V51 track entries into V54 form, either building a new collection or overwriting
''' flagged entries of an existing one. On monochrome devices, "BlackOnly" copy, print and
''' print-send permissions become "All".
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' 全てのトラックを移し替える
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As VDO51.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As VDO54.Device.UserAuth.CTrackInfoCollection
        ' Each source entry yields one new V54 entry, in source order, since ConvertItem gets
        ' Nothing as dest and so allocates.
        Dim retList As New VDO54.Device.UserAuth.CTrackInfoCollection

        For Each item As VDO51.Device.UserAuth.CTrackInfo In sourceList
            retList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next

        Return retList
    End Function

    ''' <summary>
    ''' 更新されたものだけ移し変える
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As VDO51.Device.UserAuth.CTrackInfoCollection, ByRef destList As VDO54.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        ' destListWork holds the indexes of destination entries eligible for overwrite, grown one
        ' slot at a time with ReDim Preserve. iUpdateCnt is its length, and iUpdateArray is the
        ' next slot to fill, which also ends up as the return value.
        Dim destListWork() As Integer = Nothing
        Dim iUpdateArray As Integer = 0
        Dim iUpdateCnt As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned unless intStartIndex is at most Count - 1.
            If intStartIndex <= .Count - 1 Then
                ' In the first pass, only destination entries at or after intStartIndex whose flag
                ' is Modified are collected. For example, Count 5, start 2 and entries 2 and 4
                ' Modified give destListWork {2, 4} and iUpdateCnt 2.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case VDO54.Device.Common.CEnumDefine.EEditFlag.Modified, VDO54.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve destListWork(iUpdateCnt)
                            destListWork(iUpdateCnt) = i
                            iUpdateCnt += 1
                    End Select
                Next

                If iUpdateCnt > 0 Then
                    ' In the second pass, each source entry flagged Appended, Registered or
                    ' Modified overwrites the next collected destination entry, in order, and
                    ' other flags are skipped. Continuing the example, three flagged source
                    ' entries overwrite entries 2 and 4, and the third reaches the Exit For, so 2
                    ' is returned.
                    For Each item As VDO51.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case VDO51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 VDO51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 VDO51.Device.Common.CEnumDefine.EEditFlag.Modified
                                If iUpdateArray >= iUpdateCnt Then Exit For
                                ' ConvertItem writes into the existing destination object in
                                ' place, so the entry keeps its position in destList.
                                ConvertItem(item, .Item(destListWork(iUpdateArray)), IsMonochrome)
                                iUpdateArray += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns how many destination entries were overwritten. This is 0 when the start index is
        ' past the end or no entry was Modified, and flagged source entries beyond the collected
        ' slots are not written.
        Return iUpdateArray
    End Function

    ''' <summary>
    ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
    ''' source yields Nothing and touches no destination.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As VDO51.Device.UserAuth.CTrackInfo, _
                                  ByVal dest As VDO54.Device.UserAuth.CTrackInfo, _
                                  ByVal IsMonochrome As Boolean) As VDO54.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New VDO54.Device.UserAuth.CTrackInfo
        End If

        With dest
            ' TrackSetting is rebuilt as a new object because Nothing is passed as dest, so an
            ' existing destination's setting object is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter block, the destination's TrackCounter is left as it
            ' was, so a reused destination keeps its old counters.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New VDO54.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer
                    ' Each of the five counter lists is recreated empty and refilled by index. The
                    ' V54 lists therefore have the source's length and order and share no counter
                    ' objects with it.
                    .TotalCounterList = New VDO54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    .CopyCounterList = New VDO54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    .PrintCounterList = New VDO54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    .ScanFaxCounterList = New VDO54.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    .TotalSizeCounterList = New VDO54.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next


                End With
            End If
            ' The edit flag and the counter-clear request are copied after the data, so they
            ' reflect the source entry whatever dest held before.
            .EditFlag = GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the setting fields from source into dest, creating dest when it is Nothing. Because
    ''' dest is ByRef, a caller's Nothing variable receives the new object. source must not be
    ''' Nothing, since its members are read without a check.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As VDO51.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As VDO54.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As VDO54.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New VDO54.Device.UserAuth.Parameter.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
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
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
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
                ' On colour devices the three permissions pass through. On monochrome devices only
                ' the exact string BlackOnly is rewritten to All, so EnableCopy2 BlackOnly becomes
                ' All while any other value is copied unchanged. Scan and fax-send permissions
                ' below are copied unchanged either way.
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
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            ' The copy and scan custom patterns are not taken from the source, and both are
            ' switched off in the result.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, allocating it when Nothing. ByRef lets a
    ''' caller's Nothing variable receive the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As VDO51.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As VDO54.Device.UserAuth.Parameter.CTypeCounter) As VDO54.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New VDO54.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As VDO51.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As VDO54.Device.UserAuth.Parameter.CSizeCounter) As VDO54.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New VDO54.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class

End Namespace
