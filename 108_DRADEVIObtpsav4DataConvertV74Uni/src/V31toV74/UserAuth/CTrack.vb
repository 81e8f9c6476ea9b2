' Converts user-authentication track records from the V31 data objects into their V74 equivalents.
' CreateCollection builds a new V74 collection by passing each source record to ConvertItem with
' no destination. MoveCollection instead overwrites existing V74 entries in place. ConvertItem
' hands the settings to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each converter fills the destination it is given, or creates one when given
' Nothing, and returns it; all members are Shared and keep no state between calls.
Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Namespace V31toV74.UserAuth
    Public Class CTrack

#Region "明細を作成"


        ''' <summary>
        ''' Produces one V74 entry per source item, in source order; an empty source gives an empty
        ''' collection. A Nothing item in the source becomes a Nothing entry, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

            Dim value As CTrackInfo
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection

            For Each value In sourceList
                list.Add(ConvertItem(value, Nothing))
            Next value


            Return list

        End Function

        ''' <summary>
        ''' 明細情報を移動する
        ''' </summary>
        ''' <param name="sourceList">移動前リスト</param>
        ''' <param name="destList">移動後リスト</param>
        ''' <param name="intStartIndex">移動後リストの開始インデックス</param>
        ''' <returns>EditFlagの移動数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim value As CTrackInfo
            Dim index As Integer
            ' Starts as Nothing and grows by one slot per qualifying destination entry through
            ' ReDim Preserve; wkIndex holds the number of slots filled.
            Dim changeIndex() As Integer = Nothing
            Dim wkIndex As Integer = 0

            Dim intMoveEditFlag As Integer = 0

            With destList

                ' Only runs when intStartIndex is at or below the last index of destList. Otherwise
                ' nothing is written and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    ' Records the positions of Appended or Modified entries from intStartIndex to
                    ' the end. Example: with start 2 and flags at indexes 2 to 5 of Registered,
                    ' Modified, Appended, Registered, changeIndex becomes {3, 4} and wkIndex
                    ' becomes 2.
                    For index = intStartIndex To .Count - 1

                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve changeIndex(wkIndex)
                                changeIndex(wkIndex) = index
                                wkIndex += 1
                        End Select
                    Next

                    ' When no slot was recorded, sourceList is not read and the function returns
                    ' 0.
                    If wkIndex > 0 Then

                        For Each value In sourceList

                            Select Case value.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Qualifying source entries fill the recorded slots in order,
                                    ' so the third one overwrites the entry at changeIndex(2).
                                    ' Source entries with any other EditFlag are skipped and take
                                    ' no slot. Qualifying items beyond the last slot are not
                                    ' converted.
                                    If intMoveEditFlag >= wkIndex Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its return value is not needed and destList changes in
                                    ' place. Its TrackSetting is replaced, while its TrackCounter
                                    ' is replaced only when the source has one.
                                    ConvertItem(value, .Item(changeIndex(intMoveEditFlag)))
                                    intMoveEditFlag += 1
                            End Select
                        Next value

                    End If

                End If
            End With

            ' The count of entries overwritten, which is never more than wkIndex.
            Return intMoveEditFlag
        End Function

#End Region

        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing

            ' Null?
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CTrackInfo
            End If

            With dest
                ' Always assigns a fresh settings object because Nothing is passed as the
                ' destination. ConvertTrackSetting does not check its source, so a Nothing
                ' source.TrackSetting raises NullReferenceException here.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter, dest.TrackCounter is not assigned. A reused
                ' destination therefore keeps its previous counter.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        ' 課金 [Total]
                        Dim index As Integer = 0
                        ' Each of the five counter lists is rebuilt from scratch with new item
                        ' objects, so no V31 item is shared with the result. Each source list must
                        ' be non-null, because its Count is read directly.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        ' 課金 [Copy]
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        ' 課金 [Print]
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        ' 課金 [Scan/Fax]
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection

                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        ' 総印刷枚数(サイズ別)
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection


                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With
                End If
                ' The V31 edit flag is translated to the V74 enumeration by
                ' Common.CCommon.GetEditFlag rather than cast.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Writes into nested members of dest, such as TotalPrint, FunctionLimit and
        ''' CopyCustomPattern, without creating them. Those members must therefore already exist on
        ''' dest. Because ByRef is used, a destination created here is also handed back through the
        ''' caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting
            ' ★備考：「　If source Is Nothing Then Return Nothing」はあえて行わない

            ' Null?
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTrackSetting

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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both limit pairs of BoxNumberLimit are copied unchanged, with no mapping
                    ' between the two forms.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                ' コピー/PC Print/Web Print
                With .FunctionLimit

                    ' Color? その他は、そのままコピー
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        ' Color If (TRUE, TRUE) = All 
                        .EnableCopy2 = "All"
                        ' Copy, print-send and print always receive the same value. If colour
                        ' printing is allowed, the result is "All" whatever the black-and-white
                        ' flag says. "BlackOnly" results only when black-and-white is allowed and
                        ' colour is not. Example: ColorPrint.IsPrint = False and BwPrint.IsPrint =
                        ' True gives "BlackOnly" for all three.
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                        ' Color If (FALSE, TRUE) = BlackOnly
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                        ' Color If (TRUE, FALSE) = All
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        ' Color If (FALSE, FALSE) = Off
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' SendFax/スキャン
                    If source.ColorSend.IsSend Then
                        ' Fax send and scan are never set to "Off". A source without colour
                        ' sending still gets "BlackOnly".
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With ' FunctionLimit

                ' custom項目は設定せず。
                .CopyCustomPattern.IsEnable = False
                ' Custom patterns are disabled whatever the source holds, because V31 has nothing
                ' to map to them.
                .ScanCustomPattern.IsEnable = False

            End With ' trackSetting

            Return dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            ' Copies only CounterType and Count. The source must not be Nothing, since it is read
            ' without a check.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            ' Copies only SizeCode and Count, in the same way as ConvertTypeCounter. A Nothing
            ' source raises NullReferenceException on the first read.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
