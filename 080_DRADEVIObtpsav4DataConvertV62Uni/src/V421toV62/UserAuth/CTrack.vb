' Converts user-auth track records from the V421 data objects into the V62 data objects.
' CreateCollection builds a fresh V62 list, while MoveCollection overwrites chosen items of an
' existing V62 list in place. Both hand each record to ConvertItem. ConvertItem fills the setting
' through ConvertTrackSetting, rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag through CCommon.GetEditFlag. The IsMonochrome flag is
' passed down unchanged and only affects how ConvertTrackSetting derives the function limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V421toV62.Common
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62

Namespace V421toV62.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and no fields, so calls share no state.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' Builds one output item per source item, in source order, and passes Nothing as the
        ''' destination so every item is a new object. A Nothing source entry makes ConvertItem
        ''' return Nothing, and that Nothing is passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As V421.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.CTrackInfoCollection
            Dim outList As New V62.Device.UserAuth.CTrackInfoCollection
            For Each source As V421.Device.UserAuth.CTrackInfo In sourceList
                outList.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return outList
        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten. Example with start 2: destination
        ''' flags at indices 2..5 are Modified, Registered, Deleted, Modified, which gives intIndex
        ''' {2,4,5}. Source flags Registered, Modified, Appended then pair source 0 with index 2 and
        ''' source 2 with index 4, so 2 is returned and index 5 is left untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V421.Device.UserAuth.CTrackInfoCollection, ByRef destList As V62.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            ' Grows by one slot per matching destination item and stays Nothing when nothing
            ' matches, which the j > 0 test below relies on.
            Dim intIndex() As Integer = Nothing
            Dim j As Integer = 0
            Dim k As Integer = 0

            With destList
                ' Runs only when at least one item lies from intStartIndex onward. If
                ' intStartIndex is beyond the last index, nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination items flagged Modified or Deleted become slots that can
                        ' be overwritten.
                        Select Case .Item(i).EditFlag
                            Case V62.Device.Common.CEnumDefine.EEditFlag.Modified, V62.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve intIndex(j)
                                intIndex(j) = i
                                j += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                    ' Skipping this block when j = 0 keeps intIndex from being read while it is
                    ' still Nothing.
                    If j > 0 Then
                        Dim csrc As V421.Device.UserAuth.CTrackInfo
                        For Each csrc In sourceList
                            Select Case csrc.EditFlag
                                ' Only source items flagged Registered, Appended or Deleted are
                                ' consumed, matched to the collected slots in order.
                                Case V421.Device.Common.CEnumDefine.EEditFlag.Registered, V421.Device.Common.CEnumDefine.EEditFlag.Appended, V421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every collected slot has been filled, so any
                                    ' further eligible source items are ignored.
                                    If k >= j Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' fills it in place and its return value is not needed.
                                    ' TrackSetting is still replaced with a new object.
                                    ConvertItem(csrc, .Item(intIndex(k)), IsMonochrome)
                                    k += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            Return k
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest
        ''' is Nothing, and returns that same object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V421.Device.UserAuth.CTrackInfo, ByVal dest As V62.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V62.Device.UserAuth.CTrackInfo
            Dim i As Integer

            With dest
                ' Passing Nothing makes ConvertTrackSetting create a new setting object, so any
                ' setting already on dest is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
                ' When the source has no counter, dest.TrackCounter is not assigned, so an
                ' existing item keeps its previous counters.
                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New V62.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        ' Each counter list is rebuilt from an empty collection, so no old entries
                        ' survive. Every source list must be non-Nothing for its Count to be read.
                        .TotalCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New V62.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New V62.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' The V421 edit flag is translated to the V62 enum by CCommon.GetEditFlag rather
                ' than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Has no Nothing check on source, so the caller must supply a setting. A given dest is
        ''' overwritten field by field and also returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V62.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As V62.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CTrackSetting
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
                    ' For a colour device, copy, scan and print become "All" if colour printing is
                    ' allowed and "BlackOnly" if only black-and-white printing is allowed.
                    ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True gives
                    ' "BlackOnly". If neither is allowed, all three become "Off".
                    If Not IsMonochrome Then
                        '複合機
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

                        ' Fax send and print send follow only ColorSend.IsSend, and are never
                        ' "Off".
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' On a monochrome device, copy, print and print send are always "All".
                        ' Scan and fax send depend on the colour-send flag.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        If source.ColorSend.IsSend Then
                            '送信：カラー
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            '送信：モノクロ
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
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count, reusing dest when given and creating one otherwise.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V421.Device.UserAuth.Parameter.CTypeCounter,
            ByRef dest As V62.Device.UserAuth.Parameter.CTypeCounter) As V62.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count in the same way, creating dest only when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V421.Device.UserAuth.Parameter.CSizeCounter,
            ByRef dest As V62.Device.UserAuth.Parameter.CSizeCounter) As V62.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New V62.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
