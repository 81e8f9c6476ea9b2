' Converts V40 track records into V53 objects, either as a new collection or by overwriting chosen
' entries of an existing V53 collection. Each record holds a track setting and an optional counter
' block. CreateCollection and MoveCollection both send every item through ConvertItem. ConvertItem
' hands the setting to ConvertTrackSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Every converter creates its target when given Nothing and returns it. All
' members are shared and keep no state between calls.
Namespace V40toV53.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Builds a new V53 collection with one entry per source item, in source order, each
        ''' converted into a fresh object. A Nothing source item becomes a Nothing entry, because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destinationList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection
            For Each source As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                destinationList.Add(ConvertItem(source, Nothing))
            Next
            Return destinationList
        End Function

        ''' <summary>
        ''' Overwrites existing V53 items in place instead of adding new ones, and returns how many
        ''' were overwritten. Slots are the dest items from intStartIndex to the end flagged
        ''' Appended or Registered. Sources flagged Appended or Registered fill those slots strictly
        ''' in order. Example: dest flags from index 2 are Appended, Deleted, Registered, so the
        ''' slots are {2, 4}. Three eligible sources fill 2 and 4, the third is ignored, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV40.Device.UserAuth.CTrackInfoCollection _
            , ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection _
            , ByVal intStartIndex As Integer) As Integer
            Dim intCount As Integer
            Dim ia As Integer
            ' Holds the dest indexes of eligible slots in ascending order. It grows one element at
            ' a time with ReDim Preserve and stays Nothing when no slot qualifies.
            Dim iDestList() As Integer = Nothing
            intCount = 0
            ia = 0
            ' 先にコレクションの数を数えておく：Addメソッドを実行すればCountは自動的に増えるため。
            With destList
                ' A start index at or past the end leaves destList untouched and the method
                ' returns 0.
                If intStartIndex < .Count Then
                    ' StartIndexから後ろのデータを取得したい
                    For i As Integer = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve iDestList(intCount)
                                iDestList(intCount) = i
                                intCount += 1
                        End Select
                    Next
                    ' With no eligible slot the source list is never walked, so the result is 0.
                    If intCount > 0 Then
                        For Each source As DataObjectV40.Device.UserAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag

                                Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops once every collected slot is filled; later eligible
                                    ' sources are dropped, not appended.
                                    If ia >= intCount Then Exit For
                                    ' The return value is discarded because the existing dest item
                                    ' is filled in place.
                                    ConvertItem(source, .Item(iDestList(ia)))
                                    ia += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return ia
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it. A Nothing source
        ''' returns Nothing and leaves dest untouched. On a reused dest, TrackSetting is always
        ''' replaced by a new object. TrackCounter is replaced only when the source has one and
        ''' otherwise keeps its prior value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo
            With dest
                ' source.TrackSetting is passed without a check and ConvertTrackSetting reads its
                ' members directly, so it must be non-Nothing.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not source.TrackCounter Is Nothing Then
                    Dim intIndex As Integer
                    Dim intCount As Integer

                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intIndex = 0
                        ' Each counter list starts as a new collection, so dest ends with exactly
                        ' the source's entries in the same order. For an empty source list Count -
                        ' 1 is -1, so the loop body never runs.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        intCount = source.TrackCounter.TotalCounterList.Count - 1
                        For intIndex = 0 To intCount
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        intCount = source.TrackCounter.CopyCounterList.Count - 1
                        For intIndex = 0 To intCount
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        intCount = source.TrackCounter.PrintCounterList.Count - 1
                        For intIndex = 0 To intCount
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        intCount = source.TrackCounter.ScanFaxCounterList.Count - 1
                        For intIndex = 0 To intCount
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        intCount = source.TrackCounter.TotalSizeCounterList.Count - 1
                        For intIndex = 0 To intCount
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next
                    End With
                End If
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies a V40 track setting into dest, creating it when dest is Nothing; because dest is
        ''' ByRef, a caller's Nothing variable receives the new object. Nested limit objects such as
        ''' TotalPrint are written field by field into the instances dest already holds, not
        ''' replaced.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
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

                ' The V53 modes come from the two print flags. ColorPrint.IsPrint alone gives All;
                ' otherwise BwPrint.IsPrint gives BlackOnly; otherwise the result is Off. Example:
                ' ColorPrint off and BwPrint on gives BlackOnly for copy, print-send and print.
                With .FunctionLimit
                    '①自機設定=カラープリントON　かつ　白黒プリントON　の場合
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                        '②自機設定=　白黒プリントON　の場合
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then

                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"

                        '③自機設定= カラープリントON　の場合
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan never become Off here: ColorSend.IsSend gives All and
                    ' otherwise BlackOnly, whatever the print flags are.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With
                ' Custom patterns take nothing from the source and are always switched off.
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
        ''' Copies counter type and count into dest, creating it when dest is Nothing, with the same
        ''' ByRef behaviour as ConvertTrackSetting.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
