' Converts V3.1 user-authentication track records into their V6.7 counterparts. CreateCollection
' builds a fresh destination list, while MoveCollection overwrites existing destination records
' that are flagged Appended or Modified. Both paths go through ConvertItem, which rebuilds the
' settings through ConvertTrackSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. The class holds no state, so calls can be made in any order, and each
' converter fills either the object it is given or a new one.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V31toV67.Common

Namespace V31toV67.UserAuth
''' <summary>
''' Holds only Shared functions; nothing is cached between calls.
''' </summary>
Public Class CTrack

#Region "Public Methods"

    '******************************************************************************
    'Description:V3.1 DataObject Convert to V4.0 
    '
    '[In]V3.1 CTrackInfoCollection Object
    '[Out]V4.0 CTrackInfoCollection Object
    '******************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection

        ' The result has one entry per source item in source order, and a Nothing source item adds
        ' a Nothing entry because ConvertItem returns Nothing for it.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection

        Dim sourceData As CTrackInfo
        For Each sourceData In sourceList
            ' Passing Nothing as the destination makes ConvertItem allocate a new V6.7 object for
            ' every item.
            destList.Add(ConvertItem(sourceData, Nothing))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Returns how many destination records were overwritten; the records are updated in place, so
    ''' the list itself is not replaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer
        Dim u As Integer

        ' Holds the indexes of flagged destination slots in ascending order, grown by one element
        ' per match; u holds how many there are.
        Dim iUpdateIndex() As Integer = Nothing
        u = 0

        ' j counts the source records consumed so far and doubles as the return value.
        Dim j As Integer = 0
        Dim sourceData As CTrackInfo

        ' Nothing is converted unless intStartIndex is at most the last index. For
        ' example, with 5 destination records a start index of 5 returns 0.
        If intStartIndex <= destList.Count - 1 Then

            ' Scans only from intStartIndex to the end, so slots before it are never overwritten
            ' even if flagged.
            For i = intStartIndex To destList.Count - 1

                'Track情報の編集フラグが設定されていないならば次へ

                Select Case destList(i).EditFlag

                    ' Only Appended and Modified destination records are targets; records with any
                    ' other flag keep their contents.
                    Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified

                        ReDim Preserve iUpdateIndex(u)
                        iUpdateIndex(u) = i
                        u = u + 1

                    Case Else
                        '処理不要

                End Select

            Next

            ' With no flagged slot the source list is not walked at all and the function returns
            ' 0.
            If u > 0 Then

                For Each sourceData In sourceList

                    Select Case sourceData.EditFlag

                        ' Source records with any other flag are skipped and do not use up a slot.
                        ' For example, source flags Registered, other, Modified against flagged
                        ' slots 2 and 4 send the first record to slot 2 and the third to slot 4,
                        ' and the function returns 2.
                        Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Source records are matched to flagged destination slots purely by
                            ' order: the j-th NORMAL, INSERT or UPDATE source record overwrites
                            ' the j-th flagged slot.
                            If j >= u Then Exit For
                            ' The slot is non-Nothing because its EditFlag was read above, so
                            ' ConvertItem writes into that existing object and the returned
                            ' reference can be ignored.
                            ConvertItem(sourceData, destList(iUpdateIndex(j)))
                            j = j + 1

                    End Select

                Next

            End If

        End If

        ' Can be less than u when there are fewer qualifying source records than flagged slots;
        ' the leftover slots are unchanged.
        Return j

    End Function

    '******************************************************************************
    'Description:V3.1 DataObject Convert to V4.0 
    '
    '[In]V3.1 CTrackInfo Object
    '[Out]V4.0 CTrackInfo Object
    '******************************************************************************
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo

        ' A Nothing source leaves any given destination untouched.
        If source Is Nothing Then Return Nothing

        'インスタンス名作成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CTrackInfo

        With dest

            ' TrackSetting is always replaced with a new object, even when dest already has one,
            ' because Nothing is passed as its destination.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            'カウンター情報
            If Not source.TrackCounter Is Nothing Then

                'インスタンス名作成
                .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackCounter

                ' Reached only when the source has a counter; otherwise the destination's existing
                ' TrackCounter is left as it was, which matters when MoveCollection reuses a
                ' record.
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType

                    ' u is reused as the index for all five list loops; an empty source list
                    ' leaves an empty new collection rather than Nothing.
                    Dim u As Integer = 0
                    '合計-タイプカウンター情報
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each counter list is rebuilt from scratch, so old destination entries are
                    ' discarded rather than merged.
                    For u = 0 To source.TrackCounter.TotalCounterList.Count - 1

                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(u), Nothing))

                    Next

                    'コピー-タイプカウンター情報
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For u = 0 To source.TrackCounter.CopyCounterList.Count - 1

                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(u), Nothing))

                    Next

                    'プリント-タイプカウンター情報
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For u = 0 To source.TrackCounter.PrintCounterList.Count - 1

                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(u), Nothing))

                    Next

                    'スキャンファクス-タイプカウンター情報
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection

                    For u = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1

                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(u), Nothing))

                    Next

                    'TotalSize
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection

                    For u = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' and count for each entry.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(u), Nothing))
                    Next

                End With
            End If

            ' The V3.1 edit flag is mapped to the V6.7 enumeration by GetEditFlag rather than
            ' copied, since the two enumerations are different types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' The clear request is passed through unchanged.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' Returns the caller's object when one was given, otherwise the new instance.
        Return dest

    End Function

    '******************************************************************************
    'Description:V3.1 DataUbject Convert to V4.0
    '
    '[In]V3.1 CTrackSetting Object
    '[Out]V4.0 CTrackSetting Object
    '******************************************************************************
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting

        'インスタンス名作成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef, so a caller passing a Nothing variable gets the new instance back in it.
        ' The nested objects are written in place and must already exist on dest.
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

            'FunctionLimit
            With .FunctionLimit

                ' The three V6.7 copy and print limits are derived from the two print flags.
                ' Colour allowed gives "All" whether or not black-and-white is allowed,
                ' black-and-white alone gives "BlackOnly", and neither gives "Off". For example,
                ' ColorPrint.IsPrint True with BwPrint.IsPrint False yields "All".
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

                ' Scan and fax send are never set to "Off": without colour send they fall back to
                ' "BlackOnly".
                If source.ColorSend.IsSend = True Then
                    .EnableFaxSend2 = "All"
                    .EnableScan2 = "All"

                Else
                    .EnableFaxSend2 = "BlackOnly"
                    .EnableScan2 = "BlackOnly"
                End If

            End With

            ' The custom patterns are always disabled, whatever the source holds.
            With .CopyCustomPattern
                .IsEnable = False
            End With

            With .ScanCustomPattern
                .IsEnable = False
            End With
        End With

        Return dest

    End Function


    '******************************************************************************
    'Description:V3.1 DataObject Convert to V4.0 
    '
    '[IN]V3.1 CTypeCounter Object
    '[Out]V4.0 CTypeCounter Object
    '******************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

        'インスタンス名作成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

        ' Only the counter type and count are copied; dest is ByRef, so a Nothing argument is
        ' replaced by the new instance.
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    '******************************************************************************
    'Description:V3.1 DataObject Convert to V4.0
    '
    '[IN]V3.1 CSizeCounter Object
    '[Out]V4.0 CSizeCOunter Object
    '******************************************************************************
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
        'インスタンス名作成
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

        ' Only the size code and count are copied, with the same ByRef allocation rule as
        ' ConvertTypeCounter.
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class
End Namespace
