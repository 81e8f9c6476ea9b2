' Converts user-auth track records, meaning their settings and usage counters, from the V61 data
' objects into the V74 ones. CreateCollection builds a new V74 collection by converting every
' source item. MoveCollection instead reuses V74 entries flagged Appended or Deleted, from a start
' index onward, and overwrites them in order with source items flagged Registered or Modified.
' Both paths go through ConvertItem, which fills the settings with ConvertTrackSetting and
' rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is
' passed down unchanged and is only read in ConvertTrackSetting, where it turns "BlackOnly"
' function limits into "All".
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine
Namespace V61toV74.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Each source item is converted with Nothing as dest, so the result holds new V74 objects in
    ''' source order. A Nothing source item makes ConvertItem return Nothing, and that value is what
    ''' gets added.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As DataObjectV61.Device.UserAuth.CTrackInfo
        Dim destList As New DataObjectV74.Device.UserAuth.CTrackInfoCollection
        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many source items were written. For example, take dest flags [Registered,
    ''' Appended, Deleted, Appended] with intStartIndex 1, so the slots are 1, 2 and 3. With two
    ''' qualifying sources A and B, A fills item 1, B fills item 2, item 3 is left as it was, and 2
    ''' is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' Grows by one slot per matching entry through ReDim Preserve and stays Nothing when none
        ' match, which the count check below guards against.
        Dim intDstIndexes() As Integer = Nothing
        Dim intDstIndexesCount As Integer = 0
        Dim intSrcIndex As Integer = 0
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= (.Count - 1) Then
                For index As Integer = intStartIndex To (.Count - 1)
                    ' Only Appended or Deleted entries become writable slots, and they are
                    ' collected in ascending index order.
                    Select Case .Item(index).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intDstIndexes(intDstIndexesCount)
                            intDstIndexes(intDstIndexesCount) = index
                            intDstIndexesCount = intDstIndexesCount + 1
                    End Select
                Next
                ' The source list is scanned only when at least one slot was found.
                If intDstIndexesCount > 0 Then
                    Dim src As DataObjectV61.Device.UserAuth.CTrackInfo
                    For Each src In sourceList
                        Select Case src.EditFlag
                            Case EEditFlag.Registered, EEditFlag.Modified, EEditFlag.Registered
                                ' intSrcIndex counts both the sources written and the slot to use.
                                ' Qualifying items beyond the last slot are not converted.
                                If intSrcIndex >= intDstIndexesCount Then Exit For
                                ' The existing slot object is passed as dest, so it is filled in
                                ' place and the return value is not needed. This also overwrites
                                ' the slot's EditFlag with the source's mapped flag.
                                ConvertItem(src, .Item(intDstIndexes(intSrcIndex)), IsMonochrome)
                                intSrcIndex = intSrcIndex + 1
                        End Select
                    Next
                End If
            End If
        End With
        Return intSrcIndex
    End Function

    ''' <summary>
    ''' Fills dest when one is given and otherwise creates a new object. Returns Nothing only for a
    ''' Nothing source.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV74.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CTrackInfo
        Dim returnValue As DataObjectV74.Device.UserAuth.CTrackInfo
        If source Is Nothing Then
            returnValue = Nothing
        Else
            Dim count As Integer
            ' When dest is supplied, every field set below replaces its old value, except
            ' TrackCounter. TrackCounter is replaced only when the source has one, so otherwise
            ' dest keeps the counter it already had.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' Nothing is passed as dest, so TrackSetting is always a newly built object rather
                ' than an update of the existing one. ConvertTrackSetting reads the source's
                ' fields directly, so source.TrackSetting must not be Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        count = 0
                        ' Each counter list is rebuilt as a new collection and filled item by item
                        ' in index order, which drops any earlier contents. Every source list is
                        ' read through its Count, so none may be Nothing.
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For count = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(count), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For count = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(count), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For count = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(count), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For count = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(count), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For count = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(count), Nothing))
                        Next
                    End With
                End If
                ' The V61 flag is mapped through GetEditFlag rather than assigned directly,
                ' because the two versions use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            returnValue = dest
        End If
        Return returnValue
    End Function

    ''' <summary>
    ''' dest is ByRef, so a setting object created here is also handed back to the caller's variable
    ''' as well as returned.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
        End If
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop
            ' The nested groups are written field by field into dest's own TotalPrint, BwPrint and
            ' similar members, which are not replaced. A newly created dest must therefore already
            ' hold them.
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
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' In monochrome mode each of the three values is compared with "BlackOnly" and
                ' turned into "All" on a match. For example, a source EnableCopy2 of "BlackOnly"
                ' becomes "All", while any other value is copied as it stands.
                If IsMonochrome = False Then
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
                ' Scan and fax-send limits are copied the same way whatever IsMonochrome says.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest first when it is Nothing. A new
    ''' object reaches the caller both through the ByRef argument and through the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter but keys the count by SizeCode. CreateCollection and
    ''' ConvertItem always pass Nothing as dest, so each call there yields a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
