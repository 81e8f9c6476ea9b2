' Converts user-authentication track records from V40 data objects into their V74 equivalents.
' CreateCollection builds a fresh V74 collection, while MoveCollection writes converted V40 items
' into existing V74 entries that are flagged for change or deletion. Both go through ConvertItem.
' ConvertItem hands the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every member is Shared and no state is kept between
' calls.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V40toV74.Common
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V40toV74.UserAuth
Public Class CTrack

#Region " Convert To Unity CTrackInfoCollection "

    ''' <summary>
    ''' Each item is converted into a new V74 object because Nothing is passed as the target, and
    ''' the source order is kept. An empty source gives an empty collection, and a Nothing source
    ''' item adds a Nothing entry.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As V40.Device.UserAuth.CTrackInfoCollection) As V74.Device.UserAuth.CTrackInfoCollection
        Dim rtn As New V74.Device.UserAuth.CTrackInfoCollection
        For Each item As V40.Device.UserAuth.CTrackInfo In sourceList
            rtn.Add(ConvertItem(item, Nothing))
        Next
        Return rtn
    End Function

    ''' <summary>
    ''' Returns how many existing destination entries were overwritten. The destination collection
    ''' is modified in place and never reassigned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As V40.Device.UserAuth.CTrackInfoCollection, ByRef destList As V74.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        Dim arrayIndex As Integer() = Nothing
        Dim intMCount As Integer = 0
        Dim int As Integer = 0
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then

                ' Example: with five entries, intStartIndex 1, and entries 2 and 4 flagged Changed
                ' or Deleted, arrayIndex becomes {2, 4} and intMCount is 2.
                For i As Integer = intStartIndex To .Count - 1
                    Dim editFlag As V74.Device.Common.CEnumDefine.EEditFlag = .Item(i).EditFlag
                    If editFlag = V74.Device.Common.CEnumDefine.EEditFlag.Changed OrElse
                       editFlag = V74.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                        ' The index array grows by one slot for each match, so its length always
                        ' equals intMCount.
                        ReDim Preserve arrayIndex(intMCount)
                        arrayIndex(intMCount) = i
                        intMCount += 1

                    End If
                Next

                If intMCount > 0 Then
                    ' Qualifying source items are paired with targets by position: the first such
                    ' item goes into the first target, and so on. Qualifying items beyond the
                    ' last slot are not converted.
                    For Each item As V40.Device.UserAuth.CTrackInfo In sourceList

                        Dim editFlag As V40.Device.Common.CEnumDefine.EEditFlag = item.EditFlag
                        ' Source items with any other edit flag are skipped and use up no target
                        ' slot.
                        If editFlag = V40.Device.Common.CEnumDefine.EEditFlag.Registered OrElse
                           editFlag = V40.Device.Common.CEnumDefine.EEditFlag.Modified OrElse
                           editFlag = V40.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                            If int >= intMCount Then Exit For
                            ' The existing target object is filled in place, so the returned
                            ' reference is not needed. Its EditFlag and TrackSetting are replaced
                            ' with values derived from the source.
                            ConvertItem(item, .Item(arrayIndex(int)))
                            int += 1

                        End If

                    Next
                End If
            End If
        End With

        ' The result ranges from 0 to intMCount. It is below intMCount when the source has fewer
        ' qualifying items than there are targets.
        Return int
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing and leaves dest untouched. Otherwise dest is created if
    ''' absent, filled, and returned.
    ''' </summary>
    Public Shared Function ConvertItem(source As V40.Device.UserAuth.CTrackInfo, dest As V74.Device.UserAuth.CTrackInfo) As V74.Device.UserAuth.CTrackInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New V74.Device.UserAuth.CTrackInfo
        End If

        With dest

            ' Passing Nothing makes ConvertTrackSetting build a new settings object, so any
            ' previous TrackSetting on dest is replaced rather than updated.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, dest.TrackCounter keeps whatever value it already
            ' had.
            If source.TrackCounter IsNot Nothing Then
                .TrackCounter = New V74.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim i As Integer = 0
                    ' Each counter list is rebuilt from empty, so earlier entries on dest are
                    ' dropped. The source lists are read without a Nothing check.
                    .TotalCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New V74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To (source.TrackCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New V74.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To (source.TrackCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            ' The edit flag goes through CCommon.GetEditFlag because the V40 and V74 enumerations
            ' differ; the counter-clear flag is copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    'GUI Setting Convert 
    Public Shared Function ConvertTrackSetting(source As V40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V74.Device.UserAuth.Parameter.CTrackSetting) As V74.Device.UserAuth.Parameter.CTrackSetting
        ' dest is ByRef, so a newly created object also reaches the caller's variable. source and
        ' its nested objects are read without Nothing checks. The nested objects on dest, such as
        ' TotalPrint, are written to but never created here, so they must already exist.
        If dest Is Nothing Then
            dest = New V74.Device.UserAuth.Parameter.CTrackSetting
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

            ' Only IsSend is taken from the color send setting.
            .ColorSend.IsSend = source.ColorSend.IsSend
            'Box Limit Handling
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            'Function Limit Handling
            With .FunctionLimit
                ' Copy, print-send and print permissions are derived from the two print flags.
                ' Whenever color printing is allowed the result is "All", whatever the
                ' black-and-white flag says. Black-and-white alone gives "BlackOnly", and neither
                ' gives "Off". Example: ColorPrint.IsPrint False and BwPrint.IsPrint True lead to
                ' "BlackOnly".
                If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then

                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"

                ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then

                    .EnableCopy2 = "BlackOnly"
                    .EnablePrintSend2 = "BlackOnly"
                    .EnablePrint2 = "BlackOnly"

                ElseIf (source.ColorPrint.IsPrint) AndAlso Not (source.BwPrint.IsPrint) Then

                    .EnableCopy2 = "All"
                    .EnablePrintSend2 = "All"
                    .EnablePrint2 = "All"

                Else
                    .EnableCopy2 = "Off"
                    .EnablePrintSend2 = "Off"
                    .EnablePrint2 = "Off"

                End If
                ' Fax send and scan are never set to "Off": color send enabled gives "All",
                ' anything else gives "BlackOnly".
                If source.ColorSend.IsSend = True Then

                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"

                Else

                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"

                End If
            End With 'EO FunctionLimit
            ' Both custom patterns are always disabled, since no source value is read for them.
            .CopyCustomPattern.IsEnable = False
            .ScanCustomPattern.IsEnable = False

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and its count into dest, creating dest if it is Nothing. Because
    ''' dest is ByRef, the caller sees the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As V40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CTypeCounter) As V74.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New V74.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and its count the same way, and returns the filled dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As V40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V74.Device.UserAuth.Parameter.CSizeCounter) As V74.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New V74.Device.UserAuth.Parameter.CSizeCounter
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
