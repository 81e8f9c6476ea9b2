' Converts v3.1 track records, each with a setting and usage counters, into v5.2.1 track records.
' CreateCollection builds a fresh list, while MoveCollection writes converted records into chosen
' slots of an existing destination list. Both pass each record through ConvertItem, which rebuilds
' the setting through ConvertTrackSetting and each counter entry through ConvertTypeCounter or
' ConvertSizeCounter. The class keeps no state, so its Shared methods need no call order.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V31toV521.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Every source entry becomes a new destination object, so the result shares no objects
        ''' with any existing v5.2.1 list. A Nothing entry is added as Nothing, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection
            Dim ret As New v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection

            For Each src As CTrackInfo In sourceList
                ret.Add(CTrack.ConvertItem(src, Nothing))
            Next

            Return ret
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. Only entries from intStartIndex
        ''' on whose flag is Appended or Deleted are reused, and only sources flagged Registered,
        ''' Appended or Modified are written, paired in order. For example, destination flags
        ''' [Registered, Appended, Modified, Deleted] with intStartIndex 0 give slots 1 and 3.
        ''' Sources flagged [Registered, Deleted, Appended, Modified] then fill slot 1 with the
        ''' first and slot 3 with the third, skip the second, stop at the fourth and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim i As Integer
            Dim iIndexes() As Integer = Nothing
            Dim iIndexCount As Integer = 0
            Dim iListCounter As Integer = 0

            With DirectCast(destList, v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection)
                ' Nothing is done unless at least one entry exists from intStartIndex onward. For
                ' example, with intStartIndex 4 and Count 4, 4 <= 3 fails and 0 is returned.
                If intStartIndex <= .Count - 1 Then            '移行元にある場合
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element per reusable slot, so iIndexCount always
                        ' equals its length, and iIndexes stays Nothing when no slot matches.
                        ReDim Preserve iIndexes(iIndexCount)
                        iIndexes(iIndexCount) = i
                        iIndexCount += 1
                    Next
                    '該当データがある場合
                    If iIndexCount > 0 Then
                        '移行元は、master1件だけのはず
                        For Each src As CTrackInfo In sourceList
                            Select Case src.EditFlag
                                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every collected slot is filled, the remaining sources
                                    ' are dropped and are not counted.
                                    If iListCounter >= iIndexCount Then Exit For
                                    ' The existing destination object is updated in place, so it
                                    ' keeps its position in destList while its setting and edit
                                    ' flag are replaced.
                                    ConvertItem(src, .Item(iIndexes(iListCounter)))
                                    iListCounter += 1
                            End Select
                        Next

                    End If
                End If
            End With
            'リストカウント数を返す
            Return iListCounter
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it. A Nothing source
        ''' returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As v4.DataObjectV521.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New v4.DataObjectV521.Device.UserAuth.CTrackInfo()
            End If

            With DirectCast(dest, v4.DataObjectV521.Device.UserAuth.CTrackInfo)

                ' The setting is always a new object, even when dest is reused.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)

                ' Without source counters, the destination's TrackCounter is left as it was, so a
                ' reused destination keeps its earlier counters.
                If Not (source.TrackCounter Is Nothing) Then
                    .TrackCounter = New v4.DataObjectV521.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        Dim i As Integer

                        '全部数を設定
                        i = 0
                        ' Each of the five lists is a new collection refilled in source order, so
                        ' no old counter entries survive in a reused destination.
                        .TotalCounterList = New v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        'コピー
                        .CopyCounterList = New v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        'プリント
                        .PrintCounterList = New v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        'スキャン、FAX
                        .ScanFaxCounterList = New v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '全部数サイズ
                        .TotalSizeCounterList = New v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                .EditFlag = v4.DataConvertV521.UnityToUnity.V31toV521.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' source is read without a Nothing check. Because dest is ByRef, a Nothing argument is
        ''' replaced in the caller's variable by the new object, which is also returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With DirectCast(dest, v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting)
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' 上限設定：全部詰まりの「設定制限値」
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    ' DirectCast performs no conversion, unlike the CBool used for IsSend and
                    ' LimitOn; it succeeds only when the value already is a Boolean.
                    .IsLimitOn = DirectCast(source.TotalPrint.IsLimitOn, System.Boolean)
                End With
                ' 上限設定：白黒詰まりの「設定制限値」
                With .BwPrint
                    .IsLimitOn = DirectCast(source.BwPrint.IsLimitOn, System.Boolean)
                    .IsPrint = DirectCast(source.BwPrint.IsPrint, System.Boolean)
                    .Limit = source.BwPrint.Limit
                End With
                ' 上限設定：カラー詰まりの「設定制限値」
                With .ColorPrint
                    .IsLimitOn = DirectCast(source.ColorPrint.IsLimitOn, System.Boolean)
                    .IsPrint = DirectCast(source.ColorPrint.IsPrint, System.Boolean)
                    .Limit = source.ColorPrint.Limit
                End With
                ' カラー送信
                With .ColorSend
                    .IsSend = CBool(source.ColorSend.IsSend)
                End With
                ' Private
                With .BoxNumberLimit
                    .IsLimitOn = DirectCast(source.BoxNumberLimit.IsLimitOn, System.Boolean)
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = CBool(source.BoxNumberLimit.LimitOn)
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                '機能制限の復元
                ' カラープリント確認
                '2011プロダクト機能制限追加の移行について
                With .FunctionLimit
                    ' The three copy and print permissions come only from the two IsPrint flags.
                    ' Color allowed gives "All" whatever the black-and-white flag is, color denied
                    ' with black-and-white allowed gives "BlackOnly", and both denied gives "Off".
                    ' For example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets all
                    ' three to "BlackOnly".
                    If source.ColorPrint.IsPrint = True AndAlso _
                        source.BwPrint.IsPrint = True Then

                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"

                    ElseIf source.ColorPrint.IsPrint = False AndAlso _
                        source.BwPrint.IsPrint = True Then

                        .EnableCopy2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"

                    ElseIf source.ColorPrint.IsPrint = True AndAlso _
                        source.BwPrint.IsPrint = False Then

                        .EnableCopy2 = "All"
                        .EnablePrintSend2 = "All"
                        .EnablePrint2 = "All"

                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrintSend2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    '読込み元のカラー送信がtrueの場合の動作
                    If source.ColorSend.IsSend = True Then
                        ' Fax sending and scanning are never set to "Off" here; they become "All"
                        ' or "BlackOnly" depending only on color sending.
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End With

                ' Copy
                With .CopyCustomPattern
                    ' The custom copy and scan patterns are disabled whatever the source holds.
                    .IsEnable = False
                End With

                ' Scan
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing, which the ByRef parameter also hands back to the
        ''' caller. ConvertItem always passes Nothing, so each counter gets a fresh object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter) _
         As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With DirectCast(dest, v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter)
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, copying the size code and count instead.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter) _
         As bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With DirectCast(dest, v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter)
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
