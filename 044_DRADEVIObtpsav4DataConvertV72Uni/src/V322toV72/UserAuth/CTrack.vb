' Converts user-authentication tracking records from the V322 data objects to the V72 data
' objects. CreateCollection builds a new V72 collection with one converted item per source item.
' MoveCollection instead overwrites existing destination entries flagged Appended or Modified,
' pairing them with source items by order. Both go through ConvertItem, which rebuilds the track
' setting with ConvertTrackSetting and copies the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is passed down unchanged and is read only when
' ConvertTrackSetting derives the function limits.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine

Namespace V322toV72.UserAuth
    Public Class CTrack

#Region "Method"

        ''' <summary>
        ''' Each source item is converted with a Nothing destination, so ConvertItem allocates a
        ''' fresh V72 item each time. A Nothing source item comes back as Nothing and is still
        ''' passed to Add, so one Add call is made per source item.
        ''' </summary>
        Public Shared Function CreateCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                ByVal IsMonochrome As Boolean) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection

            For Each SourceItem As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(SourceItem, Nothing, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Entries are changed in place
        ''' through the collection's items, so destList itself is never replaced. Example:
        ''' intStartIndex 0, destination flags [Appended, Registered, Modified] give slots {0, 2}.
        ''' Source flags [Registered, other, Appended, Modified] then fill slot 0 with the first
        ''' item, skip the second, and fill slot 2 with the third. The fourth hits the slot limit,
        ''' so the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfoCollection, _
                                ByVal intStartIndex As Integer, _
                                ByVal IsMonochrome As Boolean) _
                                    As Integer

            ' intD collects the destination indices of the writable slots in ascending order, and
            ' intStore counts them. intProcRecord counts the slots already filled and is the
            ' return value.
            Dim intD() As Integer = Nothing
            Dim intStore As Integer = 0
            Dim intProcRecord As Integer = 0

            ' indexデータベース項目ごとのLoop
            With destList
                ' Slots are only gathered when at least one record lies from intStartIndex onward.
                ' Otherwise nothing is filled and 0 is returned.
                If intStartIndex < .Count Then
                    For intL As Integer = intStartIndex To (.Count - 1)
                        Select Case .Item(intL).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ' The array grows by one element per matching entry, and Preserve
                                ' keeps the indices already stored.
                                ReDim Preserve intD(intStore)
                                intD(intStore) = intL
                                intStore += 1
                        End Select
                    Next
                    ' With no Appended or Modified entries, the source list is not walked at all
                    ' and 0 is returned.
                    If intStore > 0 Then
                        For Each SourceItem As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                            Select Case SourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Source and destination are paired by order: the n-th
                                    ' Add/Update/NoChange source item fills the n-th Add/Update
                                    ' slot in intD. Once every slot is filled, the remaining
                                    ' source items are not moved.
                                    If intProcRecord >= intStore Then Exit For
                                    ' Because a non-Nothing destination is passed, ConvertItem
                                    ' writes into the existing V72 item, so its return value can
                                    ' be ignored.
                                    ConvertItem(SourceItem, .Item(intD(intProcRecord)), IsMonochrome)
                                    intProcRecord += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intProcRecord

        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. A Nothing dest gets a new
        ''' V72 item. Otherwise the given object is filled in place and returned, which is how
        ''' MoveCollection updates entries.
        ''' </summary>
        Public Shared Function ConvertItem( _
                                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, _
                                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo, _
                                ByVal IsMonochrome As Boolean) _
                                    As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo

            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CTrackInfo
            End If
            With dest
                ' The setting is always rebuilt from a new object, so on an in-place update the
                ' previous TrackSetting object is replaced rather than edited.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, TrackCounter is left as it was. That is Nothing
                ' for a new item, or the old counter when overwriting an existing entry.
                If (Not source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim intL As Integer = 0

                        ' Each counter list is recreated before filling, so an overwritten entry
                        ' never keeps counters from its previous contents. Every element goes
                        ' through ConvertTypeCounter with a Nothing destination, producing new
                        ' objects in the same order.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intL = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add( _
                                ConvertTypeCounter( _
                                            source.TrackCounter.TotalCounterList.Item(intL), _
                                            Nothing) _
                                                        )
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intL = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add( _
                                ConvertTypeCounter( _
                                            source.TrackCounter.CopyCounterList.Item(intL), _
                                            Nothing) _
                                                        )
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intL = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add( _
                                ConvertTypeCounter( _
                                            source.TrackCounter.PrintCounterList.Item(intL), _
                                            Nothing) _
                                                        )
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intL = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add( _
                                ConvertTypeCounter( _
                                            source.TrackCounter.ScanFaxCounterList.Item(intL), _
                                            Nothing) _
                                                        )
                        Next
                        ' Size counters follow the same pattern but go through ConvertSizeCounter,
                        ' carrying SizeCode instead of CounterType.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intL = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add( _
                                ConvertSizeCounter( _
                                            source.TrackCounter.TotalSizeCounterList.Item(intL), _
                                            Nothing) _
                                                        )
                        Next
                    End With
                End If
                ' The V322 edit flag is mapped to the V72 enumeration by the shared helper, so
                ' MoveCollection's Registered and other states carry over to the result.
                .EditFlag = V322toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Scalar settings and the limit groups are copied field by field. FunctionLimit is derived
        ''' from the print and send flags, and the custom patterns are forced off. dest is ByRef, so
        ''' a caller's Nothing variable receives the newly created object as well as the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting, _
                                    ByVal IsMonochrome As Boolean) _
                                                            As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTrackSetting
            End If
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
                ' Only IsSend is carried for colour sending; it later also decides the fax and
                ' print-send limits.
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' For colour devices, copy, scan and print share one value. If colour printing
                    ' is allowed it is "All" whatever the black-and-white flag. If only
                    ' black-and-white printing is allowed it is "BlackOnly", and if neither is
                    ' allowed it is "Off". Example: ColorPrint.IsPrint False with BwPrint.IsPrint
                    ' True gives "BlackOnly" for all three.
                    If Not IsMonochrome Then
                        ' ColorPrintとBwPrintからColor設定を行う
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        ' Fax send and print send are never set to "Off" here. A source without
                        ' colour sending falls back to "BlackOnly".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' Monochromeの場合はColorは適応外なので何でもＯＫ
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

                ' Both custom patterns are set to disabled rather than copied from the source.
                .CopyCustomPattern.IsEnable = False
                .ScanCustomPattern.IsEnable = False
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Being
        ''' ByRef, a caller's variable also receives the created object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) _
                                                                                As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count. A Nothing dest is
        ''' replaced by a new object, which is then returned.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) _
                                                                                As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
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
