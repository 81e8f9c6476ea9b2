' Converts V512s track settings and counters into V63 objects, either as a new collection or by
' writing into an existing V63 collection in place. CreateCollection converts every source entry
' into a new item. MoveCollection picks the destination items at or after a start index that are
' flagged Deleted or Modified, then overwrites them in order with source entries flagged
' Registered or Modified. ConvertItem drives both paths: it calls ConvertTrackSetting for the
' settings and ConvertTypeCounter or ConvertSizeCounter for each counter. ConvertTrackSetting also
' derives the V63 per-function colour limits from the old print and send flags and from
' IsMonochrome.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V512stoV63.ConvertTool
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V512stoV63.ConvertTool.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V512stoV63.Common
Namespace V512stoV63.UserAuth
#Region "Track"
    Public Class CTrack

#Region "Class public properties methods"

        ''' <summary>
        ''' Passes Nothing as dest, so each entry gets a newly created V63 item; a Nothing entry in
        ''' the source list yields a Nothing item at that position, because ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfoCollection
            Dim objRet As New DataObjectV63.Device.UserAuth.CTrackInfoCollection
            For Each source As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                objRet.Add(ConvertItem(source, Nothing, IsMonochrome))
            Next
            Return objRet
        End Function

        ''' <summary>
        ''' Returns how many destination items were overwritten. Example: start index 2 and
        ''' destination flags at 2..5 of Deleted, other, Modified, other give target indexes {2, 4}.
        ''' The first two source entries flagged Registered or Modified are written into items 2 and
        ''' 4, 2 is returned, and a third such entry is ignored. With fewer matching source entries
        ''' than targets, the remaining targets stay as they were.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV63.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer
            Dim editIndex As Integer = 0
            Dim intRet As Integer = 0
            Dim deleteIndex() As Integer = Nothing
            Dim deleteCount As Integer = 0
            ' When intStartIndex is past the last index, nothing is written and 0 is
            ' returned.
            If intStartIndex <= destList.Count - 1 Then
                For editIndex = intStartIndex To destList.Count - 1
                    Select Case destList(editIndex).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The target index array grows by one per flagged item, so its length
                            ' always equals deleteCount.
                            ReDim Preserve deleteIndex(deleteCount)
                            deleteIndex(deleteCount) = editIndex
                            deleteCount = deleteCount + 1
                        Case Else
                    End Select
                Next
                If deleteCount > 0 Then
                    For Each Item As DataObjectV512s.Device.UserAuth.CTrackInfo In sourceList
                        Select Case Item.EditFlag
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered _
                            , DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified _
                            , DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered
                                '通信件数分処理を行う
                                If intRet >= deleteCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed here; intRet both picks the next
                                ' target and counts the writes.
                                ConvertItem(Item, destList(deleteIndex(intRet)), IsMonochrome)
                                intRet = intRet + 1
                            Case Else
                        End Select
                    Next
                End If
            End If
            Return intRet
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. A given dest is filled in place and returned;
        ''' otherwise a new item is created. dest is ByVal, so an item created here reaches the
        ''' caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV63.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CTrackInfo
            Dim objRet As DataObjectV63.Device.UserAuth.CTrackInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.CTrackInfo
            End If
            objRet = dest
            With objRet
                ' The track setting is always rebuilt as a new object, so any setting already on a
                ' reused dest is replaced rather than merged.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, the destination keeps whatever TrackCounter it
                ' already has. Otherwise a new counter replaces it, and each of its five lists is
                ' rebuilt from the matching source list, item by item in order.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DataObjectV63.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        Dim editIndex As Integer = 0
                        .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For editIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(editIndex), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For editIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(editIndex), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For editIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(editIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                        For editIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(editIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                        For editIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(editIndex), Nothing))
                        Next
                    End With
                End If

                ' The flag is mapped through GetEditFlag rather than copied because the V512s and
                ' V63 edit flag enums are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' dest is ByRef and is created when Nothing; ConvertItem passes Nothing, so a fresh
        ''' setting is made each time. Identity, password, print limits, colour send and box limits
        ''' are copied field by field, and then the V63 function limits and custom patterns are set.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            Dim objRet As DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTrackSetting
            End If
            objRet = dest

            With objRet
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
                    'V6.3対応
                    '  Copyの機能制限
                    '　・【カラー/白黒印刷】　＞　権限グループ【印刷（Copy）】の　「カラー印刷」  
                    '　・【白黒プリント】　「白黒印刷」  
                    '  の 両方をON（ALLを指定）【すべて】、両方をOFF（Offを指定）【なし】
                    '  それ以外（【カラー印刷】【白黒印刷】ON、【カラー印刷】OFF/【白黒印刷】ON、【カラー印刷】ON/【白黒印刷】OFF）【白黒のみ】
                    '　取変前（v512s以前）
                    ' 　 取変後（v6.3以降）
                    ' 　カラー印刷（印刷機能）：ON/Copy（制限機能）：ALL※
                    '  カラー印刷（印刷機能）：OFF/Copy（制限機能）：ALL⇒白黒・カラーCOPY　OK
                    ' 　白黒印刷（印刷機能）：ON/Copy（制限機能）：Black Only
                    '  カラー印刷（印刷機能）：ON/Copy（制限機能）：Black Only※
                    ' 　カラー印刷（印刷機能）：OFF/白黒印刷（印刷機能）：OFF/Copy（制限機能）：ALL⇒全機能OK

                    If Not IsMonochrome Then

                        ' On colour machines, copy, print and print-send take the same value,
                        ' decided by the two print flags. Example: ColorPrint.IsPrint False with
                        ' BwPrint.IsPrint True gives BlackOnly; ColorPrint.IsPrint True gives All
                        ' whatever BwPrint is; both False gives Off.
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

                        ' Scan and fax send depend only on colour send: allowed gives All,
                        ' otherwise BlackOnly, so they are never Off here.
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        ' On monochrome machines the print flags are not consulted: copy, print
                        ' and print-send are always All, and only scan and fax still follow
                        ' ColorSend, as on colour machines.
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                        .EnablePrintSend2 = "All"
                        'v6.5対応 #0007
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If
                End With

                'v6.3対応 #0005
                'v6.3対応 #1851
                .CopyCustomPattern.IsEnable = False


                'v6.3対応 #0005
                'v6.3対応 #1852
                .ScanCustomPattern.IsEnable = False

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count into dest, creating dest when it is Nothing; because dest
        ''' is ByRef, that new object also reaches the caller's variable. Each caller here passes
        ''' Nothing, so each call yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            Dim objRet As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
            End If
            objRet = dest
            With objRet
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            Dim objRet As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
            End If
            objRet = dest
            With objRet
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


#End Region

    End Class
#End Region

End Namespace
