' Converts V4.01 account track records, made up of a setting and usage counters, to V5.3.
' CreateCollection and MoveCollection both go through ConvertItem. ConvertItem rebuilds the track
' setting with ConvertTrackSetting and each counter list with ConvertTypeCounter or
' ConvertSizeCounter. ConvertTrackSetting also derives the V5.3 function-limit strings from the
' V4.01 print and color-send permissions. No state is kept between calls.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Namespace V401toV53.UserAuth
Public Class CTrack
    ''' <summary>
    ''' Converts every entry regardless of edit flag, keeping source order. A source entry that is
    ''' Nothing adds Nothing, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Dim dcc As New CTrackInfoCollection()
        '設定情報コレクション、履歴コレクションを作成。
        For Each sSetting As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
            dcc.Add(ConvertItem(sSetting, Nothing))
        Next

        Return dcc

    End Function

    ''' <summary>
    ''' Collects destination slots from intStartIndex onward whose flag is Appended or Modified,
    ''' then fills them in order and returns how many were filled. Example: dest flags are
    ''' Registered, Appended and Modified with start 0, so slots 1 and 2 are collected. With source
    ''' flags Registered, Deleted, Appended and Appended, the Deleted entry goes to slot 1 and the
    ''' first Appended to slot 2. The last entry is skipped, and 2 is returned. No field of the slot
    ''' is restored after the overwrite.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' arrConvertService holds the collected slot indexes and grows through ReDim Preserve.
        ' nListCount is its length, and nPosition counts the filled slots and is the return value.
        Dim arrConvertService() As Integer = Nothing
        Dim nPosition As Integer = 0
        Dim nListCount As Integer = 0
        Dim dObj As DataObjectV53.Device.UserAuth.CTrackInfoCollection = destList

        ' Runs only when intStartIndex is at most the last index, so a start past the last entry
        ' converts nothing and returns 0.
        If intStartIndex < dObj.Count Then
            For idx As Integer = intStartIndex To dObj.Count - 1
                '対象の異常をチェックする。
                Select Case dObj.Item(idx).EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                        ReDim Preserve arrConvertService(nListCount)
                        arrConvertService(nListCount) = idx
                        nListCount = nListCount + 1
                End Select
            Next

            If nListCount > 0 Then
                ' Pairs by position: the nth added, deleted or modified source entry overwrites
                ' the nth recorded destination slot. Once every recorded slot is filled, the loop
                ' stops.
                For Each selem As DataObjectV401.Device.UserAuth.CTrackInfo In sourceList
                    Select Case selem.EditFlag
                        Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                             DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                            If nPosition >= nListCount Then Exit For
                            ' ConvertItem writes into the existing slot object, so the change
                            ' lands in the collection item itself, including the slot's edit flag.
                            Call ConvertItem(selem, dObj.Item(arrConvertService(nPosition)))
                            nPosition = nPosition + 1
                    End Select
                Next
            End If
        End If

        dObj = Nothing
        Return nPosition
    End Function

    ''' <summary>
    ''' Because dest is ByVal, a new object created when dest is Nothing reaches the caller only
    ''' through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, _
                                                         ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo
        Dim item As DataObjectV53.Device.UserAuth.CTrackInfo

        'Sourceがnullの時Destもnull
        '(Destは必ずNewされるので最後の戻り値チェックで判定出来ないため'
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo
        item = dest

        With item
            ' The track setting is always replaced with a newly built object rather than written
            ' into the existing one.
            .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

            ' When the source has no counter, the destination's TrackCounter is left as it was.
            If source.TrackCounter IsNot Nothing Then

                .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
                With .TrackCounter
                    .TrackID = source.TrackCounter.TrackID
                    .TrackType = source.TrackCounter.TrackType
                    Dim idx As Integer = 0

                    ' Each counter list is replaced by a new collection built element by element,
                    ' so converted counts never mix with old entries.
                    .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(idx), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(idx), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(idx), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                    For idx = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(idx), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                    For idx = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Fills dest, creating it when Nothing, and returns it. Because dest is ByRef, a newly created
    ''' object also reaches the caller's variable. Nested parts such as TotalPrint, BwPrint and
    ''' FunctionLimit are written in place, so they must already exist on dest.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
        Dim dObj As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        dObj = dest
        dObj.TrackID = source.TrackID
        dObj.TrackType = source.TrackType
        dObj.TrackName = source.TrackName
        dObj.TrackInfo = source.TrackInfo
        dObj.EnableTrackPassword = source.EnableTrackPassword
        dObj.TrackPassword = source.TrackPassword

        '枚数管理用カラー出力制限
        With dObj.TotalPrint
            .Limit = source.TotalPrint.Limit
            .IsLimitOn = source.TotalPrint.IsLimitOn
        End With

        '機能制限
        With dObj.BwPrint
            .IsLimitOn = source.BwPrint.IsLimitOn
            .IsPrint = source.BwPrint.IsPrint
            .Limit = source.BwPrint.Limit
        End With
        With dObj.ColorPrint
            .IsLimitOn = source.ColorPrint.IsLimitOn
            .IsPrint = source.ColorPrint.IsPrint
            .Limit = source.ColorPrint.Limit
        End With
        With dObj.ColorSend
            .IsSend = source.ColorSend.IsSend
        End With

        With dObj.BoxNumberLimit
            .IsLimitOn = source.BoxNumberLimit.IsLimitOn
            .Limit = source.BoxNumberLimit.Limit
            .LimitOn = source.BoxNumberLimit.LimitOn
            .LimitValue = source.BoxNumberLimit.LimitValue
        End With

        With dObj.FunctionLimit
            ' Both print permissions allowed gives "All", black only gives "BlackOnly", color only
            ' also gives "All", and neither gives "Off". Example: ColorPrint.IsPrint True with
            ' BwPrint.IsPrint False sets copy, print-send and print all to "All".
            If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                .EnableCopy2 = "All"
                .EnablePrintSend2 = "All"
                .EnablePrint2 = "All"
            ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint Then
                .EnableCopy2 = "BlackOnly"
                .EnablePrintSend2 = "BlackOnly"
                .EnablePrint2 = "BlackOnly"
                'CPL_DESIGN_TS_20170119 カラーダンシング対応 Colorのみの場合はAllかOffかしかない
            ElseIf source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint = False Then
                .EnableCopy2 = "All"
                .EnablePrintSend2 = "All"
                .EnablePrint2 = "All"
                'CPL_DESIGN_TS_20170119 カラーダンシング対応ここまで
            Else
                .EnableCopy2 = "Off"
                .EnablePrintSend2 = "Off"
                .EnablePrint2 = "Off"
            End If
            ' Scan and fax send become "All" when color send is allowed and "BlackOnly" otherwise,
            ' so they are never set to "Off".
            If source.ColorSend.IsSend Then
                .EnableFaxSend2 = "All"
                .EnableScan2 = "All"
            Else
                .EnableFaxSend2 = "BlackOnly"
                .EnableScan2 = "BlackOnly"
            End If
        End With

        ' Both custom patterns are switched off whatever the source held.
        With dObj.CopyCustomPattern
            .IsEnable = False
        End With

        With dObj.ScanCustomPattern
            .IsEnable = False
        End With

        dObj = Nothing
        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because dest
    ''' is ByRef, the caller's variable receives the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter


        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the size code and count the same way, creating dest when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter


        If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
End Class
End Namespace
