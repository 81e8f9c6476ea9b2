' Converts user-authentication track records from the V71 data objects into their V72
' counterparts. CreateCollection builds a fresh V72 collection from every source item, while
' MoveCollection reuses destination items flagged Appended, overwriting them in order with source
' items flagged Registered, Modified or Deleted. Both go through ConvertItem, which hands the
' track settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag is passed unchanged down this chain and only affects
' how three function-limit values are mapped. The class keeps no state; every member is Shared.
Imports System
Imports System.Collections.Generic
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports V71Parameter = DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports V71Enum = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V71toV72.Common

Namespace V71toV72.UserAuth
Public Class CTrack

#Region "Shared Function"

#Region "CreateCollection"
    ''' <summary>
    ''' Converts each source item into a new V72 object, keeping the source order; an empty source
    ''' gives an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V71.CTrackInfoCollection, _
                                              ByVal IsMonochrome As Boolean) _
                                              As CTrackInfoCollection

        Dim returnList As CTrackInfoCollection = New CTrackInfoCollection()

        For Each source As V71.CTrackInfo In sourceList
            ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing is
            ' added as an item.
            returnList.Add(ConvertItem(source, Nothing, IsMonochrome))
        Next

        Return returnList
    End Function
#End Region

#Region "MoveCollection"

    ''' <summary>
    ''' Returns how many destination items were overwritten. The destination items are changed in
    ''' place, and the list object itself is not replaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V71.CTrackInfoCollection, _
                                          ByRef destList As CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal IsMonochrome As Boolean) _
                                          As Integer

        ' Holds the positions of the destination items that can be overwritten. It stays Nothing
        ' until the first Appended item is found.
        Dim intIndex As Integer() = Nothing
        Dim intNewItemCount As Integer = 0
        Dim intCount As Integer = 0
        Dim i As Integer

        With destList
            ' Nothing happens unless at least one destination item lies at or after intStartIndex.
            ' In that case the function returns 0.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1

                    Select Case .Item(i).EditFlag
                        Case EEditFlag.Appended, EEditFlag.Appended

                            ' Grows the array by one slot each time and keeps the positions
                            ' already stored.
                            ReDim Preserve intIndex(intCount)
                            intIndex(intCount) = i
                            intCount += 1

                    End Select

                Next

                If intCount > 0 Then
                    ' Example: destList has 5 items, intStartIndex is 2, and items 2 and 4 are
                    ' Appended, so intIndex is {2, 4}. If the source has three Registered items,
                    ' the first two go into items 2 and 4, the third is not written, and the
                    ' function returns 2.
                    For Each source As V71.CTrackInfo In sourceList

                        ' Source items with any other flag are skipped and do not use up a
                        ' destination slot.
                        Select Case source.EditFlag
                            Case V71Enum.EEditFlag.Registered, V71Enum.EEditFlag.Modified, V71Enum.EEditFlag.Deleted

                                ' Once every slot is filled, the remaining source items are not
                                ' written.
                                If intNewItemCount >= intCount Then Exit For
                                ' ConvertItem writes straight into the existing destination
                                ' object, so its return value is not needed here.
                                ConvertItem(source, .Item(intIndex(intNewItemCount)), IsMonochrome)

                                intNewItemCount += 1

                        End Select

                    Next
                End If
            End If
        End With

        Return intNewItemCount
    End Function

#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' When dest is given, its fields are overwritten and the same object is returned. Otherwise a
    ''' new CTrackInfo is created. A Nothing source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V71.CTrackInfo, ByVal dest As CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As CTrackInfo
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New CTrackInfo
        End If

        With dest

            ' Nothing is passed as the target, so dest always gets a new CTrackSetting, which
            ' replaces any setting it already had.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' If the source has no counter, dest.TrackCounter is left as it was.
            If (source.TrackCounter IsNot Nothing) Then
                ' A new counter replaces any existing one, so the five lists below are rebuilt
                ' from scratch rather than merged.
                .TrackCounter = New CTrackCounter

                With .TrackCounter

                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0

                    ' Copy Total Counter List
                    .TotalCounterList = New CTypeCounterCollection()

                    ' Each of the five source lists is read through .Count, so each one must exist
                    ' on the source counter. Entries are copied one by one, keeping their index
                    ' order.
                    For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    ' Copy Copy Counter List
                    .CopyCounterList = New CTypeCounterCollection()

                    For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    ' Copy Print Counter List
                    .PrintCounterList = New CTypeCounterCollection()

                    For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    ' Copy ScanFax  Counter List
                    .ScanFaxCounterList = New CTypeCounterCollection()

                    For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' Copy TotalSize Counter List
                    .TotalSizeCounterList = New CSizeCounterCollection()

                    For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))

                    Next

                End With
            End If

            ' The V71 edit flag is mapped to the V72 flag through CCommon.GetEditFlag rather than
            ' copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"

    ''' <summary>
    ''' source must not be Nothing, because its members are read with no check. When dest is
    ''' Nothing, a new setting is created and assigned back to the caller's variable through ByRef.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V71Parameter.CTrackSetting, ByRef dest As CTrackSetting, ByVal IsMonochrome As Boolean) As CTrackSetting

        If dest Is Nothing Then
            dest = New CTrackSetting
        End If

        With dest

            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' Writes into the TotalPrint object that dest already holds instead of creating a new
            ' one. The same applies to the other sub-settings below.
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

            ' Only IsSend is carried over for colour sending.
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
                ' On a colour device the three values are copied as they are. On a monochrome
                ' device, "BlackOnly" becomes "All". For example, EnableCopy2 = "BlackOnly" with
                ' IsMonochrome True gives "All", while any other value is copied unchanged.
                If IsMonochrome = False Then
                    ' Color
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                Else
                    ' Monochrome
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
                ' Scan and fax-send limits are copied unchanged whatever the IsMonochrome setting.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

        End With

        Return dest
    End Function
#End Region

#Region "ConvertTypeCounter"

    ''' <summary>
    ''' Copies the counter type and its count. When dest is Nothing, a new object is created and
    ''' handed back through the ByRef argument as well as the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V71Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but for a size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V71Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest

            .SizeCode = source.SizeCode
            .Count = source.Count

        End With

        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
