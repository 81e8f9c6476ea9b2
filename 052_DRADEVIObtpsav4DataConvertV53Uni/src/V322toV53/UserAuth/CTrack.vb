' Converts track records, meaning settings plus usage counters, from the V322 user-auth data model
' into the V53 model. CreateCollection builds a fresh V53 collection by converting every source
' item into a new object. MoveCollection instead writes converted source items into existing V53
' items that are flagged as appended or modified, pairing them up in order. Both paths go through
' ConvertItem, which passes the settings to ConvertTrackSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag travels unchanged from the
' collection methods down to ConvertTrackSetting, where it selects how the V53 function limits are
' derived.
Imports WELTAREL_PSA4 = DRADEVIO.bt.psa.v4

Namespace V322toV53.UserAuth
Public Class CTrack

#Region "[CreateCollection]                   "
    ''' <summary>
    ''' Builds a new collection with one entry per source item, in source order, so an empty source
    ''' gives an empty collection. Passing Nothing as dest makes ConvertItem allocate each V53 item.
    ''' For a Nothing source entry ConvertItem returns Nothing, and that result is added as is.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                             ByVal IsMonochrome As Boolean) As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        Dim destColl As New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

        For Each info As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
            destColl.Add(ConvertItem(info, Nothing, IsMonochrome))
        Next

        Return destColl
    End Function
#End Region

#Region "[MoveCollection]                     "
    ''' <summary>
    ''' Overwrites existing V53 items in place and returns how many were overwritten. The slots are
    ''' the items from intStartIndex onward whose EditFlag is Appended or Modified. Source items
    ''' flagged Appended, Registered or Modified fill those slots in order, and other source items
    ''' are skipped. Example: dest has 5 items, intStartIndex is 2, and items 2 to 4 are Modified,
    ''' another flag, Appended, so the slots are {2, 4}. With source flags Registered, another flag,
    ''' Modified, Appended, the first goes to item 2, the third to item 4, the fourth stops the
    ''' loop, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer

        ' Grows by one element per matching slot through ReDim Preserve. It stays Nothing when no
        ' slot matches, and the changedCnt check below keeps it from being indexed in that case.
        Dim indexOfChanged As Integer() = Nothing
        Dim changedCnt As Integer = 0
        ' Position of the next slot to fill. Its final value is both the number of converted items
        ' and the return value.
        Dim setPos As Integer = 0
        With destList
            ' When intStartIndex is at or beyond Count, nothing is scanned and 0 is returned.
            If (intStartIndex < .Count) Then
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case WELTAREL_PSA4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             WELTAREL_PSA4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                            ReDim Preserve indexOfChanged(changedCnt)
                            indexOfChanged(changedCnt) = i
                            changedCnt += 1
                    End Select
                Next


                If (changedCnt > 0) Then
                    For Each info As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
                        Select Case info.EditFlag
                            '  Actionカラムがすべて変更だった場合を想定
                            Case WELTAREL_PSA4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 WELTAREL_PSA4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 WELTAREL_PSA4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every slot is filled, so surplus source items are
                                ' ignored. If there are fewer source matches than slots, the
                                ' remaining slots are left untouched.
                                If setPos >= changedCnt Then Exit For
                                ' The return value is discarded because ConvertItem fills the dest
                                ' object it is handed.
                                ConvertItem(info, .Item(indexOfChanged(setPos)), IsMonochrome)
                                setPos += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return setPos
    End Function
#End Region

#Region "[ConvertDeviceItem]                  "
    ''' <summary>
    ''' Maps one V322 track into a V53 track and returns it. A Nothing source yields Nothing, and a
    ''' Nothing dest gets a fresh object. A given dest is updated in place, which is what
    ''' MoveCollection relies on.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.CTrackInfo, _
                                               ByVal dest As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.CTrackInfo, _
                                               ByVal IsMonochrome As Boolean) As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.CTrackInfo
        Dim i As Integer
        If (source Is Nothing) Then Return Nothing
        If (dest Is Nothing) Then dest = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.CTrackInfo
        With dest
            ' Passing Nothing makes ConvertTrackSetting allocate a new setting object, so any
            ' TrackSetting already in dest is replaced rather than merged. source.TrackSetting
            ' must not be Nothing, because ConvertTrackSetting reads its members directly.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

            ' Without a source counter, dest keeps whatever TrackCounter it already had. With one,
            ' the counter and all five of its lists are rebuilt from scratch.
            If (source.TrackCounter Is Nothing = False) Then
                .TrackCounter = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    i = 0

                    .TotalCounterList = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each list is copied element by element in index order, and an empty source
                    ' list gives an empty new list. The source lists themselves must not be
                    ' Nothing, since Count is read on them.
                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The mapping between the two versions' EditFlag enums is handed to
            ' Common.CCommon.GetEditFlag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#Region "[TrackSetting]                       "
    ''' <summary>
    ''' Copies the track setting fields into dest, creating dest when it is Nothing; because dest is
    ''' ByRef, the caller's variable then refers to the new object. It then derives the V53
    ''' FunctionLimit values. Nested objects of dest such as TotalPrint and FunctionLimit are
    ''' written into, not created, so they must already exist.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
                                                       ByRef dest As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                       ByVal IsMonochrome As Boolean) As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        If (dest Is Nothing) Then dest = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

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

                'カラー複合として設定しているようにみせる
                If (IsMonochrome = False) Then
                    '  機能制限を無限にする
                    Dim rad As Boolean
                    ' On a color device, copy, scan and print follow the two print flags. If color
                    ' printing is allowed the result is "All" whatever BwPrint says; if only
                    ' black-and-white is allowed it is "BlackOnly"; if neither is allowed it is
                    ' "Off". Example: ColorPrint.IsPrint False with BwPrint.IsPrint True reaches
                    ' the bad branch and sets "BlackOnly".
                    If (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True) Then
                        rad = True
                    Else
                        rad = False
                    End If

                    If (rad) Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        '  カラーの印刷ボタンが無効&&ブラックの印刷ボタンが有効の場合
                        Dim bad As Boolean
                        If (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True) Then
                            bad = True
                        Else
                            bad = False
                        End If

                        If (bad) Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        Else
                            '  ブラックの印刷ボタンが無効&&カラーの印刷ボタンが有効の場合
                            Dim bad2 As Boolean
                            If (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False) Then
                                bad2 = True
                            Else
                                bad2 = False
                            End If

                            If (bad2) Then
                                .EnableCopy2 = "All"
                                .EnableScan2 = "All"
                                .EnablePrint2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                                .EnableScan2 = "Off"
                                .EnablePrint2 = "Off"
                            End If
                        End If
                    End If

                    ' Fax send and print send are never "Off" on this path. ColorSend.IsSend gives
                    ' "All", and otherwise they are "BlackOnly".
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    ' On a monochrome device, copy, print and print send are fixed at "All"
                    ' regardless of the source print flags. Only fax send and scan follow
                    ' ColorSend.IsSend.
                    .EnableCopy2 = "All"
                    .EnablePrint2 = "All"
                    .EnablePrintSend2 = "All"
                    If (source.ColorSend.IsSend = True) Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If
                End If
            End With

            ' Both custom patterns are disabled unconditionally, and no source field feeds them.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest
    End Function
#End Region

#Region "[TypeCounter]                        "
    ''' <summary>
    ''' Copies the counter type and count. dest is created when it is Nothing, and source must not
    ''' be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        If (dest Is Nothing) Then dest = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#Region "[SizeCounter]                        "
    ''' <summary>
    ''' Copies the size code and count. dest is created when it is Nothing, and source must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As WELTAREL_PSA4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                                      ByRef dest As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        If (dest Is Nothing) Then dest = New WELTAREL_PSA4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
