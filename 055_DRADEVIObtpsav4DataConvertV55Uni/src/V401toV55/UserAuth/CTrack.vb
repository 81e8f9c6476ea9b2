' Converts user-authentication track data from the V401 data objects into their V55 counterparts.
' CreateCollection builds a new V55 collection from every source item. MoveCollection instead
' writes source items over existing destination entries that are flagged for update. Both go
' through ConvertItem, which hands the track settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. Each converter creates its destination object
' when given Nothing.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Namespace V401toV55.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' Each source item is converted into a new V55 item, in source order; a Nothing source
        ''' item makes ConvertItem return Nothing, and that is added as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

            Dim dataColeection As New CTrackInfoCollection

            For Each data As V401.CTrackInfo In sourceList

                dataColeection.Add(ConvertItem(data, Nothing))

            Next data
            Return dataColeection

        End Function


        ''' <summary>
        ''' Pairs the n-th qualifying source item with the n-th qualifying destination slot,
        ''' converts it into that slot, and returns how many were converted. If intStartIndex is
        ''' past the last index, or no slot qualifies, the result is 0. destList itself is never
        ''' replaced; only its items are overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V401.CTrackInfoCollection, _
                                             ByRef destList As CTrackInfoCollection, _
                                             ByVal intStartIndex As Integer _
                                             ) As Integer

            ' ** ローカル変数 **
            Dim intIndex As Integer
            Dim intEditIndex As Integer
            ' Indices of the slots to fill, grown one element at a time because their number is
            ' known only after the scan.
            Dim aryTarget() As Integer = Nothing
            Dim intTargetCount As Integer = 0
            Dim intResultCount As Integer = 0
            Dim dataSource As V401.CTrackInfo
            With destList
                ' ** コレクション内を検索 **
                If intStartIndex <= .Count - 1 Then

                    ' ** 更新または挿入対象のインデックスを取得 **
                    For intEditIndex = intStartIndex To .Count - 1
                        ' Only Modified and Appended slots are targets; any other flag skips the
                        ' slot. For example, flags [other, Modified, Appended, other] scanned from
                        ' 0 give targets 1 and 2.
                        Select Case .Item(intEditIndex).EditFlag
                            Case EEditFlag.Modified
                            Case EEditFlag.Appended

                            Case Else
                                Continue For
                        End Select

                        ' ** 事前に登録対象数が分からないので、Redim **
                        ReDim Preserve aryTarget(intTargetCount)
                        aryTarget(intTargetCount) = intEditIndex

                        ' ** 件数をUP **
                        intTargetCount += 1

                    Next
                    If intTargetCount > 0 Then

                        ' ** 取得したインデックスを利用 **
                        For Each dataSource In sourceList
                            ' Deleted, Appended and Modified source items are consumed; others are
                            ' skipped without using a slot. Continuing the example, sources
                            ' flagged [Deleted, other, Modified, Appended] fill slot 1 from source
                            ' 0 and slot 2 from source 2, then the loop stops and 2 is returned.
                            Select Case dataSource.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted

                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended

                                Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified

                                Case Else
                                    Continue For

                            End Select
                            ' ** 事前に取得しておいた対象インデックス **
                            If intResultCount >= intTargetCount Then Exit For
                            ' The existing item is updated in place, so the return value is not
                            ' needed.
                            ConvertItem(dataSource, .Item(aryTarget(intResultCount)))
                            ' ***********************************
                            intResultCount += 1
                        Next

                    End If
                End If
            End With


            ' ** 変換件数を返す **
            Return intResultCount

        End Function

        ''' <summary>
        ''' Fills dest from source and returns it, creating dest when it is Nothing. A Nothing
        ''' source returns Nothing and leaves dest untouched. Settings and counter lists are rebuilt
        ''' as new objects, so the earlier contents of an existing dest are replaced, not merged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.CTrackInfo, _
                                          ByVal dest As CTrackInfo) As CTrackInfo


            If source Is Nothing Then
                Return Nothing
            End If

            ' ** 格納先がNothingなら生成 **
            If dest Is Nothing Then
                dest = New CTrackInfo
            End If

            Dim intCount As Integer

            With dest
                ' A new setting object replaces any on dest; source.TrackSetting is used without a
                ' Nothing check, so it must be set.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without a source counter, dest keeps the TrackCounter it already had, which is
                ' Nothing for a newly created dest.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        intCount = 0
                        ' Each of the five lists is recreated empty and filled entry by entry, so
                        ' it matches the source list in count and order. The source lists must not
                        ' be Nothing.
                        .TotalCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intCount), Nothing))

                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intCount), Nothing))

                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intCount), Nothing))

                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intCount), Nothing))

                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCount = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intCount), Nothing))

                        Next
                    End With

                End If
                ' The flag is translated by the common helper rather than copied, since the two
                ' versions use different enum types.
                .EditFlag = UnityToUnity.V401toV55.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Copies the setting field by field, creating dest when it is Nothing; because dest is
        ''' ByRef, a created object also reaches the caller's variable. The nested groups such as
        ''' TotalPrint and BwPrint are written through With, so they must already exist on dest, and
        ''' source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V401.Parameter.CTrackSetting, _
                                            ByRef dest As V55.Parameter.CTrackSetting) As V55.Parameter.CTrackSetting


            ' ** 格納先がNothingなら生成 **
            If dest Is Nothing Then
                dest = New V55.Parameter.CTrackSetting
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
                    ' Copy, print-send and print limits come from the two print permissions.
                    ' Colour allowed gives "All" whatever the black-and-white setting, only
                    ' black-and-white gives "BlackOnly", and neither gives "Off". For example,
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to
                    ' "BlackOnly".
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
                    ' Fax send and scan depend only on colour send: True gives "All", otherwise
                    ' "BlackOnly"; they are never set to "Off".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"

                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With
                ' Custom copy and scan patterns are not read from the source and are always
                ' disabled.
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With

            ' ** 変換後のデータを返す **
            Return dest

        End Function


        ''' <summary>
        ''' Copies counter type and count, creating dest when it is Nothing; a created object also
        ''' reaches the caller through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V401.Parameter.CTypeCounter, _
                                          ByRef dest As V55.Parameter.CTypeCounter) As V55.Parameter.CTypeCounter

            ' ** 格納先がNothingなら生成 **
            If dest Is Nothing Then
                dest = New V55.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            ' ** 変換後のデータを返す **
            Return dest

        End Function


        ''' <summary>
        ''' Same pattern for size counters: size code and count are copied.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V401.Parameter.CSizeCounter, _
                                          ByRef dest As V55.Parameter.CSizeCounter) As V55.Parameter.CSizeCounter

            ' ** 格納先がNothingなら生成 **
            If dest Is Nothing Then
                dest = New V55.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            ' ** 変換後のデータを返す **
            Return dest

        End Function


    End Class
End Namespace
