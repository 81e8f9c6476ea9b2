' Converts user-auth track records from the V401 device data model into the V612 model.
' CreateCollection builds a new destination collection by converting every source item.
' MoveCollection instead reuses existing destination entries flagged Deleted or NotRegistered,
' from a start index onward, and overwrites them with source items flagged Registered, Appended or
' Modified. ConvertItem does the per-item work: it hands the setting to ConvertTrackSetting, each
' counter to ConvertTypeCounter or ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. The class keeps no state, so results depend only on the arguments.
Option Strict On
Option Explicit On

Imports Src = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV612.Device

Namespace V401toV612.UserAuth
    ''' <summary>
    ''' Every conversion member is Shared and there are no fields, so the empty constructor gives
    ''' nothing to configure.
    ''' </summary>
    Public Class CTrack

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Every source item is converted in order whatever its EditFlag, each into a new
        ''' destination object. A Nothing item makes ConvertItem return Nothing, and that result
        ''' goes to Add as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection) As Dst.UserAuth.CTrackInfoCollection
            Dim destList As New Dst.UserAuth.CTrackInfoCollection()
            Dim sourceItem As Src.UserAuth.CTrackInfo

            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source items were written into free slots. For example, with
        ''' destination flags [Registered, Deleted, Registered, NotRegistered], intStartIndex 0 and
        ''' three live source items, the free slots are {1, 3}. The first two live items fill them
        ''' and 2 is returned. Slots are rewritten in place, so the ByRef destList itself is not
        ''' replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As Src.UserAuth.CTrackInfoCollection, ByRef destList As Dst.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim emptyCount As Integer
            ' This array grows one element per free slot through ReDim Preserve. It stays Nothing
            ' when no slot is found, which is why the fill loop is guarded by emptyCount > 0.
            Dim emptyIndexes() As Integer = Nothing
            emptyCount = 0
            Dim movedCount As Integer = 0
            Dim sourceItem As Src.UserAuth.CTrackInfo

            With destList
                ' Slots are looked for only when intStartIndex is at most the last index. Otherwise
                ' nothing is moved and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Deleted and NotRegistered entries count as reusable. Entries with
                        ' any other flag are left untouched.
                        Select Case .Item(i).EditFlag
                            Case Dst.Common.CEnumDefine.EEditFlag.Deleted, Dst.Common.CEnumDefine.EEditFlag.NotRegistered
                                ReDim Preserve emptyIndexes(emptyCount)
                                emptyIndexes(emptyCount) = i
                                emptyCount += 1
                        End Select
                    Next

                    If emptyCount > 0 Then
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                Case Src.Common.CEnumDefine.EEditFlag.Registered, Src.Common.CEnumDefine.EEditFlag.Appended, Src.Common.CEnumDefine.EEditFlag.Modified
                                    ' Live source items fill the free slots in scan order, the
                                    ' first item taking the lowest index. Live items beyond the
                                    ' number of free slots are not moved.
                                    If movedCount >= emptyCount Then Exit For
                                    ' ConvertItem writes into the existing slot object, so its
                                    ' reference stays the same and the return value is not needed.
                                    ' Its EditFlag is replaced by the mapped source flag. Source
                                    ' items with other flags are skipped and use up no slot.
                                    ConvertItem(sourceItem, .Item(emptyIndexes(movedCount)))
                                    movedCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return movedCount
        End Function

        ''' <summary>
        ''' A Nothing source gives Nothing. When dest is given, its fields are overwritten and the
        ''' same object is returned. If source.TrackCounter is Nothing, dest keeps whatever
        ''' TrackCounter it already had.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CTrackInfo, ByVal dest As Dst.UserAuth.CTrackInfo) As Dst.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New Dst.UserAuth.CTrackInfo()
            End If

            Dim i As Integer

            With dest
                ' Passing Nothing makes ConvertTrackSetting allocate a new setting, so an existing
                ' dest.TrackSetting is replaced rather than updated.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                If source.TrackCounter IsNot Nothing Then
                    .TrackCounter = New Dst.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        ' Each of the five counter lists is rebuilt from scratch with the source
                        ' order and count. Their Count is read directly, so every source list must
                        ' be non-Nothing whenever TrackCounter is present.
                        .TotalCounterList = New Dst.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New Dst.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New Dst.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New Dst.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New Dst.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The source and destination edit-flag enums are separate types, so the value is
                ' mapped rather than assigned.
                .EditFlag = Global.DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V401toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' source is not checked for Nothing. Because dest is ByRef, a caller's Nothing variable
        ''' receives the new object. The nested TotalPrint, BwPrint, ColorPrint, ColorSend,
        ''' BoxNumberLimit, FunctionLimit and pattern objects are written through, so they must
        ''' already exist on dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As Src.UserAuth.Parameter.CTrackSetting, ByRef dest As Dst.UserAuth.Parameter.CTrackSetting) As Dst.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New Dst.UserAuth.Parameter.CTrackSetting()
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

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    ' Copy, print and print-send become "All" whenever colour printing is allowed,
                    ' "BlackOnly" when only black-and-white printing is allowed, and "Off"
                    ' otherwise. For example, ColorPrint.IsPrint False with BwPrint.IsPrint True
                    ' gives "BlackOnly" for all three.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Scan and fax-send depend only on ColorSend.IsSend and are set to either
                    ' "All" or "BlackOnly". They are never "Off", even when both print flags are
                    ' False.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Both custom patterns are disabled on every conversion, and no source field is
                ' read for them.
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
        ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
        ''' ByRef, the caller's variable sees the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As Src.UserAuth.Parameter.CTypeCounter, ByRef dest As Dst.UserAuth.Parameter.CTypeCounter) As Dst.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New Dst.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count the same way, creating dest through the ByRef parameter
        ''' when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As Src.UserAuth.Parameter.CSizeCounter, ByRef dest As Dst.UserAuth.Parameter.CSizeCounter) As Dst.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New Dst.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
