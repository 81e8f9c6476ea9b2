' Converts V31 track records, meaning each track's settings, its usage counter lists and its edit
' flag, into the V60 object model. CreateCollection builds a new V60 collection with one converted
' item per source item. MoveCollection instead writes converted items over existing V60 entries.
' Both go through ConvertItem, which calls ConvertTrackSetting for the settings and
' ConvertTypeCounter or ConvertSizeCounter for each counter. Every converter fills the destination
' it is given or, when that is Nothing, a new one. No state is kept between calls.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V31toV60.Common

Namespace V31toV60.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Converts items in source order, so the result has the same count and order as sourceList
        ''' and is empty when sourceList is empty. A Nothing item in sourceList adds a Nothing
        ''' entry, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection
            Dim retVal As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection

            For Each v3item As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                retVal.Add(ConvertItem(v3item, Nothing))
            Next

            Return retVal
        End Function

        ''' <summary>
        ''' Pairs qualifying source items with qualifying destination slots in order and returns how
        ''' many it overwrote. Example: destList has 5 items and intStartIndex is 2. Items 2 and 4
        ''' are Appended or Modified and item 3 is not, so intDestIndex becomes {2, 4}. The first
        ''' two source items flagged Appended, Modified or Deleted are written into items 2 and 4, a
        ''' third stops the loop, and the result is 2. destList itself is never reassigned; only its
        ''' items change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim intLoop As Integer
            Dim intCopyCount As Integer
            ' Grows by one element per matching slot through ReDim Preserve and stays Nothing when
            ' no slot matches, which is why the second loop runs only when intCopyCount > 0.
            Dim intDestIndex() As Integer = Nothing

            intCopyCount = 0
            Dim intCountOfMove As Integer = 0

            With destList
                ' Nothing is written, and 0 is returned, unless intStartIndex is below the count
                ' of destList.
                If intStartIndex < .Count Then
                    For intLoop = intStartIndex To .Count - 1
                        ' Every destination item from intStartIndex on must be a V60 CTrackInfo,
                        ' or the cast throws. Deleted destination items are not chosen as slots,
                        ' although Deleted source items are moved.
                        Select Case CType(.Item(intLoop), DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intDestIndex(intCopyCount)
                                intDestIndex(intCopyCount) = intLoop
                                intCopyCount += 1
                        End Select
                    Next

                    If intCopyCount > 0 Then
                        For Each v3item As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                            Select Case v3item.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Once every recorded slot has been filled, the remaining
                                    ' source items are ignored.
                                    If intCountOfMove >= intCopyCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place,
                                    ' so its return value is not needed. It also replaces that
                                    ' item's EditFlag with the one mapped from the source.
                                    ConvertItem(v3item, .Item(intDestIndex(intCountOfMove)))
                                    intCountOfMove += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intCountOfMove
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest, or
        ''' a new object when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CTrackInfo

            With dest
                ' Passing Nothing means TrackSetting is always a newly built object, even when
                ' dest already had one. source.TrackSetting must not be Nothing, since
                ' ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, dest.TrackCounter is left untouched, so a reused
                ' dest keeps its old counter.
                If source.TrackCounter Is Nothing = False Then
                    ' A new counter object replaces any existing one, so the lists below are
                    ' rebuilt from scratch rather than merged.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim intLoop As Integer = 0

                        '// TotalCounterList
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must exist. An empty list gives an empty V60
                        ' list, and items are converted one to one in order.
                        For intLoop = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intLoop), Nothing))
                        Next intLoop

                        '// CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intLoop), Nothing))
                        Next intLoop

                        '// PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intLoop), Nothing))
                        Next intLoop

                        '// ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next intLoop

                        '// TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next intLoop
                    End With
                End If
                ' The V31 flag is translated by the shared helper rather than copied, since the
                ' two flag enums are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V31toV60.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
        ''' receives the new object as well. The nested objects of dest, such as TotalPrint and
        ''' FunctionLimit, are written into rather than created, so they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting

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
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit
                    ' Color printing allowed gives "All" whatever the black-and-white setting is.
                    ' Only black-and-white allowed gives "BlackOnly", and neither gives "Off".
                    ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy,
                    ' print-send and print to "BlackOnly".
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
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

                    ' Fax send and scan are never set to "Off". A False ColorSend.IsSend restricts
                    ' them to "BlackOnly" rather than disabling them.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Custom copy and scan patterns are switched off for every converted track, since
                ' the V31 source has no value to carry over here.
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
        ''' Copies the counter type and count unchanged. source must not be Nothing. A ByRef dest
        ''' that holds Nothing is replaced by the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count unchanged. Like ConvertTypeCounter, it needs a
        ''' non-Nothing source and creates dest when given Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


    End Class
End Namespace
