' Converts track records (track settings and counters) from the DataObjectV31 user-auth objects
' into the DataObjectV5211 ones. CreateCollection builds a new destination collection by running
' ConvertItem with no destination on each source entry. MoveCollection instead writes source
' entries into existing destination entries flagged Appended or Modified, found from a start index
' on. ConvertItem rebuilds a track's setting through ConvertTrackSetting and its five counter
' lists through ConvertTypeCounter and ConvertSizeCounter, and takes its edit flag from
' CCommon.GetEditFlag. Every method is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V31tov5211.UserAuth

    Public Class CTrack

#Region "データコンバート処理(TrackInfo 1:1 TrackInfo)"
        ''' <summary>コレクションの作成処理</summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <returns>変換後のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection
            ' The result keeps the source order and length; a Nothing element in sourceList adds a
            ' Nothing element here, because ConvertItem returns Nothing for it.
            Dim oDestInstance As New bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection

            For Each oSourceInstance As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new track entry
                ' for each source entry.
                oDestInstance.Add(ConvertItem(oSourceInstance, Nothing))
            Next

            Return oDestInstance
        End Function
        ''' <summary>コレクションの変換処理</summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換した設定数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) As Integer

            Dim i As Integer

            '編集対象
            Dim iIndex() As Integer = Nothing
            ' Number of destination positions collected in iIndex; it is also iIndex's length,
            ' because each match grows the array by exactly one slot.
            Dim shEditFlagCount As Integer = 0

            ' Counts destination entries actually overwritten; it is both the iIndex slot used
            ' next and the return value.
            Dim shCount As Integer = 0
            ' destList is ByRef but never reassigned here; its entries are changed in place
            ' through the references the collection holds.
            With destList
                ' The scan runs only when at least one entry lies from intStartIndex to the end.
                ' For example, with Count 5 a start index of 4 scans entry 4, but a start
                ' index of 5 scans nothing and 0 is returned.
                If intStartIndex < .Count Then
                    ' Example: with flags Appended, some other flag, Modified, Appended at
                    ' positions 0 to 3 and intStartIndex 1, the scan records iIndex = {2, 3} and
                    ' shEditFlagCount becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve keeps the positions already recorded while adding
                                ' one slot, so iIndex stays in ascending destination order.
                                ReDim Preserve iIndex(shEditFlagCount)
                                iIndex(shEditFlagCount) = i
                                shEditFlagCount += 1
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve iIndex(shEditFlagCount)
                                iIndex(shEditFlagCount) = i
                                shEditFlagCount += 1
                            Case Else
                                ' Entries with any other edit flag are left untouched and are
                                ' never offered as targets.
                                Continue For
                        End Select
                    Next

                    ' With no Appended or Modified entry, sourceList is not read at all and 0 is
                    ' returned.
                    If shEditFlagCount > 0 Then
                        ' Source and destination are paired by position: the n-th source entry
                        ' flagged NONE, INSERT or UPDATE is written into the n-th recorded
                        ' destination entry. Source entries with other flags are skipped and use
                        ' up no slot. Once the recorded positions are used up, the remaining such
                        ' source entries are skipped.
                        For Each oSourceInstance As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CTrackInfo In sourceList
                            Select Case oSourceInstance.EditFlag
                                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If shCount >= shEditFlagCount Then Exit For
                                    ' ConvertItem changes the given destination object directly,
                                    ' so its return value is not needed; the entry's TrackSetting,
                                    ' and its TrackCounter when the source has one, are replaced
                                    ' with new objects rather than edited.
                                    ConvertItem(oSourceInstance, .Item(iIndex(shCount)))
                                    shCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the smaller of the recorded positions and the number of source entries
            ' flagged Registered, Appended or Modified; for example 2 recorded positions and 5
            ' such source entries give 2.
            Return shCount
        End Function

        ''' <summary>インスタンスの変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                                        ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As v4.DataObjectV5211.Device.UserAuth.CTrackInfo) As v4.DataObjectV5211.Device.UserAuth.CTrackInfo

            ' A Nothing source gives Nothing even when dest was supplied, and dest is then left
            ' unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A supplied dest is filled in place; dest is ByVal, so an object created here reaches
            ' the caller only through the return value.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.CTrackInfo()
            End If

            With dest
                Dim i As Integer

                ' The destination's TrackSetting is replaced with a new object on every call;
                ' source.TrackSetting must not be Nothing, since ConvertTrackSetting reads its
                ' members without a check.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
                ' When the source has no counter, the destination's current TrackCounter is kept,
                ' so a reused entry keeps its earlier counters.
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        i = 0
                        ' Each list starts empty and gets one converted element per source element
                        ' in the same order, so old counters never remain beside the new ones.
                        .TotalCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next


                    End With
                End If
                ' The v3 edit flag is translated by CCommon.GetEditFlag rather than assigned, as
                ' the two versions use separate enum types.
                .EditFlag = v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>制限の変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先制限</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef here, so when Nothing is passed the new object is written back to the
            ' caller's variable as well as returned.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                ' Only fields are set here; the ColorSend and BoxNumberLimit objects themselves
                ' are those the destination already holds.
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
                    ' Worked cases for copy and print: ColorPrint on gives "All" whatever BwPrint
                    ' is, only BwPrint on gives "BlackOnly", and neither on gives "Off". Copy and
                    ' print always receive the same value.
                    If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and scan depend only on ColorSend.IsSend and are never set to
                    ' "Off": True gives "All" and False gives "BlackOnly".
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                        .EnableScan2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                    End If

                End With

                'カスタムパターン使用有無を「すべてOFF」（サーバモード時）に固定
                '（クライアント環境からカスタムパターン設定を行った時も、許可有りに変更しない）
                With .CopyCustomPattern
                    .IsEnable = False
                End With

                With .ScanCustomPattern
                    .IsEnable = False ' Ver.3.6 b_S2_5653
                End With
            End With

            Return dest
        End Function

        ''' <summary>データの変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and its count unchanged; a supplied dest is overwritten in
            ' place and also returned.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>サイズ別カウンター情報の変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            ' SizeCode and Count are copied unchanged into dest, which is allocated here when
            ' Nothing and, being ByRef, is written back to the caller.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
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
