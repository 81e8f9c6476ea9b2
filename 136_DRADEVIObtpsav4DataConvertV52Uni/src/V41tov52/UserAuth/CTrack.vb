' Converts user-authentication track records from the V41 data objects into their V52
' counterparts. CreateCollection builds a new destination list from every source item, while
' MoveCollection writes source items over chosen entries already in a destination list. Both hand
' each item to ConvertItem, which passes the settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter, then maps the edit flag through
' CCommon.GetEditFlag. The class has no fields, and every method is Shared and works only on its
' arguments.
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V41tov52.Common
Namespace V41tov52.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Each source item gives one destination entry, in the same order; a Nothing item adds a
        ''' Nothing entry, because ConvertItem returns Nothing for it, and an empty source gives an
        ''' empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DestAuth.CTrackInfoCollection
            Dim destList As New DestAuth.CTrackInfoCollection

            For Each item As SrcAuth.CTrackInfo In sourceList
                destList.Add(CTrack.ConvertItem(item, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Pairs eligible source items with eligible destination slots in order and returns how
        ''' many were written. Example: from intStartIndex 1, destination flags Appended, another
        ''' flag, Modified give slots {1,3}; source flags Registered, another flag, Modified,
        ''' Appended write the first into 1 and the third into 3, then the loop stops at the fourth
        ''' and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, ByRef destList As DestAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' counts collects the destination indexes found, in ascending order, and Cnt is its
            ' length; the array grows by one slot per hit through ReDim Preserve.
            Dim counts() As Integer = Nothing
            Dim Cnt As Integer = 0
            Dim i As Integer
            Dim sourceCounter As Integer = 0

            With destList
                ' Nothing is done, and 0 is returned, unless a destination position remains
                ' from intStartIndex onward.
                If intStartIndex <= .Count - 1 Then
                    '登録済みのデータのindexを取得
                    For i = intStartIndex To .Count - 1
                        ' Only entries flagged Appended or Modified can be overwritten; entries
                        ' with any other flag are left as they are.
                        Select Case (.Item(i).EditFlag)
                            Case DestCommon.CEnumDefine.EEditFlag.Appended, DestCommon.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve counts(Cnt)
                                counts(Cnt) = i
                                Cnt += 1
                        End Select
                    Next

                    ' With no eligible slot the source list is not read and 0 is returned.
                    If Cnt > 0 Then
                        For Each source As SrcAuth.CTrackInfo In sourceList
                            Select Case source.EditFlag
                                ' Source items flagged Registered, Appended or Modified each use
                                ' up one slot; other items are skipped without using one.
                                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified
                                    ' Once the slots run out, the remaining source items are
                                    ' neither written nor counted in the return value.
                                    If sourceCounter >= Cnt Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' returned reference is not needed.
                                    CTrack.ConvertItem(source, .Item(counts(sourceCounter)))
                                    sourceCounter += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With
            ' Zero when intStartIndex is past the last index, when no slot is eligible, or when no
            ' source item is eligible.
            Return sourceCounter
        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing and leaves dest untouched. A dest that is passed in is
        ''' filled in place. Its TrackSetting is always replaced with a new object, but TrackCounter
        ''' is rebuilt only when the source has one, so a reused dest keeps its old counter when the
        ''' source's is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DestAuth.CTrackInfo) As DestAuth.CTrackInfo
            Dim i As Integer
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DestAuth.CTrackInfo
            End If
            With dest
                ' Passing Nothing makes ConvertTrackSetting build a new settings object instead of
                ' reusing the one already on dest.
                .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
                If Not source.TrackCounter Is Nothing Then
                    .TrackCounter = New DestParam.CTrackCounter
                    With .TrackCounter
                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType
                        ' Each counter list is a new collection filled element by element in
                        ' source order, so a reused dest keeps no counters from before.
                        .TotalCounterList = New DestParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DestParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DestParam.CTypeCounterCollection
                        For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DestParam.CTypeCounterCollection

                        For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DestParam.CSizeCounterCollection

                        For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If
                ' The flag is translated between the V41 and V52 enum types rather than assigned
                ' directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the identity, password and limit fields, then derives the V52 function limits
        ''' from the print and send switches. Because dest is ByRef, a caller passing a Nothing
        ''' variable gets the new object back in that variable as well.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DestParam.CTrackSetting) As DestParam.CTrackSetting
            If dest Is Nothing Then
                dest = New DestParam.CTrackSetting
            End If

            With dest
                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                ' These sub-objects are written through on dest rather than created here.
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
                    ' Both colour and black-and-white allowed, or colour alone, gives "All";
                    ' black-and-white alone gives "BlackOnly"; neither gives "Off". For example,
                    ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three to
                    ' "BlackOnly".
                    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                        .EnableScan2 = "BlackOnly"
                        .EnablePrint2 = "BlackOnly"
                    ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
                        .EnableCopy2 = "All"
                        .EnableScan2 = "All"
                        .EnablePrint2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                        .EnableScan2 = "Off"
                        .EnablePrint2 = "Off"
                    End If

                    ' Send permissions depend only on ColorSend.IsSend: True gives "All" and False
                    ' gives "BlackOnly", so sending is never set to "Off" here.
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                        .EnablePrintSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                        .EnablePrintSend2 = "BlackOnly"

                    End If
                End With

                ' Custom patterns are always disabled, whatever the source holds.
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
        ''' Copies the counter type and count; a Nothing dest is replaced with a new object, which
        ''' the caller's variable also receives through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
            If dest Is Nothing Then
                dest = New DestParam.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
            If dest Is Nothing Then
                dest = New DestParam.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
