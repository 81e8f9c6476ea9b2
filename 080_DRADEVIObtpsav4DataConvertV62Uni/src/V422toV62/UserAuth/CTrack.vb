' Converts user-authentication track data from the V422 data objects to their V62 counterparts.
' CreateCollection builds a new V62 collection by passing each source item to ConvertItem.
' MoveCollection instead writes converted items into existing destination entries flagged Appended
' or Modified. ConvertItem copies the track setting through ConvertTrackSetting, rebuilds the
' counter lists through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. IsMonochrome is passed down to ConvertTrackSetting, where it decides how
' the V62 function-limit strings are derived from the V422 print and send permissions.
Imports UAuthV62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports UAuthV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports EnumV62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine
Imports EnumV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine
Imports DObjV62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DObjV422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V422toV62.Common

Namespace V422toV62.UserAuth

Public Class CTrack

#Region "CreateCollection, MoveCollection"

    ''' <summary>
    ''' Each source item yields one V62 item at the same position. A Nothing source item makes
    ''' ConvertItem return Nothing, which is then passed to Add as is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As UAuthV422.CTrackInfoCollection, IsMonochrome As Boolean) As UAuthV62.CTrackInfoCollection
        Dim destList As New UAuthV62.CTrackInfoCollection

        For Each item As UAuthV422.CTrackInfo In sourceList
            destList.Add(ConvertItem(item, Nothing, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns the number of source items converted. Example: if destination entries from
    ''' intStartIndex have flags Registered, Appended, Modified, slots start+1 and start+2 are
    ''' collected, the first two qualifying source items overwrite them, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As UAuthV422.CTrackInfoCollection, ByRef destList As UAuthV62.CTrackInfoCollection _
                                           , ByVal intStartIndex As Integer, IsMonochrome As Boolean) As Integer
        Dim intCount As Integer
        ' Holds the indices of the destination entries that may be overwritten, in ascending
        ' order. It grows by one element per match through ReDim Preserve.
        Dim arrIndex() As Integer = Nothing

        Dim i As Integer = 0
        Dim intSourceCount As Integer = 0
        With destList
            ' A start index past the last entry skips all work, so the function returns 0 and
            ' leaves destList untouched.
            If intStartIndex <= .Count - 1 Then
                For intCount = intStartIndex To .Count - 1
                    Select Case .Item(intCount).EditFlag
                        Case EnumV62.EEditFlag.Appended, EnumV62.EEditFlag.Modified
                            ReDim Preserve arrIndex(i)
                            arrIndex(i) = intCount
                            i = i + 1
                    End Select
                Next
                If i > 0 Then
                    For Each item As UAuthV422.CTrackInfo In sourceList
                        Select Case item.EditFlag
                            ' Only source items in these three states use up a slot; items with
                            ' any other flag are skipped without being converted.
                            Case EnumV422.EEditFlag.Registered, EnumV422.EEditFlag.Appended, EnumV422.EEditFlag.Modified
                                ' Stops once every collected slot is filled, so extra qualifying
                                ' source items are ignored.
                                If intSourceCount >= i Then Exit For
                                ' Because a non-Nothing dest is passed, ConvertItem updates the
                                ' collection entry in place, and the discarded return value is
                                ' that same object.
                                ConvertItem(item, .Item(arrIndex(intSourceCount)), IsMonochrome)
                                intSourceCount = intSourceCount + 1
                        End Select
                    Next
                End If
            End If
        End With
        Return intSourceCount
    End Function
#End Region

#Region "ConvertItem"

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise it fills the given dest, or a new object
    ''' when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As UAuthV422.CTrackInfo, ByVal dest As UAuthV62.CTrackInfo, IsMonochrome As Boolean) As UAuthV62.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New UAuthV62.CTrackInfo
        End If

        With dest
            ' Passing Nothing makes ConvertTrackSetting create a new object, so an existing
            ' TrackSetting on a reused dest is replaced rather than updated. source.TrackSetting
            ' must not be Nothing, because its members are read directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' When the source has no counter, dest.TrackCounter is left as it was, which keeps the
            ' old counters on a reused dest.
            If Not source.TrackCounter Is Nothing Then
                ' A new counter object and new lists are created each time, so counters are
                ' rebuilt from the source rather than merged with existing values.
                .TrackCounter = New DObjV62.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim i As Integer = 0
                    .TotalCounterList = New DObjV62.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next
                    .CopyCounterList = New DObjV62.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next
                    .PrintCounterList = New DObjV62.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DObjV62.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DObjV62.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The edit flag is translated from the V422 enum to the V62 enum by the shared helper.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region


#Region "1.TrackSetting"
    ''' <summary>
    ''' dest is ByRef, so a caller's Nothing variable receives the newly created object. The nested
    ''' objects such as TotalPrint and BoxNumberLimit are accessed without checks and must exist on
    ''' both sides.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DObjV422.CTrackSetting, ByRef dest As DObjV62.CTrackSetting, IsMonochrome As Boolean) As DObjV62.CTrackSetting
        If dest Is Nothing Then
            dest = New DObjV62.CTrackSetting
        End If

        With dest
            .TrackID = source.TrackID
            .TrackType = source.TrackType
            .TrackName = source.TrackName
            .TrackInfo = source.TrackInfo
            .EnableTrackPassword = source.EnableTrackPassword
            .TrackPassword = source.TrackPassword
            .AccountStop = source.AccountStop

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

            'ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

            ' V62 stores these permissions as the strings All, BlackOnly or Off, derived from the
            ' V422 booleans.
            With .FunctionLimit
                'ColorSendからEnableFaxSend2と、EnablePrintSend2を作成
                If Not IsMonochrome Then
                    '上位デバイス：カラー
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        ' On a colour device, copy, scan and print are All whenever colour
                        ' printing is allowed, whatever the black-and-white flag is.
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        ' Example: ColorPrint.IsPrint False with BwPrint.IsPrint True sets all
                        ' three to BlackOnly. The else branch below gives Off only when both flags
                        ' are False.
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print send depend on ColorSend.IsSend alone, and are never set
                    ' to Off: All when it is True, otherwise BlackOnly.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    '上位デバイス：モノクロ
                    .EnableCopy2 = "All"
                    ' On a monochrome device, copy, print and print send are always All and ignore
                    ' the print flags. Only fax send and scan follow ColorSend.IsSend.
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

            With .CopyCustomPattern
                ' Both custom patterns are always disabled; no source value is consulted.
                .IsEnable = False
            End With
            With .ScanCustomPattern
                .IsEnable = False
            End With

        End With
        Return dest
    End Function

#End Region

#Region "2.TypeObject"

    ''' <summary>
    ''' Copies the counter type and count one to one. A Nothing dest is replaced by a new object,
    ''' and that object is also returned to the caller's variable through ByRef.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DObjV422.CTypeCounter, ByRef dest As DObjV62.CTypeCounter) As DObjV62.CTypeCounter
        If dest Is Nothing Then
            dest = New DObjV62.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, for counters keyed by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DObjV422.CSizeCounter, ByRef dest As DObjV62.CSizeCounter) As DObjV62.CSizeCounter
        If dest Is Nothing Then
            dest = New DObjV62.CSizeCounter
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
