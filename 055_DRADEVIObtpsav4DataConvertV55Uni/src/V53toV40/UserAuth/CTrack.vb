' Converts V53 user-authentication track records into V40 objects, covering the track settings,
' the usage counters and the edit flag. CreateCollection builds a new V40 collection with one
' newly converted object per source item. MoveCollection instead writes source items onto existing
' destination items that are flagged Modified or Appended, and returns how many it wrote. Both
' paths go through ConvertItem, which hands settings to ConvertTrackSetting and each counter entry
' to ConvertTypeCounter or ConvertSizeCounter. The methods share no state, and each helper creates
' its destination object when given Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V53toV40.UserAuth
''' <summary>
'''CTrackクラスのコンバータークラス
''' </summary>
''' <remarks></remarks>
Public Class CTrack

#Region "ユニティー→メーカー用"

#Region "Method"

#Region "CreateCollection"
    ''' <summary>
    ''' Source order is kept, and an empty source gives an empty collection. A Nothing source item
    ''' makes ConvertItem return Nothing, and that Nothing is added to the result as it is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) _
       As DataObjectV40.Device.UserAuth.CTrackInfoCollection

        Dim CList As New DataObjectV40.Device.UserAuth.CTrackInfoCollection

        For Each objItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
            CList.Add(ConvertItem(objItem, Nothing))
        Next

        Return CList
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>
    ''' Returns k, the number of destination items overwritten in place. destList is never
    ''' reassigned; only its items change. Example: destination flags [Registered, Modified,
    ''' Appended, Modified] with intStartIndex 1 give target indexes {1,2,3}. Sources [Appended,
    ''' Deleted, Modified] then overwrite items 1 and 2, item 3 is left alone, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
   ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim j As Integer
        ' Holds the destination indexes of flagged items in ascending order. It stays Nothing when
        ' j is 0, which is why the write loop is guarded by j > 0.
        Dim arrEFagIndex() As Integer = Nothing

        j = 0
        ' k counts the items written and is also the next slot to read in arrEFagIndex.
        Dim k As Integer = 0

        With destList

            ' When intStartIndex is beyond the last index, nothing is scanned or overwritten
            ' and 0 is returned.
            If intStartIndex <= (.Count - 1) Then

                For i = intStartIndex To (.Count - 1)
                    ' Only Modified and Appended items are targets. Other items are never
                    ' overwritten, and neither is anything before intStartIndex.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                            'Edit time / Insert time
                            ReDim Preserve arrEFagIndex(j)
                            arrEFagIndex(j) = i
                            j = j + 1
                    End Select
                Next

                If j > 0 Then
                    ' The k-th source item flagged None, Update or Insert overwrites the k-th
                    ' flagged destination item. Such source items beyond j, the size of
                    ' arrEFagIndex, are left out.
                    For Each objAdminItem As DataObjectV53.Device.UserAuth.CTrackInfo In sourceList
                        Select Case objAdminItem.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' The check comes before the conversion so that arrEFagIndex(k) is
                                ' never read past its last slot.
                                If k >= j Then Exit For
                                ' The return value is ignored because the existing destination
                                ' object is passed as dest and filled in directly.
                                ConvertItem(objAdminItem, .Item(arrEFagIndex(k)))
                                k = k + 1
                            Case Else
                        End Select
                    Next
                End If
            End If
        End With

        Return k
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Returns Nothing for a Nothing source without touching dest. TrackSetting is always replaced
    ''' by a new object. When the source has a TrackCounter, dest gets a new counter whose lists are
    ''' rebuilt from scratch, so counter entries already on dest are dropped, not merged. When the
    ''' source TrackCounter is Nothing, dest keeps its own.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, _
    ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.CTrackInfo()
        End If

        With dest
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            If Not source.TrackCounter Is Nothing Then
                .TrackCounter = New DataObjectV40.Device.UserAuth.Parameter.CTrackCounter()

                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    Dim intIndex As Integer = 0

                    .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is copied entry by entry in source order. Passing Nothing makes
                    ' the helper allocate a new V40 counter for each entry.
                    For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If

            ' The V53 flag is mapped to the V40 enum by CCommon.GetEditFlag, so MoveCollection
            ' targets end up carrying the source item's flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' Copies the identity, password and limit fields first. The FunctionLimit block below then
    ''' always overrides BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend, so the values
    ''' copied for those three from the source never survive.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
    ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.Parameter.CTrackSetting()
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
            '生成・更新用
            'FunctionLimitを逆変換
            With source.FunctionLimit
                ' Calling Equals on the literal means a Nothing value simply compares False. Any
                ' "All" among the copy, print-send and print settings enables both colour and
                ' black-and-white. For example, EnableCopy2 "BlackOnly" with EnablePrint2 "All"
                ' takes this first branch. Only when no setting is "All" does a "BlackOnly" allow
                ' black-and-white alone, and any other combination disables both.
                If "All".Equals(.EnableCopy2) _
                OrElse "All".Equals(.EnablePrintSend2) _
                OrElse "All".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                ElseIf "BlackOnly".Equals(.EnableCopy2) _
                OrElse "BlackOnly".Equals(.EnablePrintSend2) _
                OrElse "BlackOnly".Equals(.EnablePrint2) Then

                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = True

                Else
                    dest.ColorPrint.IsPrint = False
                    dest.BwPrint.IsPrint = False
                End If

                ' Colour sending is allowed only when fax send or scan is "All". "BlackOnly" or
                ' any other value, including Nothing, gives False.
                If "All".Equals(.EnableFaxSend2) _
                OrElse "All".Equals(.EnableScan2) Then

                    dest.ColorSend.IsSend = True

                Else
                    dest.ColorSend.IsSend = False

                End If

            End With


        End With

        Return dest

    End Function
#End Region

#Region "ConvertTypeCounter"
    ''' <summary>
    ''' The dest parameter is ByRef, so an object allocated here is also handed back through the
    ''' caller's variable. On a reused dest, only CounterType and Count are replaced.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        ' Works the same way as ConvertTypeCounter, but copies the size code and count into a new
        ' or reused V40 size counter.
        If dest Is Nothing Then
            dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#End Region

#End Region

End Class
End Namespace
