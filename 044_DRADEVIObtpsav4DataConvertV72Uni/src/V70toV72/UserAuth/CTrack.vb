' Converts user-authentication track records from the V70 data objects into their V72
' counterparts. CreateCollection builds a fresh V72 collection. MoveCollection instead writes
' converted source items into existing destination items found at or after a start index. Both go
' through ConvertItem, which hands the setting block to ConvertTrackSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag is passed unchanged down this
' chain and only changes the function-limit strings in ConvertTrackSetting. All members are Shared
' and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V70toV72.UserAuth
''' <summary>
''' Has no fields; every method takes its inputs as arguments and either returns or fills V72
''' objects.
''' </summary>
Public Class CTrack

    '**********************************************************************************
    '* Summary   : Create
    '* Arguments : sourceList
    '*           : IsMonochrome
    '* Return    : 
    '**********************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection,
                                            ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection

        ' A new collection is built on each call, so the result never shares its list with the
        ' caller's destination data.
        Dim destList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection

        ' sourceList must not be Nothing, because For Each enumerates it directly; an empty list
        ' yields an empty collection.
        For Each wsrc As DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new V72 item. A Nothing entry
            ' in sourceList comes back as Nothing and is still added, so positions stay aligned
            ' with the source.
            destList.Add(ConvertItem(wsrc, Nothing, IsMonochrome))
        Next

        Return destList

    End Function

    '**********************************************************************************
    '* Summary   : Move
    '* Arguments : sourceList
    '*           : destList
    '*           : intStartIndex
    '*           : IsMonochrome
    '* Return    : 
    '**********************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CTrackInfoCollection,
                                          ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection,
                                          ByVal intStartIndex As Integer,
                                          ByVal IsMonochrome As Boolean) As Integer

        ' Holds, in ascending order, the destination indexes that may receive a source item; it
        ' grows one slot at a time through ReDim Preserve.
        Dim aryAddFlag() As Integer = Nothing
        ' intAdd counts the collected slots, and intOrg counts the slots already filled and
        ' becomes the return value.
        Dim intAdd As Integer = 0
        Dim intOrg As Integer = 0
        Dim cntVer As Integer

        With destList
            ' The scan runs only when intStartIndex is at most the last index. For example, with
            ' Count = 5, a start of 4 scans item 4, while a start of 5 or more scans
            ' nothing and the function returns 0.
            If (intStartIndex < .Count) = True Then
                For cntVer = intStartIndex To .Count - 1
                    ' Only destination items whose V72 EditFlag is Modified are collected as
                    ' slots.
                    Select Case .Item(cntVer).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified,
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' Example: with Count = 6, a start of 2 and items 3 and 5 Modified,
                            ' this gives aryAddFlag = {3, 5} and intAdd = 2.
                            ReDim Preserve aryAddFlag(intAdd)
                            aryAddFlag(intAdd) = cntVer
                            intAdd += 1
                    End Select
                Next

                If (intAdd > 0) Then
                    ' Each source item flagged Origin, ReadOnly or Change takes the next collected
                    ' slot, in order. Items with other flags are skipped and use no slot; once
                    ' every collected slot is filled, the remaining items are not moved.
                    For Each wsrc As DataObjectV70.Device.UserAuth.CTrackInfo In sourceList
                        ' A source item matches when its V70 EditFlag is Registered or Modified.
                        Select Case wsrc.EditFlag
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered,
                                DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered,
                                DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops before indexing past the collected slots; with two slots,
                                ' a third matching source item ends the loop.
                                If intOrg >= intAdd Then Exit For
                                ' ConvertItem overwrites the existing destination object in place,
                                ' so its return value is not needed. Continuing the example, the
                                ' first matching source item fills destination item 3 and the
                                ' second fills item 5.
                                ConvertItem(wsrc, .Item(aryAddFlag(intOrg)), IsMonochrome)
                                intOrg += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns how many destination items were overwritten, which is below intAdd when fewer
        ' source items match; unfilled slots keep their previous contents. destList itself is
        ' never replaced, even though it is passed ByRef.
        Return intOrg

    End Function
    '**********************************************************************************
    '* Summary   : ConvertItem
    '* Arguments : source
    '*           : dest
    '*           : IsMonochrome
    '* Return    : 
    '**********************************************************************************
    Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CTrackInfo,
                                       ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo,
                                       ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo

        ' A Nothing source yields Nothing rather than an empty item, even when a dest was
        ' supplied.
        If (source Is Nothing) Then
            Return Nothing
        End If

        ' When a dest is supplied, its fields are overwritten in place, which is how
        ' MoveCollection updates existing items.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
        End If

        With dest
            ' TrackSetting is always replaced by a new object because Nothing is passed as dest,
            ' so any setting on a reused item is discarded.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            '------------------------------------------------------------------------------------------------------------
            ' *** TrackCounter ***
            '------------------------------------------------------------------------------------------------------------
            If (source.TrackCounter IsNot Nothing) Then
                ' A fresh counter object and fresh lists are built each time, so counters already
                ' on a reused item are never mixed with the source's.
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim cntTrack As Integer = 0
                    '------------------------------------------------------------------------------------------------------------
                    ' *** TotalCounterList ***
                    '------------------------------------------------------------------------------------------------------------
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each source counter list must be non-Nothing because Count() is called on
                    ' it; an empty list leaves the new V72 list empty.
                    For cntTrack = 0 To source.TrackCounter.TotalCounterList.Count() - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(cntTrack), Nothing))
                    Next
                    '------------------------------------------------------------------------------------------------------------
                    ' *** CopyCounterList ***
                    '------------------------------------------------------------------------------------------------------------
                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cntTrack = 0 To source.TrackCounter.CopyCounterList.Count() - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(cntTrack), Nothing))
                    Next
                    '------------------------------------------------------------------------------------------------------------
                    ' *** PrintCounterList ***
                    '------------------------------------------------------------------------------------------------------------
                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cntTrack = 0 To source.TrackCounter.PrintCounterList.Count() - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(cntTrack), Nothing))
                    Next

                    '------------------------------------------------------------------------------------------------------------
                    ' *** ScanFaxCounterList ***
                    '------------------------------------------------------------------------------------------------------------
                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For cntTrack = 0 To source.TrackCounter.ScanFaxCounterList.Count() - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(cntTrack), Nothing))
                    Next

                    '------------------------------------------------------------------------------------------------------------
                    ' *** TotalSizeCounterList ***
                    '------------------------------------------------------------------------------------------------------------
                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For cntTrack = 0 To source.TrackCounter.TotalSizeCounterList.Count() - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(cntTrack), Nothing))
                    Next
                End With

            End If
            ' The V70 flag is mapped through CCommon.GetEditFlag rather than assigned directly,
            ' since it belongs to the V70 enumeration.
            .EditFlag = UnityToUnity.V70toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest

        End With

    End Function

    ''' <summary>
    ''' Copies the track setting field by field into dest, creating dest when it is Nothing. Because
    ''' dest is ByRef, a caller's Nothing variable receives the new instance. source must not be
    ''' Nothing, as its members are read without a check.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTrackSetting,
                                               ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting,
                                               ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

            ' The nested TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit and
            ' FunctionLimit objects are filled in place, so they must already exist on both dest
            ' and source.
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

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            '==============================================================================
            '   CFunctionLimit
            '==============================================================================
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

                ' On a colour device the copy, print and print-send restrictions are kept exactly
                ' as given.
                If (Not IsMonochrome) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device "BlackOnly" is widened to "All". For example,
                    ' EnableCopy2 = "BlackOnly" becomes "All", while any other value passes
                    ' through unchanged.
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
                'Scan, Fax All Color
                .EnableScan2 = source.FunctionLimit.EnableScan2
                ' Scan and fax-send limits are copied unchanged, whatever IsMonochrome says.
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            '==============================================================================

            Return dest

        End With

    End Function

    '**********************************************************************************
    '* Summary   : クラスConvertTypeCounter
    '* Arguments : source   変換元
    '*           : dest   変換先
    '* Return    : 変換先のインスタンス
    '**********************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter,
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        ' Because dest is ByRef, a caller passing a Nothing variable gets it set to the new
        ' counter. ConvertItem passes Nothing literally, so each list entry is a new object.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            ' CounterType and Count are copied as they are, with no conversion between versions.
            .CounterType = source.CounterType
            .Count = source.Count

            Return dest

        End With

    End Function

    '**********************************************************************************
    '* Summary   : クラスConvertSizeCounter
    '* Arguments : source   変換元
    '*           : dest   変換先
    '* Return    : 変換先のインスタンス
    '**********************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter,
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        ' Works like ConvertTypeCounter but carries SizeCode instead of CounterType; source must
        ' not be Nothing, since it is read without a check.
        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

            Return dest

        End With

    End Function

End Class
End Namespace
