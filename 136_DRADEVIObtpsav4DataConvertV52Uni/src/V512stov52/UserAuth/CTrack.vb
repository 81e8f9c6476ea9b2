' Converts track (department) user-auth data from the V512s object model into the V52 model,
' either into new V52 objects or by overwriting selected elements of an existing V52 collection.
' CreateCollection and MoveCollection walk the source collection and hand each element to
' ConvertItem. ConvertItem builds the track setting through ConvertTrackSetting and the counters
' through ConvertTypeCounter and ConvertSizeCounter. All members are Shared and keep no state
' between calls, so they can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V512stov52.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports dSourceTrack = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfo
Imports dDestTrack = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo
Imports dSourceTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTrackSetting
Imports dDestTrackSetting = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTrackSetting
Imports dSourceTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
Imports dDestTypeCounter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
Imports dSourceSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter
Imports dDestSizeCounter = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCustomPattern
Imports dDestEnum = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports dDestParam = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Namespace V512stov52.UserAuth
	Public Class CTrack

#Region "Public Method"

        ''' <summary>
        ''' CTrackInfoコレクションオブジェクトをCTrackInfoV52コレクションオブジェクトに変換します。
        ''' </summary>
        ''' <param name="sourceList">
        ''' 変換元コレクションオブジェクト（CTrackInfo）
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<history>
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection
            ' Builds a fresh V52 collection with one converted entry per source element, in source
            ' order; a Nothing source element becomes a Nothing entry, because ConvertItem returns
            ' Nothing for it.
            Dim destColl As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection

            ' Passing Nothing as dest makes ConvertItem allocate a new V52 track for each element.
            For Each SourceItem As dSourceTrack In sourceList
                destColl.Add(ConvertItem(SourceItem, Nothing))
            Next

            Return destColl

        End Function

        ''' <summary>
        ''' Unity　５１２ｓ　⇒　５２共通 TrackInfoCollection 転送関数
        ''' </summary>
        ''' <param name="sourceList">相手先コレクション</param>
        ''' <param name="destList">転送先　自コレクション</param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>正常終了：追加要素数　　異常終了：－１</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CTrackInfoCollection, _
                                      ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection, _
                                      ByVal intStartIndex As Integer) As Integer

            ' Holds the destination indexes that may be overwritten, in ascending order; it stays
            ' Nothing until the first editable slot is found.
            Dim intEditableIndex() As Integer = Nothing         '編集可能Index
            Dim intEditableCount As Integer = 0                 '編集可能要素数
            Dim intAddCount As Integer = 0                      '追加要素数
            Dim i As Integer
            ' Only myColl is used from here on; the method changes elements of the collection
            ' passed in and never replaces the collection itself.
            Dim myColl As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection = destList


            '編集可能要素index退避
            If (intStartIndex <= myColl.Count - 1) Then
                ' Scans from intStartIndex to the end of the destination; if intStartIndex is past
                ' the last element, nothing is scanned and the method returns 0.
                For i = intStartIndex To myColl.Count - 1
                    Select Case myColl(i).EditFlag
                        ' Only slots flagged Modified or NotRegistered may be overwritten; slots
                        ' with any other flag are skipped and keep their data.
                        Case dDestEnum.EEditFlag.Modified, dDestEnum.EEditFlag.NotRegistered
                            'OK
                        Case Else
                            Continue For
                    End Select

                    ' The array grows by one for each editable slot, so its length always equals
                    ' intEditableCount.
                    ReDim Preserve intEditableIndex(intEditableCount)
                    intEditableIndex(intEditableCount) = i
                    intEditableCount += 1
                Next
                'ソースリストの要素を編集可能要素の個数分、順次変換・転送
                If 0 < intEditableCount Then
                    ' For example, suppose intStartIndex is 2 and destination slots 2 to 5 are
                    ' Modified, another flag, NotRegistered and Modified. The editable indexes are
                    ' then 2, 4 and 5. The first three qualifying source items are written into
                    ' those slots in that order, and the method returns 3.
                    For Each srcItem As dSourceTrack In sourceList
                        Select Case srcItem.EditFlag                       ' EditFlag値毎の処理
                            ' Only source items flagged Registered, Appended or NotRegistered are
                            ' transferred; other source items are skipped and use no slot.
                            Case EEditFlag.Registered _
                                , EEditFlag.Appended _
                                , EEditFlag.NotRegistered
                                ' Stops as soon as every editable slot has been filled, so any
                                ' extra qualifying source items are dropped.
                                If intAddCount >= intEditableCount Then
                                    Exit For
                                End If
                                ' Converts the source item into the existing destination element,
                                ' replacing its contents rather than inserting a new element.
                                ConvertItem(srcItem, myColl(intEditableIndex(intAddCount)))
                                intAddCount += 1
                        End Select
                    Next
                End If
            End If

            ' The count returned is the number of slots overwritten, from 0 up to the number of
            ' editable slots.
            myColl = Nothing
            '正常終了
            Return intAddCount
        End Function


        ''' <summary>
        ''' CTrackInfoオブジェクトをCTrackInfoV52オブジェクトに変換します。
        ''' </summary>
        ''' <param name="source">
        ''' 変換元オブジェクト（CTrackInfo）
        ''' </param>
        ''' <param name="dest">
        ''' 新規作成する場合は、Nothingを渡す。
        ''' 既存オブジェクトを上書きする場合は、上書きするCTrackInfoV52オブジェクトを渡す。
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As dSourceTrack, ByVal dest As dDestTrack) As dDestTrack
            ' A missing source yields Nothing, and the dest passed in is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When no dest is given, a new V52 track is created; otherwise the given object is
            ' changed in place and also returned.
            If (dest Is Nothing) Then
                dest = New dDestTrack
            End If

            Dim i As Integer
            With dest

                ' The track setting is always replaced by a newly built object, even when dest
                ' already had one.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

                ' When the source has no counter block, dest keeps whatever TrackCounter it
                ' already had, or none for a newly created dest.
                If source.TrackCounter IsNot Nothing Then

                    ' A new counter block and new lists are built, so counters left over from an
                    ' earlier dest are discarded rather than merged.
                    .TrackCounter = New dDestParam.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        i = 0

                        .TotalCounterList = New dDestParam.CTypeCounterCollection
                        ' Each source counter list must exist once TrackCounter is present; an
                        ' empty list produces an empty V52 list.
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New dDestParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New dDestParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New dDestParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New dDestParam.CSizeCounterCollection
                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is not copied directly but mapped by CCommon.GetEditFlag, because
                ' the source and destination flags are different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTrackSettingを変換します。
        ''' </summary>
        ''' <param name="source">
        ''' 変換元オブジェクト（CTrackSetting）
        ''' </param>
        ''' <param name="dest">
        ''' 新規作成する場合は、Nothingを渡す。
        ''' 既存オブジェクトを上書きする場合は、上書きするCTrackSettingV52オブジェクトを渡す。
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertTrackSetting(ByVal source As dSourceTrackSetting, _
                                         ByRef dest As dDestTrackSetting) As dDestTrackSetting

            ' Creates a new setting when dest is Nothing; because dest is ByRef, the caller's
            ' variable then refers to the new object.
            If (dest Is Nothing) Then
                dest = New dDestTrackSetting
            End If

            ' Source must not be Nothing and must have its TotalPrint, BwPrint, ColorPrint,
            ' ColorSend and BoxNumberLimit parts. The values are written into the sub-objects dest
            ' already holds rather than into newly created ones.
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

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied one to
                ' one from the source box limit.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                With .FunctionLimit
                    ' The V52 copy, scan and print permissions are derived from the two V512s
                    ' print switches. Colour plus black gives All, black only gives BlackOnly,
                    ' colour only gives All, and neither gives Off. All three permissions always
                    ' get the same value.
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Fax send and print send depend only on ColorSend. For example, IsSend True
                    ' gives All for both, and False gives BlackOnly, so neither is ever set to Off
                    ' here.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                End With

                ''本体機能カスタムパターン無効
                With .CopyCustomPattern
                    ' Custom patterns are always turned off, whatever the source holds.
                    .IsEnable = False
                End With
                'PC印刷機能カスタムパターン無効
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounterオブジェクトをCTypeCounterV52オブジェクトに変換します。
        ''' </summary>
        ''' <param name="source">
        ''' 変換元オブジェクト（CTypeCounter）
        ''' </param>
        ''' <param name="dest">
        ''' 新規作成する場合は、Nothingを渡す。
        ''' 既存オブジェクトを上書きする場合は、上書きするCTypeCounterV52オブジェクトを渡す。
        ''' </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertTypeCounter(ByVal source As dSourceTypeCounter, _
                                        ByRef dest As dDestTypeCounter) As dDestTypeCounter

            ' Creates a new counter when dest is Nothing; otherwise the given counter is
            ' overwritten. Only CounterType and Count are copied.
            If (dest Is Nothing) Then
                dest = New dDestTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounterをCSizeCounterV52に変換します。
        ''' </summary>
        ''' <param name="source">変換元 CSizeCounter</param>
        ''' <param name="dest">変換先 CSizeCounterV52 Nothing可 </param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' </history>
        Public Shared Function ConvertSizeCounter(ByVal source As dSourceSizeCounter, _
                                        ByRef dest As dDestSizeCounter) As dDestSizeCounter

            ' As with ConvertTypeCounter, dest is created when Nothing, and only the size code and
            ' count are transferred; source must not be Nothing.
            If (dest Is Nothing) Then
                dest = New dDestSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest
        End Function

#End Region

#Region "Private Method"

#End Region

    End Class
End Namespace
