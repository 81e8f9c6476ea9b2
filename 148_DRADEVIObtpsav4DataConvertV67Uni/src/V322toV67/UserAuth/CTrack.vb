' Converts track records from V322 data objects into V67 data objects, copying track settings,
' counter lists, edit flags and the counter-clear flag. CreateCollection builds a new V67 list
' with one converted item per source item, while MoveCollection writes converted items into
' reusable slots of an existing V67 list. Both go through ConvertItem, which hands the setting to
' ConvertTrackSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. The
' IsMonochrome flag is passed down unchanged and only affects how ConvertTrackSetting fills the
' V67 function limits. All methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V322toV67.Common

Namespace V322toV67.UserAuth
Public Class CTrack

#Region " Methods "

#Region " Create Collection List "

    ''' ************************************************
    ''' <summary>
    ''' Function create collection destination the copy information data
    ''' </summary>
    ''' <param name="sourceList">Collection of V322.CTrackInfo</param>
    ''' <param name="IsMonochrome">True: Monochrome, False: color</param>
    ''' <returns>Collection of V67.CTrackInfo</returns>
    ''' ************************************************
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                                      ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfoCollection
        ' Every source item is converted into a fresh V67 object because Nothing is passed as the
        ' destination, so the new list keeps the source order and count; a Nothing source item
        ' adds a Nothing entry, since ConvertItem returns Nothing for it.
        Dim destList As New DataObjectV67.Device.UserAuth.CTrackInfoCollection
        Dim sourceItem As DataObjectV322.Device.UserAuth.CTrackInfo
        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, IsMonochrome))
        Next
        Return destList
    End Function
#End Region

#Region "StaffInfo"

    ''' ************************************************
    ''' <summary>
    ''' Function move collection destination the copy information data
    ''' </summary>
    ''' <param name="sourceList">Collection of V322.CTrackInfo</param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="IsMonochrome">True: Monochrome, False: color</param>
    ''' <returns>Number of items moved</returns>
    ''' ************************************************
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DataObjectV67.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal IsMonochrome As Boolean) As Integer
        ' normalIndex counts the reusable slots found in destList, and i counts the source items
        ' written into them, which is also the value returned.
        Dim index, normalIndex, i As Integer
        ' vIndex starts empty and grows by one with ReDim Preserve for each reusable slot, holding
        ' the destList indices in ascending order.
        Dim vIndex() As Integer = Nothing

        normalIndex = 0
        i = 0

        With destList
            ' When the start index is beyond the last slot, nothing is scanned or converted and
            ' 0 is returned.
            If (intStartIndex <= .Count - 1) Then
                For index = intStartIndex To .Count - 1
                    ' Only slots flagged Appended or Deleted are taken as reusable; for example,
                    ' flags Registered, Appended, Deleted, Modified from start index 0 give vIndex
                    ' = {1, 2}.
                    Select Case destList.Item(index).EditFlag
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve vIndex(normalIndex)
                            vIndex(normalIndex) = index
                            normalIndex += 1
                    End Select
                Next
                ' Without any reusable slot the source list is not read and 0 is returned.
                If normalIndex > 0 Then
                    For Each item As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                        ' Only source items flagged Registered or Modified are moved; items with
                        ' any other flag are skipped and take no slot.
                        Select Case item.EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every recorded slot has been filled; with vIndex =
                                ' {1, 2} and three eligible source items, the first two go into
                                ' slots 1 and 2 and the method returns 2.
                                If i >= normalIndex Then Exit For
                                ' The existing slot object is passed as the destination, so
                                ' ConvertItem overwrites it in place and its return value is not
                                ' needed.
                                ConvertItem(item, .Item(vIndex(i)), IsMonochrome)
                                i += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return i
    End Function
#End Region

#Region "CTrackInfo"

    ''' <summary>
    ''' Copies one V322 track into dest, or into a new V67 object when dest is Nothing, and returns
    ''' that object; a Nothing source returns Nothing without touching dest. The track setting is
    ''' always rebuilt as a new object, so a setting already on a reused dest is replaced. The
    ''' counters are replaced only when the source has a TrackCounter; otherwise a reused dest keeps
    ''' its previous counters. Each counter list is created empty before it is filled, so items from
    ''' a reused dest never carry over. All five source counter lists must be non-null, because
    ''' Count() is called on each of them.
    ''' </summary>
    Public Overloads Shared Function _
        ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, _
                    ByVal dest As DataObjectV67.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CTrackInfo
        Dim i As Integer

        If (source Is Nothing) Then
            Return Nothing
        End If

        If (dest Is Nothing) Then
            dest = New DataObjectV67.Device.UserAuth.CTrackInfo()
        End If

        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV67.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0

                    .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection()

                    While (i < source.TrackCounter.TotalCounterList.Count())
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        i += 1
                    End While

                    i = 0

                    .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection()

                    While (i < source.TrackCounter.CopyCounterList.Count())
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        i += 1
                    End While

                    i = 0

                    .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection()

                    While (i < source.TrackCounter.PrintCounterList.Count())
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        i += 1
                    End While

                    i = 0

                    .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection()

                    While (i < source.TrackCounter.ScanFaxCounterList.Count())
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        i += 1
                    End While

                    i = 0

                    .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection()

                    While (i < source.TrackCounter.TotalSizeCounterList.Count())
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        i += 1
                    End While
                End With
            End If
            ' The edit flag is not copied directly; it is mapped from the V322 enum to the V67
            ' enum through CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' ************************************************
    ''' <summary>
    ''' Function copy old data to new data
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsMonochrome">True: Monochrome, False: color</param>
    ''' <returns></returns>
    ''' ************************************************
    Public Overloads Shared Function _
        ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
                            ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so when the caller passes a Nothing variable, the new object is also
        ' assigned back to that variable.
        If (dest Is Nothing) Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CTrackSetting()
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword

            ' These With blocks write into sub-objects of dest and read the same sub-objects of
            ' source, so both must already exist, or a NullReferenceException is thrown.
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

            ' On a colour device, copy, scan and print become "All" whenever colour printing is
            ' allowed, "BlackOnly" when only black-and-white printing is allowed, and "Off" when
            ' neither is allowed. Fax send and print send follow ColorSend.IsSend. For example,
            ' ColorPrint.IsPrint = False, BwPrint.IsPrint = True and IsSend = False give
            ' "BlackOnly" for all five settings.
            With .FunctionLimit
                If Not IsMonochrome Then
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then  '111
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then '011
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then  '101
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else  '000
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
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

            ' The custom patterns are always disabled, because no source value is read for them.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        Return dest
    End Function
#End Region

#Region "CTypeCounter"

    ''' ************************************************
    ''' <summary>
    ''' Function copy old data to new data
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' ************************************************
    Public Overloads Shared Function _
        ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                           ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count into dest, creating dest when it is Nothing; because
        ' dest is ByRef, the new object is also assigned back to the caller's variable. source
        ' must be non-null.
        If (dest Is Nothing) Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "CSizeCounter"

    ''' ************************************************
    ''' <summary>
    ''' Function copy old data to new data
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' ************************************************
    Public Overloads Shared Function _
        ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                           ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count into dest, creating dest when it is Nothing, in the same
        ' way as ConvertTypeCounter; source must be non-null.
        If (dest Is Nothing) Then
            dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter()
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
