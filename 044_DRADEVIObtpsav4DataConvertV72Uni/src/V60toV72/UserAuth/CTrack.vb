' Converts user-authentication track data from the V60 data objects into the V72 data objects,
' either by building a new V72 collection or by overwriting selected entries of an existing one.
' CreateCollection and MoveCollection both pass each source track to ConvertItem. ConvertItem
' calls ConvertTrackSetting for the settings, and ConvertTypeCounter or ConvertSizeCounter for
' every entry of the five counter lists. The IsMonochrome flag is handed down unchanged to
' ConvertTrackSetting, where it changes how three function-limit strings are mapped.
' MoveCollection pairs items by position, not by ID: the n-th qualifying source track is written
' into the n-th edited destination row.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V60toV72.Common

Namespace V60toV72.UserAuth
''' <summary>
''' Holds only shared functions and no fields, so calls need no instance and share no state between
''' them.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' Copy TrackInfoCollection V60 to V72. 
    ''' </summary>
    ''' <param name="sourceList">Source TrackInfoCollection<param>
    ''' <param name="IsMonochrome">Is Monochrome<param>
    ''' <returns>Destination TrackInfoCollection<returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
        Dim destColl As New DataObjectV72.Device.UserAuth.CTrackInfoCollection()

        For Each track As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
            ' Every source track is appended whatever its EditFlag. Nothing as dest makes
            ' ConvertItem build a new V72 item, and a Nothing track adds a Nothing entry because
            ' ConvertItem returns Nothing for it.
            destColl.Add(ConvertItem(track, Nothing, IsMonochrome))
        Next
        Return destColl
    End Function

    ''' <summary>
    ''' Copy CTrackInfoCollection V60 to exist CTrackInfoCollection V72 (Only Start from Changed). 
    ''' </summary>
    ''' <param name="sourceList">Source CTrackInfoCollection<param>
    ''' <param name="destList">Destination CTrackInfoCollection<param>
    ''' <param name="intStartIndex">Start index in Destination List<param>
    ''' <param name="IsMonochrome">Is Monochrome<param>
    ''' <returns>SourceIndex<returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) As Integer
        ' Grows by one slot per edited row through ReDim Preserve and stays Nothing when no row
        ' qualifies, which is why the copy loop runs only when intEditedCount is above zero.
        Dim aryEditedRowIndex() As Integer = Nothing
        Dim intEditedCount As Integer = 0
        ' Counts the source tracks written so far and doubles as the next slot in
        ' aryEditedRowIndex and as the return value.
        Dim intSourceIndex As Integer = 0

        Dim destColl As DataObjectV72.Device.UserAuth.CTrackInfoCollection

        ' destList is only read, never reassigned. destColl refers to the same collection object,
        ' so items changed through it are seen by the caller.
        destColl = destList

        ' Returns 0 and copies nothing when intStartIndex is Count or more.
        If intStartIndex >= destColl.Count Then
            Return intSourceIndex
        End If

        'Search all edited index of destination list
        For i As Integer = intStartIndex To destColl.Count - 1
            ' Only Appended or Modified rows from intStartIndex onward become targets. For
            ' example, with Count 5, start 2 and rows 2, 3 and 4 flagged Registered, Modified and
            ' Appended, the array becomes {3, 4} and intEditedCount is 2.
            Select Case destColl(i).EditFlag
                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                    ReDim Preserve aryEditedRowIndex(intEditedCount)
                    aryEditedRowIndex(intEditedCount) = i
                    intEditedCount += 1
            End Select
        Next

        'Convert source data to dest data
        If intEditedCount > 0 Then
            ' Source tracks flagged Registered, Appended or Modified are taken in order, and any
            ' other flag is skipped without using a slot. Continuing the example, source flags
            ' Registered, another flag, Modified and Appended send the first track to row 3 and
            ' the third to row 4, and the fourth hits the exit.
            For Each track As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
                Select Case track.EditFlag
                    Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                           DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Stops once every edited destination row has been filled, so surplus
                        ' source tracks are ignored.
                        If intSourceIndex >= intEditedCount Then Exit For
                        ' ConvertItem overwrites the existing destination object in place, so its
                        ' return value is not needed here.
                        ConvertItem(track, destColl(aryEditedRowIndex(intSourceIndex)), IsMonochrome)

                        intSourceIndex += 1
                End Select
            Next
        End If

        ' Clears only the local reference; the caller's destList and its items are unaffected.
        destColl = Nothing

        ' Equals the number of source tracks copied, which is 0 when intStartIndex is out of range
        ' or no destination row is edited.
        Return intSourceIndex
    End Function

    ''' <summary>
    ''' Copy TrackInfo V60 to V72. 
    ''' </summary>
    ''' <param name="source">Source CTrackInfo<param>
    ''' <param name="dest">Destination CTrackInfo<param>
    ''' <param name="IsMonochrome">Is Monochrome<param>
    ''' <returns>Destination CTrackInfo<returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

        ' A Nothing source returns Nothing without creating or touching any destination.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When an existing dest is reused, properties not assigned below keep their old values.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' Nothing is passed as the target, so a new setting object always replaces the dest's
            ' TrackSetting instead of updating it.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' With no source counter, the dest's TrackCounter is left as it was, so a reused dest
            ' keeps its old counters.
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    '.TotalCounterList
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                    ' Each of the five lists is replaced by a fresh collection and refilled item
                    ' by item in source order, so counters already on a reused dest are discarded,
                    ' not merged.
                    For i As Integer = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    '.CopyCounterList
                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For i As Integer = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    '.PrintCounterList
                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For i As Integer = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    '.ScanFaxCounterList
                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For i As Integer = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    '.TotalSizeCounterList
                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()

                    For i As Integer = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The V60 and V72 EditFlag enums are separate types, so the value is mapped through
            ' CCommon.GetEditFlag rather than assigned directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copy TrackSetting V60 to V72. 
    ''' </summary>
    ''' <param name="source">Source CTrackSetting<param>
    ''' <param name="dest">Destination CTrackSetting<param>
    ''' <param name="IsMonochrome">Is Monochrome<param>
    ''' <returns>Destination CTrackSetting<returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a newly created object is also written back to the caller's variable;
        ' ConvertItem relies on the return value instead.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            ' Unlike ConvertItem, there is no Nothing check on source here, so source and each of
            ' its sub-objects read below must exist.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo

            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            .AccountStop = source.AccountStop

            ' The nested objects TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
            ' FunctionLimit are written through, not created, so dest must already hold them.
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

            .ColorSend.IsSend = source.ColorSend.IsSend

            ' All four BoxNumberLimit values, IsLimitOn, Limit, LimitOn and LimitValue, are copied
            ' as they stand, with no mapping between them.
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

                ' For colour devices the three strings are copied unchanged.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device each of the three strings maps "BlackOnly" to "All",
                    ' and any other value passes through. For example, EnableCopy2 "BlackOnly"
                    ' becomes "All", while EnablePrint2 with another value is copied as is.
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

                ' Scan and fax limits are copied the same way whatever the value of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copy TypeCounter V60 to V72. 
    ''' </summary>
    ''' <param name="source">Source CTypeCounter<param>
    ''' <param name="dest">Destination CTypeCounter<param>
    ''' <returns>Destination CTypeCounter<returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        ' Like ConvertTrackSetting, this creates the target only when none is given and writes it
        ' back through the ByRef parameter.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            ' Only CounterType and Count are carried over, and source must not be Nothing.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copy SizeCounter V60 to V72. 
    ''' </summary>
    ''' <param name="source">Source CSizeCounter<param>
    ''' <param name="dest">Destination CSizeCounter<param>
    ''' <returns>Destination CSizeCounter<returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        ' The same create-if-missing pattern is used, with SizeCode and Count as the only fields
        ' copied.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
