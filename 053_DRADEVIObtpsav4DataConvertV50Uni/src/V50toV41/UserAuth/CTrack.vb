' Converts V50 user-auth track records, each holding settings plus usage counters, into their V41
' counterparts. CreateCollection builds a new V41 collection. MoveCollection instead writes
' converted source items into existing destination entries that are flagged appended or modified.
' Both send each record through ConvertItem, which uses ConvertTrackSetting, ConvertTypeCounter
' and ConvertSizeCounter for the nested parts. Every member is Shared and the class keeps no
' fields, so each result depends only on the arguments passed.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV41.Common
Imports System.Runtime.InteropServices.Marshal
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41
Namespace V50toV41.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Each source item, in enumeration order, becomes one new V41 item. A Nothing item yields
        ''' a Nothing entry, because ConvertItem returns Nothing for it. An empty source gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection

            Dim theCollection As New DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection
            For Each aSource As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                theCollection.Add(ConvertItem(aSource, Nothing))
            Next

            Return theCollection
        End Function

        ''' <summary>
        ''' Pairs source items with existing destination slots rather than appending. Destination
        ''' entries from intStartIndex onward flagged Appended or Modified are overwritten in place,
        ''' in index order, by successive source items flagged Appended, Registered or Modified. The
        ''' return value is the number of slots filled, which is the smaller of the two eligible
        ''' counts.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' intSourceIndex holds the qualifying destination indexes, and intSourceIndexMax is
            ' both its length and its next free position.
            Dim i As Integer, intSourceIndex() As Integer = Nothing, intSourceIndexMax As Integer = 0, intResultCount As Integer = 0
            Dim intSubIndex As Integer = 0
            With destList
                ' Nothing is scanned unless at least one entry remains from intStartIndex, so a
                ' start past the last index returns 0.
                If intStartIndex <= .Count - 1 Then
                    '追加項目のIndexを取得
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case V41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V41.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match and keeps the earlier
                                ' indexes, so its length always equals the number of matches.
                                ReDim Preserve intSourceIndex(intSourceIndexMax)
                                intSourceIndex(intSourceIndexMax) = i
                                intSourceIndexMax += 1
                            Case Else
                                'No Operation
                        End Select
                    Next

                    ' With no qualifying destination slot, the source is never read and 0 is
                    ' returned.
                    If intSourceIndexMax > 0 Then
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case V50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                V50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                V50.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Example: slots [2, 4] from a start of 2, with source flags
                                    ' Registered, then an unlisted flag, then Appended, then
                                    ' Modified. Registered fills index 2, the unlisted item is
                                    ' skipped, Appended fills index 4, and Modified reaches this
                                    ' check and ends the loop, so 2 is returned.
                                    If intSubIndex >= intSourceIndexMax Then Exit For
                                    ' The existing destination item is passed in, so it is updated
                                    ' in place and the returned reference is not needed.
                                    ConvertItem(sourceItem, .Item(intSourceIndex(intSubIndex)))
                                    intSubIndex += 1
                                Case Else
                                    'No Operation
                            End Select
                        Next
                    End If
                End If
            End With
            Return intSubIndex
        End Function
        ''' <summary>
        ''' Fills dest when one is given, otherwise a new item, and returns it. A Nothing source
        ''' returns Nothing without touching dest. On an existing dest the setting is always
        ''' replaced by a new object. TrackCounter is replaced only when the source has one, so a
        ''' source without counters leaves the old counters in place.
        ''' </summary>
        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New V41.Device.UserAuth.CTrackInfo()
            End If
            With dest
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                If Not source.TrackCounter Is Nothing Then
                    Dim i As Integer = 0
                    ' Every counter list is rebuilt from empty, so earlier entries are dropped
                    ' rather than merged. An empty source list leaves an empty list, because the
                    ' loop then runs from 0 to -1.
                    .TrackCounter = New V41.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0
                        .TotalCounterList = New V41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New V41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New V41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New V41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New V41.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If
                ' The edit flag is translated between the two enum types through
                ' CCommon.GetEditFlag rather than copied.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a Nothing argument is replaced by the new object, which the
        ''' caller's variable then holds; the same object is also returned. ConvertItem always
        ''' passes Nothing, so the setting it stores is always a new object.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) _
    As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New V41.Device.UserAuth.Parameter.CTrackSetting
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

                ' These strings override the IsPrint and IsSend values copied just above, so the
                ' final flags depend only on FunctionLimit. String.Equals here is exact and
                ' case-sensitive, and a Nothing property matches neither literal.
                With source.FunctionLimit
                    ' The All check runs first, so it wins. For example, EnableCopy2 = "BlackOnly"
                    ' with EnableScan2 = "All" sets both colour and black-and-white printing to
                    ' True.
                    If "All".Equals(.EnableCopy2) _
                    OrElse "All".Equals(.EnableScan2) _
                    OrElse "All".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    ElseIf "BlackOnly".Equals(.EnableCopy2) _
                    OrElse "BlackOnly".Equals(.EnableScan2) _
                    OrElse "BlackOnly".Equals(.EnablePrint2) Then
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = True
                    Else
                        dest.ColorPrint.IsPrint = False
                        dest.BwPrint.IsPrint = False
                    End If

                    ' Colour sending depends only on the fax-send and print-send strings. A
                    ' BlackOnly value there has no case of its own and counts as off.
                    If "All".Equals(.EnableFaxSend2) _
                    OrElse "All".Equals(.EnablePrintSend2) Then
                        dest.ColorSend.IsSend = True
                    Else
                        dest.ColorSend.IsSend = False
                    End If
                End With
            End With
            Return dest
        End Function


        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced through ByRef. ConvertItem
        ''' passes Nothing, so each list entry it builds is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V41.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count the same way. A Nothing dest is replaced with a new
        ''' counter that the caller also receives.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V41.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
