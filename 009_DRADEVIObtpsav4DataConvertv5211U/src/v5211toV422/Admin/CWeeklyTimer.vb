' Builds V422-typed admin timer settings from V5211 ones by copying them field by field.
' ConvertList walks a weekly-timer collection and returns a new collection of freshly created
' entries. ConvertLunchTime and ConvertOverTime each fill a single object, creating it only when
' the caller passes Nothing. The methods only read their source and share no state, so they can be
' called in any order. No value is range-checked or reshaped: hour, minute and GMT direction pass
' through exactly as stored.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace v5211toV422.Admin
''' <summary>
''' V422にするクラスの定義 データをコンパチブルなデータに変換、コピーする
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Weekly Timer
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
             As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim i As Integer         '2012.02.03 InsertStart
        i = 0                    '2012.02.03 InsertEnd
        ' コレクションから必要な情報を設定しcollectionに追加する
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Iterates by index in source order, so entry i of the result matches entry i of the
        ' source. An empty source yields an empty collection, and a Nothing source throws on the
        ' Count access.
        For i = 0 To sourceList.Count - 1
            ' Each result entry is a new object rather than a reference to the source entry, so
            ' later edits to the result do not reach the source entries themselves.
            Dim tmpDest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            With tmpDest
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week
                '----- Edit start  2011.06.28
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With
                '----- Edit end    2011.06.28
                '----- Edit start  2011.06.28
                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
                '----- Edit end    2011.06.28
            End With
            dest.Add(tmpDest)
        Next
        Return dest
    End Function

    ''' <summary>
    ''' Lunch Time
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' dest is ByRef. When the caller passes Nothing, a new object is created and also stored
        ' back into the caller's variable. Otherwise the caller's existing object is overwritten
        ' in place, and that same instance is returned.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        With dest
            .IsEnable = source.IsEnable
            '----- Edit start  2011.06.28
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            '----- Edit end    2011.06.28
            '----- Edit start  2011.06.28
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
            '----- Edit end    2011.06.28
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Over Time
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
        ' This uses the same ByRef pattern as ConvertLunchTime: an existing dest is updated in
        ' place, and only Nothing gets a new object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        With dest
            .IsEnable = source.IsEnable
            ' The password is copied unchanged along with its enable flag, so both formats hold
            ' the same value.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function

End Class
End Namespace
