' Converts user-authorization track records from the V322 data model into the V65 model.
' ConvertItem is the core: it builds or fills one V65 track, passing the track's settings to
' ConvertTrackSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' CreateCollection uses it to build a fresh V65 collection item by item. MoveCollection instead
' writes converted items into existing slots of a V65 collection that are flagged Modified or
' Deleted. All members are shared and the class holds no fields, and the monochrome flag passed in
' only changes how the function permissions in the track settings are derived.
Namespace V322toV65.UserAuth
Public Class CTrack
    '------------------------------------------------------------------------------
    ' Function Name    : CreateCollection
    ' Description      : Create the CTrackInfoCollection based on V322 model.
    ' Argument         : sourceList(DataObjectV322.CTrackInfoCollection)
    '                  : IsMonochrome(Boolean)
    ' Returns          : Return a new collection of V65 model if successful,
    '                  : otherwise return an empty collecttion.
    ' Create Date      : 2015/05/23
    '------------------------------------------------------------------------------
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                                      ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfoCollection
        Dim col As New DataObjectV65.Device.UserAuth.CTrackInfoCollection()
        For Each item As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
            ' Each source item becomes one new V65 object in source order, so the result has the
            ' same count as the source and an empty source gives an empty collection; a Nothing
            ' entry makes ConvertItem return Nothing, which is still added.
            col.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return col
    End Function

    '------------------------------------------------------------------------------
    ' Function Name    : MoveCollection
    ' Description      : Convert the V322 collection to V65 collection and move to 
    '                  : the destination V65 collection.
    ' Argument         : sourceList(DataObjectV322.CTrackInfoCollection)
    '                  : destList(ByRef DataObjectV65.CTrackInfoCollection)
    '                  : intStartIndex(Integer)
    '                  : IsMonochrome(Boolean)
    ' Returns          : Integer - Return the count of moved items if successful
    '                  : otherwise return zero.
    ' Create Date      : 2015/05/23
    '------------------------------------------------------------------------------
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DataObjectV65.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal IsMonochrome As Boolean) As Integer
        ' arrIndex collects the destList indexes that may be overwritten, jj is how many it holds,
        ' and intMoveCnt counts items written and also points at the next free slot.
        Dim ii As Integer, jj As Integer
        Dim arrIndex() As Integer = Nothing
        jj = 0
        Dim intMoveCnt As Integer = 0
        With destList
            ' Scanning happens only when intStartIndex is at or below the last index. With 6 items, a
            ' start of 6 or more scans nothing and the function returns zero.
            If intStartIndex <= (.Count - 1) Then
                For ii = intStartIndex To .Count - 1
                    ' Only dest items whose V65 flag is Modified or Deleted count as reusable
                    ' slots; the empty Case body lets them fall through to the recording below,
                    ' while any other flag skips the index.
                    Select Case .Item(ii).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified _
                        , DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Deleted

                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve grows the array by one and keeps earlier entries, so arrIndex
                    ' holds the slot indexes in ascending order; starting from Nothing is allowed.
                    ReDim Preserve arrIndex(jj)
                    arrIndex(jj) = ii
                    jj = jj + 1
                Next
                If jj > 0 Then ' Move the moveable item only
                    ' Source items marked DEL, MODIFY or NONE each take the next recorded slot in
                    ' order. Any other flag is skipped and uses no slot. Such source items beyond
                    ' the recorded slots are not written.
                    For Each item As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                        ' Example: with start 2 and dest flags Modified, other, Deleted, Modified
                        ' at indexes 2 to 5, the slots are 2, 4 and 5; source flags Registered,
                        ' other, Deleted, Modified, Modified fill slots 2, 4 and 5, then the fifth
                        ' item finds intMoveCnt at 3 and the loop ends, so 3 is returned.
                        Select Case item.EditFlag
                            Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted _
                            , DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' Checked before converting so arrIndex is never read past its
                                ' last recorded slot.
                                If intMoveCnt >= jj Then Exit For
                                ' ConvertItem fills the existing dest object in place, so its
                                ' return value is not needed; that object's TrackSetting is
                                ' replaced by a newly built one and its EditFlag is overwritten
                                ' from the source.
                                UserAuth.CTrack.ConvertItem(item, .Item(arrIndex(intMoveCnt)), IsMonochrome)
                                intMoveCnt = intMoveCnt + 1
                            Case Else
                                Continue For
                        End Select

                    Next
                End If
            End If
        End With
        ' The result equals the number of slots filled and is at most jj; items of destList change
        ' but its length does not.
        Return intMoveCnt
    End Function

    '------------------------------------------------------------------------------
    ' Function Name    : ConvertItem
    ' Description      : Convert the V322 item to V65 item.
    ' Argument         : source(DataObjectV322.CTrackInfo)
    '                  : dest(DataObjectV65.CTrackInfo)
    '                  : IsMonochrome(Boolean)
    ' Returns          : Return the destination item if successful,
    '                  : otherwise return NULL.
    ' Create Date      : 2015/05/23
    '------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV65.Device.UserAuth.CTrackInfo, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.CTrackInfo
        ' A missing source yields Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        ' A supplied dest object is updated in place; since the parameter is ByVal, creating a new
        ' object here reaches the caller only through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.CTrackInfo()
        End If

        Dim intIndexTotalCounter As Integer
        With dest
            ' Passing Nothing makes ConvertTrackSetting build a new setting object, so any setting
            ' already on dest is replaced rather than merged.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
            ' When the source has no counter, the dest keeps whatever TrackCounter it already had.
            If Not (source.TrackCounter Is Nothing) Then
                .TrackCounter = New DataObjectV65.Device.UserAuth.Parameter.CTrackCounter()
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    intIndexTotalCounter = 0
                    ' Each of the five counter lists is rebuilt as a new collection with one
                    ' freshly converted entry per source entry in the same order; the source lists
                    ' are read without null checks, so each must exist.
                    .TotalCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexTotalCounter = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndexTotalCounter), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexTotalCounter = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndexTotalCounter), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexTotalCounter = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndexTotalCounter), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndexTotalCounter = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(UserAuth.CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndexTotalCounter), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intIndexTotalCounter = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(UserAuth.CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndexTotalCounter), Nothing))
                    Next
                End With
            End If
            ' The flag is mapped through Common.CCommon.GetEditFlag rather than assigned, since
            ' the V322 and V65 models use separate EEditFlag enum types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    '------------------------------------------------------------------------------
    ' Function Name    : ConvertTrackSetting
    ' Description      : Convert the V322 TrackSetting to V65 TrackSetting.
    ' Argument         : source(DataObjectV322.CTrackSetting)
    '                  : dest(ByRef DataObjectV65.CTrackSetting)
    '                  : IsMonochrome(Boolean)
    ' Returns          : Return the destination TrackSetting if successful,
    '                  : otherwise return NULL.
    ' Create Date      : 2015/05/23
    '------------------------------------------------------------------------------
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV65.Device.UserAuth.Parameter.CTrackSetting
        ' Source and its TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit parts are
        ' read without checks, so none may be Nothing; the matching parts of dest are written
        ' through With blocks, so they must already exist on dest.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTrackSetting()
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
                ' Colour model: copy, scan and print permissions come from the two print flags;
                ' ColorPrint on gives All whether or not BwPrint is on, BwPrint alone gives
                ' BlackOnly, and neither gives Off, so ColorPrint False with BwPrint True sets all
                ' three to BlackOnly.
                If Not IsMonochrome Then
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If
                    ' Fax send and print send follow ColorSend alone: All when colour sending is
                    ' allowed, otherwise BlackOnly.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' Monochrome model: copy, print and print send are always All and the print
                    ' flags are ignored, while ColorSend decides fax send and scan, so ColorSend
                    ' False gives EnableFaxSend2 and EnableScan2 BlackOnly.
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
            ' Both custom patterns are always disabled, whatever the source holds.
            With .CopyCustomPattern
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With
        ' Because dest is ByRef, a dest created here also reaches the caller's variable as well as
        ' being returned.
        Return dest
    End Function

    '------------------------------------------------------------------------------
    ' Function Name    : ConvertTypeCounter
    ' Description      : Convert the V322 TypeCounter to V65 TypeCounter.
    ' Argument         : source(DataObjectV322.CTypeCounter)
    '                  : dest(ByRef DataObjectV65.CTypeCounter)
    ' Returns          : Return the destination TypeCounter if successful,
    '                  : otherwise return NULL.
    ' Create Date      : 2015/05/23
    '------------------------------------------------------------------------------
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the counter type and count, creating dest when it is Nothing; source must not be
        ' Nothing, and through ByRef a newly created dest also reaches the caller's variable.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    '------------------------------------------------------------------------------
    ' Function Name    : ConvertSizeCounter
    ' Description      : Convert the V322 SizeCounter to V65 SizeCounter.
    ' Argument         : source(DataObjectV322.CSizeCounter)
    '                  : dest(ByRef DataObjectV65.CSizeCounter)
    ' Returns          : Return the destination SizeCounter if successful,
    '                  : otherwise return NULL.
    ' Create Date      : 2015/05/23
    '------------------------------------------------------------------------------
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter
        ' Copies the size code and count, creating dest when it is Nothing; source must not be
        ' Nothing, and a newly created dest also reaches the caller's variable through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV65.Device.UserAuth.Parameter.CSizeCounter()
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
End Class
End Namespace
