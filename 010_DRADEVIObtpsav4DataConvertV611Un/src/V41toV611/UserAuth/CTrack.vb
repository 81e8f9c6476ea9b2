' Converts user-authentication track data from the V41 data objects into the V611 data objects,
' either building a new V611 collection or writing into pending entries of an existing one.
' CreateCollection and MoveCollection both hand each track to ConvertItem. ConvertItem passes the
' setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each converter fills the destination object it is given, or creates one when
' it is Nothing, and then returns it. Besides plain copies, the setting converter derives the V611
' function-limit strings from the V41 print and send flags and turns the custom patterns off.
Namespace V41toV611.UserAuth
Public Class CTrack


#Region " Methods (6) "

    ' Public Methods (6) 

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObjectV611.Device.UserAuth.CTrackInfoCollection

        ' Builds the new collection in source order, and an empty source gives an empty
        ' collection. Each item gets a newly created destination because Nothing is passed. A
        ' Nothing item is added as Nothing, since ConvertItem returns Nothing for it.
        Dim destList = New DataObjectV611.Device.UserAuth.CTrackInfoCollection

        For Each item As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Overwrites pending entries of destList in place instead of appending. Destination entries at
    ''' or after intStartIndex that are flagged Deleted or Modified are paired in order with source
    ''' entries flagged Registered, Appended or Modified. The return value is the number of pairs
    ''' converted. Example: if indices 2 to 5 are flagged Modified, Registered, Deleted and
    ''' Modified, the slots are 2, 4 and 5. Five qualifying source items fill those three slots and
    ''' return 3, while two items fill 2 and 4 and return 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV611.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim j As Integer
        ' Holds the destination indices of the pending slots and grows by one element per slot. It
        ' stays Nothing when no slot is found.
        Dim diffItem() As Integer = Nothing

        '(1)まず処理が必要なデータのデータIndex群をテンポラリ変数に格納します。
        j = 0
        ' k counts the source items already written and also serves as the next position to read
        ' in diffItem.
        Dim k As Integer = 0
        With destList
            ' The scan runs only when intStartIndex is within the list. With Count 5, a start
            ' of 3 checks items 3 and 4, while a start of 4 checks item 4 only.
            If intStartIndex < .Count Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted

                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            '対象外
                            Continue For
                    End Select

                    ReDim Preserve diffItem(j)
                    diffItem(j) = i
                    j += 1
                Next i

                '既存の未処理データが無ければ何もしません。
                If j > 0 Then
                    For Each item As DataObjectV41.Device.UserAuth.CTrackInfo In sourceList
                        With item
                            Select Case .EditFlag
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '(データなし)
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended

                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                                Case Else
                                    '対象外
                                    Continue For
                            End Select
                        End With

                        ' Checked before converting, so the loop stops as soon as every pending
                        ' slot is filled and any further qualifying source items are left
                        ' unconverted.
                        If k >= j Then Exit For
                        ' ConvertItem writes into the existing destination object, so the list
                        ' keeps the same element at that index and only its contents change,
                        ' EditFlag included.
                        ConvertItem(item, .Item(diffItem(k)))
                        k += 1
                    Next
                End If
            End If
        End With

        Return k
    End Function


    ''' <summary>
    ''' Returns Nothing for a Nothing source and leaves dest untouched. TrackSetting is always
    ''' replaced with a new object because Nothing is passed for it. TrackCounter is replaced only
    ''' when the source has one; otherwise any counter already on dest stays as it was.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo, _
                       ByVal dest As DataObjectV611.Device.UserAuth.CTrackInfo) As DataObjectV611.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.CTrackInfo
        End If

        Dim i As Integer

        With dest

            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New DataObjectV611.Device.UserAuth.Parameter.CTrackCounter

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    i = 0
                    'ToTalCounter
                    .TotalCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each counter list is rebuilt from scratch, so the destination lists hold
                    ' exactly the converted source entries in the same order. A source list with
                    ' Count 0 gives an empty list.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next i

                    'Copy
                    .CopyCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1

                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next i

                    'Print
                    .PrintCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1

                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next i

                    'ScanFax
                    .ScanFaxCounterList = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1


                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    'ToTalSize
                    .TotalSizeCounterList = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1

                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With

            End If

            ' EditFlag goes through the shared mapping in Common.CCommon rather than being copied
            ' directly, since the V41 and V611 enums are separate types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Reads source and its sub-objects without a Nothing check, so callers must pass a fully
    ''' populated source. The nested With blocks write into the TotalPrint, BwPrint and other
    ''' sub-objects that dest already holds, so those must exist once dest is constructed.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, _
                   ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV611.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CTrackSetting
        End If


        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType

            'パラメータ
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

            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With


            ' Both limit pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
            ' unchanged.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            With .FunctionLimit
                ' The copy, print-send and print limits all take one shared value from the two V41
                ' print flags. Both flags on, or color only, gives All; black-and-white only gives
                ' BlackOnly; neither gives Off. For example, ColorPrint.IsPrint True with
                ' BwPrint.IsPrint False still yields All.
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"
                ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"
                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"
                End If

                ' Fax send and scan depend only on ColorSend.IsSend and are never set to Off: True
                ' gives All and False gives BlackOnly.
                If source.ColorSend.IsSend Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"
                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If
            End With

            ' The custom patterns are not taken from the V41 source and are always disabled,
            ' whatever dest held before.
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
    ''' Reuses a supplied dest or creates one. Because dest is ByRef, a variable passed as dest
    ''' receives the new object as well as the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying the size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function


#End Region

End Class
End Namespace
