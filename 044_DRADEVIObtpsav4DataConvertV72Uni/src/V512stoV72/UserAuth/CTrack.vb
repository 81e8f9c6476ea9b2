' Converts track records from the V512s user-auth data objects into their V72 counterparts.
' CreateCollection builds a new V72 collection with a fresh object for each source item.
' MoveCollection instead overwrites existing destination items flagged Appended, starting at a
' given index, with source items flagged Registered, Modified or Deleted, pairing them in order.
' Both paths go through ConvertItem, which fills the settings through ConvertTrackSetting,
' rebuilds the counters through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag
' through CCommon.GetEditFlag. IsMonochrome is passed down only to choose the function-limit
' strings in ConvertTrackSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V512stoV72.UserAuth
Public Class CTrack


    ''' <summary>
    ''' The result keeps source order with one entry per source item; a Nothing source entry becomes
    ''' a Nothing entry, because ConvertItem returns Nothing for it, and an empty source gives an
    ''' empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfoCollection
        Dim lList As New DataObjectV72.Device.UserAuth.CTrackInfoCollection()
        For Each item As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new V72 object for each item.
            lList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return lList
    End Function

    ''' <summary>
    ''' Returns how many destination items were overwritten. Example: destList has 5 items,
    ''' intStartIndex is 2, and items 2 and 4 are Appended; the source flags are Registered, another
    ''' flag, Modified, Deleted. The first source item goes into dest(2), the third into dest(4),
    ''' the fourth finds no slot left, and 2 is returned. Items are edited in place; destList itself
    ''' is never reassigned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                           ByRef destList As DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                           ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
        ' idx collects the destination indices of Appended items, grown one slot at a time with
        ' ReDim Preserve, and stays Nothing when none are found.
        Dim idx() As Integer = Nothing
        Dim idxCount As Integer = 0
        Dim intCounter As Integer = 0

        With destList
            ' Nothing is moved, and 0 is returned, unless intStartIndex is at most the last index of
            ' destList.
            If Not (intStartIndex >= .Count) Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        ' Only items flagged Appended are treated as slots that can receive source
                        ' data.
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve idx(idxCount)
                            idx(idxCount) = i
                            idxCount = idxCount + 1
                    End Select
                Next

                If 0 < idxCount Then
                    ' Once every collected slot is filled, the remaining qualifying
                    ' source items are not moved.
                    For Each item As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If intCounter >= idxCount Then Exit For
                                ' The return value is ignored because the destination item is
                                ' changed in place. Its EditFlag is overwritten with the mapped
                                ' source flag, so it no longer reads Appended afterwards. When
                                ' source.TrackCounter is Nothing, the item keeps its existing
                                ' TrackCounter.
                                ConvertItem(item, .Item(idx(intCounter)), IsMonochrome)
                                intCounter = intCounter + 1
                            Case Else
                                'nop
                        End Select
                    Next

                Else
                    'nop
                End If
            Else
                'nop
            End If
        End With

        Return intCounter
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV72.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CTrackInfo
        ' A Nothing source returns Nothing and leaves dest untouched.
        If (source Is Nothing) Then Return Nothing
        If (dest Is Nothing) Then
            dest = New DataObjectV72.Device.UserAuth.CTrackInfo()
        End If
        With dest
            ' ConvertTrackSetting is given Nothing, so a new settings object always replaces any
            ' settings dest already had. It reads source.TrackSetting members without a check, so
            ' a Nothing TrackSetting throws a NullReferenceException here.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            If (source.TrackCounter IsNot Nothing) Then
                .TrackCounter = New DataObjectV72.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim count As Integer = 0
                    ' Each counter list is rebuilt from empty in source order; every source list
                    ' must be non-Nothing because its Count is read directly.
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For count = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(count), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For count = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(count), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For count = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(count), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For count = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(count), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For count = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(count), Nothing))
                    Next
                End With
            End If
            ' The flag is mapped through the shared helper rather than assigned, because the V512s
            ' and V72 edit-flag enums are separate types.
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V512stoV72.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' dest is ByRef, so when a Nothing variable is passed the caller's variable receives the new
    ''' object. Values are assigned into the nested objects of dest such as TotalPrint, BwPrint and
    ''' FunctionLimit, so those must already be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                              ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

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

            ' Example on a colour device (IsMonochrome False): ColorPrint.IsPrint False with
            ' BwPrint.IsPrint True gives "BlackOnly" for copy, print and print-send. Any case with
            ' colour printing allowed gives "All", and neither allowed gives "Off". On a
            ' monochrome device those three are always "All". Fax and scan depend only on
            ' ColorSend.IsSend in both branches: True gives "All", otherwise "BlackOnly".
            With .FunctionLimit
                If Not IsMonochrome Then
                    If (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf (source.ColorPrint.IsPrint = False) AndAlso (source.BwPrint.IsPrint = True) Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf (source.ColorPrint.IsPrint = True) AndAlso (source.BwPrint.IsPrint = False) Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' Both custom patterns are always disabled; no source value is read for them.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False

        End With
        Return dest
    End Function

    ''' <summary>
    ''' Copies CounterType and Count into dest, creating dest only when it is Nothing; source must
    ''' be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then
            dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying SizeCode and Count; source must be non-Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then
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
