' Converts user-authentication track records from the V40 data objects into their V67
' counterparts. CreateCollection builds a new V67 collection by passing each V40 track through
' ConvertItem. MoveCollection instead writes converted tracks into existing destination slots that
' are flagged Appended. ConvertItem delegates the setting block to ConvertTrackSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. Each Convert method takes an optional
' destination, creates one when it is Nothing, and returns the object it filled.
Imports V40Auth = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V40Param = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports V40Enum = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine
Imports V67Auth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports V67Param = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports V67Enum = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine

Namespace V40toV67.UserAuth

''' <summary>
''' Holds only Shared functions and no fields, so callers need no instance and no particular call
''' order.
''' </summary>
Public Class CTrack

    '   *****************************************************************************
    '    Procedure:      Public Shared Function CreateCollection(sourceList As CTrackInfoCollection) As CTrackInfoCollection
    '    Parameters:     [in] sourceList: 
    '    Return value:   The converted collection.
    '   *****************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As V40Auth.CTrackInfoCollection) As V67Auth.CTrackInfoCollection
        ' A new collection is built for every call, so the V40 source list is never changed.
        Dim destList As New V67Auth.CTrackInfoCollection()
        For Each sourceItem As V40Auth.CTrackInfo In sourceList
            ' Passing Nothing makes ConvertItem create a fresh V67 item for each entry, and source
            ' order is kept. A Nothing entry in the source comes back as Nothing and is passed to
            ' Add as such.
            destList.Add(ConvertItem(sourceItem, Nothing))
        Next
        Return destList
    End Function

    '   *****************************************************************************
    '    Overview:       Move the CList to CCollection, expecting that the flag is "Add"
    '    Parameters:     [in] sourceList
    '                    [in,out] destList
    '                    [in] intStartIndex
    '    Return value:   Number of copied items.
    '   *****************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As V40Auth.CTrackInfoCollection, ByRef destList As V67Auth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' ixTarget walks destination slot positions. aryTarget collects the positions of slots
        ' that may receive data, in ascending order.
        Dim ixTarget As Integer
        Dim aryTarget As Integer() = Nothing
        ' indexCounter is both the number of eligible slots found and the next free position in
        ' aryTarget.
        Dim indexCounter As Integer = 0
        ' copyCount counts converted items, is the next aryTarget position to fill, and is the
        ' function result.
        Dim copyCount As Integer = 0

        With destList
            ' Slots are scanned only when intStartIndex is at most Count - 1. Otherwise nothing is
            ' copied and 0 is returned.
            If (intStartIndex <= .Count - 1) Then
                ' Scans only from intStartIndex onward, so earlier slots are never overwritten
                ' even if they are flagged Appended.
                For ixTarget = intStartIndex To .Count - 1
                    Select Case (.Item(ixTarget).EditFlag())
                        Case V67Enum.EEditFlag.Appended, V67Enum.EEditFlag.Appended
                            ' The array grows by one element per match, so after the scan it holds
                            ' exactly indexCounter positions.
                            ReDim Preserve aryTarget(indexCounter)
                            aryTarget(indexCounter) = ixTarget
                            indexCounter += 1
                    End Select
                Next ixTarget

                '   *************************************************************************
                '    Execute
                '   *************************************************************************
                If (indexCounter > 0) Then
                    '   ---------------------------------------------------------------------
                    '    Copy configured profiles to the list
                    '   ---------------------------------------------------------------------
                    For Each SourceChild As V40Auth.CTrackInfo In sourceList
                        ' Source items with any other edit flag are skipped and do not use up a
                        ' slot. Example: destination flags (Registered, Appended, Appended) with
                        ' intStartIndex 0 give aryTarget {1, 2}. Source flags (Modified, another
                        ' flag, Registered, Deleted) then fill slot 1 with the first item and slot
                        ' 2 with the third. The fourth item stops the loop, and 2 is returned.
                        Select Case (SourceChild.EditFlag())
                            '   -----------------------------------------------------------------
                            '    Flag checking
                            '   -----------------------------------------------------------------
                            Case V40Enum.EEditFlag.Registered, V40Enum.EEditFlag.Modified, V40Enum.EEditFlag.Deleted
                                ' The converted item is written into the existing slot object, so
                                ' the return value is not needed. Once every slot is filled, the
                                ' remaining items are not moved.
                                If copyCount >= indexCounter Then Exit For
                                ' ConvertItem also overwrites the slot's EditFlag with the value
                                ' mapped from the source flag, so a filled slot generally stops
                                ' showing Appended.
                                ConvertItem(SourceChild, .Item(aryTarget(copyCount)))
                                copyCount += 1
                        End Select
                    Next SourceChild
                End If
            End If

        End With

        ' Returns 0 when intStartIndex is past the end, when no Appended slot exists, or when no
        ' source item has a qualifying flag.
        Return copyCount
    End Function

    '   *****************************************************************************
    '    Procedure:      Public Shared Function ConvertItem(source As CTrackInfo, dest As CTrackInfo) As CTrackInfo
    '    Parameters:     [in] source: 
    '                    [out] dest: 
    '   *****************************************************************************
    Public Shared Function ConvertItem(ByVal source As V40Auth.CTrackInfo, ByVal dest As V67Auth.CTrackInfo) As V67Auth.CTrackInfo
        ' A missing source yields Nothing and leaves any supplied destination untouched.
        If (source Is Nothing) Then
            Return Nothing
        End If
        ' dest is passed ByVal, so a new item made here reaches the caller only through the return
        ' value.
        If (dest Is Nothing) Then
            dest = New V67Auth.CTrackInfo()
        End If

        Dim i As Integer

        With dest
            ' ------------------------------------------------------------------------------------------------
            '    Init Track Setting
            ' ------------------------------------------------------------------------------------------------
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' ------------------------------------------------------------------------------------------------
            '    Init Track Counter
            ' ------------------------------------------------------------------------------------------------
            If (Not source.TrackCounter Is Nothing) Then
                ' When the source has no counter, this block is skipped, and a reused destination
                ' keeps whatever TrackCounter it already had.
                .TrackCounter = New V67Param.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    .TotalCounterList = New V67Param.CTypeCounterCollection()
                    ' Every destination counter list is recreated and refilled in source order,
                    ' one converted entry per source entry. Earlier counter contents are therefore
                    ' replaced, not merged.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i

                    '   -------------------------------------------------------------------------------------
                    '    UserAuth Spec 1.0
                    '   -------------------------------------------------------------------------------------
                    .CopyCounterList = New V67Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i
                    .PrintCounterList = New V67Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i
                    .ScanFaxCounterList = New V67Param.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i
                    '   ---------------------------------------------------------------------------------
                    '   -- Support size
                    '   ---------------------------------------------------------------------------------
                    .TotalSizeCounterList = New V67Param.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With
            End If
            ' The V40 edit flag is mapped through the shared helper rather than copied, because
            ' the two versions use separate enumerations.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            ' Carries over whether a counter clear is requested, so a pending clear survives the
            ' conversion.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    '   *****************************************************************************
    '    Procedure:      Public Shared Function ConvertTrackSetting(source As CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
    '    Parameters:     [in] source: 
    '                    [in,out] dest: 
    '   *****************************************************************************
    Public Shared Function ConvertTrackSetting(ByVal source As V40Param.CTrackSetting, ByRef dest As V67Param.CTrackSetting) As V67Param.CTrackSetting
        ' dest is ByRef, so when a caller passes a variable holding Nothing, that variable
        ' receives the new object as well as the return value.
        If (dest Is Nothing) Then
            dest = New V67Param.CTrackSetting()
        End If

        With dest
            ' Identity, name, info and password fields are copied one-to-one. The limit groups
            ' below are written into sub-objects that the V67 setting already holds, not replaced.
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            '   ---------------------------------------------------------------------------------
            '    Track password
            '   ---------------------------------------------------------------------------------
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            '   ---------------------------------------------------------------------------------
            ' Total print counter for both color and black
            '   ---------------------------------------------------------------------------------
            With .TotalPrint
                ' Only the limit value and its switch are copied here. Total print has no
                ' print-permission flag to carry over.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '   ---------------------------------------------------------------------------------
            '    Black only print setting
            '   ---------------------------------------------------------------------------------
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            '   ---------------------------------------------------------------------------------
            '    Color print setting
            '   ---------------------------------------------------------------------------------
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            '   ---------------------------------------------------------------------------------
            '    Color send setting
            '   ---------------------------------------------------------------------------------
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '   ---------------------------------------------------------------------------------
            '    Box number limit
            '   ---------------------------------------------------------------------------------
            With .BoxNumberLimit
                ' All four box-limit fields are copied independently, so their values are kept as
                ' they stand in the source.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
            '   ---- Copy function
            With .FunctionLimit
                '   ------------------------------------------------------------------------------
                ' FuncProp/FuncColorCopy
                ' FuncProp/FuncBwCopy
                ' FuncProp/FuncEnableCopy2
                If (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True) Then
                    ' The print mapping depends mainly on colour. Colour allowed gives All
                    ' whatever the black setting is, so (colour True, black False) also gives All.
                    ' Colour refused with black allowed gives BlackOnly, and both refused gives
                    ' Off. Copy, print-send and print permissions always receive the same value.
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True) Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False) Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    ' source.ColorPrint.IsPrint = False And source.BwPrint.IsPrint = False
                    .EnableCopy2 = "Off"
                    ' Off is reached only when neither colour nor black printing is allowed in the
                    ' source.
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If
                '   ------------------------------------------------------------------------------
                ' FuncProp/FuncColorSend
                ' FuncProp/FuncBwSend
                ' FuncProp/FuncEnableFaxSend2
                ' FuncProp/FuncColorScan
                ' FuncProp/FuncBwScan
                ' FuncProp/FuncEnableScan2
                If (source.ColorSend.IsSend = True) Then
                    ' Fax send and scan depend only on the colour-send flag. They become All when
                    ' it is set and BlackOnly otherwise, so this mapping never produces Off.
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            '   ---------------------------------------------------------------------------------
            '   5.0 No use Copy pattern
            '   ---------------------------------------------------------------------------------
            With .CopyCustomPattern
                ' Set unconditionally, so the converted setting never carries an active copy
                ' pattern whatever the source contained.
                .IsEnable = False
            End With

            '   ---------------------------------------------------------------------------------
            '   5.0 No Use Scan pattern
            '   ---------------------------------------------------------------------------------
            With .ScanCustomPattern
                ' Scan patterns are likewise always switched off, with no dependence on the
                ' source.
                .IsEnable = False
            End With
        End With

        Return dest
    End Function

    '   *****************************************************************************
    '    Procedure:      Public Shared Function ConvertTypeCounter(source As CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
    '    Parameters:     [in] source: 
    '                    [in,out] dest: 
    '   *****************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As V40Param.CTypeCounter, ByRef dest As V67Param.CTypeCounter) As V67Param.CTypeCounter
        ' Same create-when-Nothing rule as the other converters. ConvertItem always passes
        ' Nothing, so every call from there produces a new counter.
        If (dest Is Nothing) Then
            dest = New V67Param.CTypeCounter()
        End If

        With dest
            ' The counter kind and its value are copied as they stand, with no translation between
            ' versions.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    '   *****************************************************************************
    '    Procedure:      Public Shared Function ConvertSizeCounter(source As CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
    '    Parameters:     [in] source: 
    '                    [in,out] dest: 
    '   *****************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As V40Param.CSizeCounter, ByRef dest As V67Param.CSizeCounter) As V67Param.CSizeCounter
        ' A new size counter is created when no destination is given, and because dest is ByRef
        ' the caller's variable receives it.
        If (dest Is Nothing) Then
            dest = New V67Param.CSizeCounter()
        End If

        With dest
            ' The size code and count are copied directly, so both versions must use the same
            ' size-code values.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class

End Namespace
