' Converts user-authentication track records from the v3 (V32) device data objects into their v4
' (V52) counterparts. CreateCollection builds a new v4 collection from a source list.
' MoveCollection instead writes converted source entries over existing destination entries that
' are flagged as appended or modified. Both rely on ConvertItem, which hands the track setting to
' ConvertTrackSetting and each counter-list entry to ConvertTypeCounter or ConvertSizeCounter. All
' methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V32tov52.Common

Namespace V32tov52.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Every source item is converted into a new v4 object and added in source order, so the
        ''' result has as many entries as sourceList. A Nothing item makes ConvertItem return
        ''' Nothing, and that Nothing is what gets passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As _
                DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            Dim objColList As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection
            Dim objItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            'CTrackInfoCollectionの作成
            For Each objItem In sourceList
                objColList.Add(ConvertItem(objItem, Nothing))
            Next

            CreateCollection = objColList
        End Function

        ''' <summary>
        ''' Overwrites destination entries in place rather than adding new ones. It first records,
        ''' from intStartIndex onward, the indices of destination items flagged Appended or
        ''' Modified. It then pairs those indices, in order, with source items carrying one of those
        ''' flags and returns how many entries it wrote. Example: five destination items,
        ''' intStartIndex 2, and indices 2 to 4 flagged Appended, another flag, Modified give
        ''' arrIndex {2, 4}. Three flagged source items then fill indices 2 and 4, the third is
        ''' skipped, and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim arrIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim currentCount As Integer = 0

            With destList
                ' Nothing is written and 0 is returned unless intStartIndex is at or below the last
                ' destination index.
                If intStartIndex <= .Count - 1 Then
                    ' Only Appended and Modified destination entries become targets; the Case Else
                    ' leaves every other entry unrecorded.
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            'ADD, UPDATE
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one slot per match, so
                                ' arrIndex holds exactly intCount indices. It stays Nothing when
                                ' nothing matches, which is why the intCount check below guards
                                ' its use.
                                ReDim Preserve arrIndex(intCount)
                                arrIndex(intCount) = i
                                intCount += 1
                            Case Else
                                Exit Select
                        End Select
                    Next

                    If intCount > 0 Then
                        For Each objItem As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo In sourceList
                            Select Case objItem.EditFlag
                                'ADD 
                                Case DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The loop stops once every recorded slot is filled, so
                                    ' surplus flagged source items are ignored. If the source runs
                                    ' out first, the remaining slots keep their old contents.
                                    If currentCount >= intCount Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its return value is not needed here.
                                    ConvertItem(objItem, .Item(arrIndex(currentCount)))
                                    currentCount += 1
                                Case Else
                                    Exit Select
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is at most intCount, and it is 0 when the start index is past the end, no
            ' destination item is flagged, or no source item is flagged.
            MoveCollection = currentCount
        End Function

        'CTrackInfo
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo
            ' A Nothing source yields Nothing. Otherwise a supplied dest is filled in place; if
            ' dest is Nothing, a new object is made and returned. Because dest is ByVal, the
            ' caller's own variable is never changed.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo
            ' TrackSetting is always replaced by a freshly built object rather than filled into
            ' the one dest already holds.
            With dest
                'TrackSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                'TrackCounter
                If Not source.TrackCounter Is Nothing Then
                    Dim i As Integer
                    ' When the source has a counter, a new one replaces dest's and every list is
                    ' rebuilt from empty, so no old entries survive. When the source has none,
                    ' dest keeps whatever TrackCounter it already had.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        'TotalCounterList
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each entry is converted with Nothing as dest, so every list gets new
                        ' counter objects in source order.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through CCommon.GetEditFlag because the v3 and v4
                ' enumerations are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest

        End Function

        'TrackSetting
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef, so a newly created object also reaches the caller's variable. Source
            ' and each of its sub-objects must be set, and so must dest's sub-objects, because the
            ' blocks below read and write them directly.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                'TotalPrint
                With .TotalPrint
                    ' Only Limit and IsLimitOn exist to copy for the total print limit; the
                    ' black-and-white and colour blocks also carry IsPrint.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                'FunctionLimit
                With .FunctionLimit
                    ' The three v4 copy, scan and print limits are derived from the two v3 print
                    ' permissions. Colour allowed gives "All" whether or not black-and-white is,
                    ' black-and-white alone gives "BlackOnly", and neither gives "Off". For
                    ' example, ColorPrint.IsPrint True with BwPrint.IsPrint False takes the third
                    ' branch and still yields "All".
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

                    ' The send limits are never set to "Off": without colour send, both fall back
                    ' to "BlackOnly".
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                End With

                'CopyCustomPattern
                With .CopyCustomPattern
                    ' The custom copy and scan patterns have no v3 counterpart and are always
                    ' disabled.
                    .IsEnable = False
                End With

                'ScanCustomPattern
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With
            Return dest
        End Function

        'TypeCounter
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and count, creating dest when it is Nothing. Because dest is
            ' ByRef, the new object is also handed back through the caller's variable.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        'SizeCounter
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, copying the size code and count into
            ' an existing or newly created dest.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
