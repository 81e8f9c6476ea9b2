' Moves weekly timer, lunch time and overtime settings from the V5211 data objects into their V421
' counterparts by copying each field by hand. ConvertList builds a fresh destination collection.
' ConvertLunchTime and ConvertOverTime fill a destination the caller supplies, creating one when
' it is Nothing, and hand that same object back both through the ByRef argument and as the return
' value. The methods share no state and may be called in any order.
Imports CDataObjectSourceV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports CDataObjectDestV421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace v5211toV421.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' リストデータから移し替えを行う
    ''' </summary>
    ''' <param name="sourceList">移し替え元</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As CDataObjectSourceV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The loop runs from 0 to Count - 1, so an empty source gives an empty destination
        ' collection, and a Nothing source fails on the Count access.
        Dim i As Integer = 0
        Dim destTimer As New CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
        Dim tempTimer As CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting

        ' Each source entry yields exactly one new destination setting, added in the same index
        ' order, so entry i of the result mirrors entry i of the source.
        For i = 0 To sourceList.Count - 1
            ''移し替え先のタイマーインスタンス生成
            tempTimer = New CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
            ''共通部分の移し替え
            With tempTimer
                .IsEnable = sourceList(i).IsEnable
                .Week = sourceList(i).Week
                ' On and off times are copied member by member rather than by assigning the
                ' objects, so the destination keeps its own OnTime and OffTime instances.
                With .OnTime
                    .Enable = sourceList(i).OnTime.Enable
                    .GmtDirection = sourceList(i).OnTime.GmtDirection
                    .Hour = sourceList(i).OnTime.Hour
                    .Minute = sourceList(i).OnTime.Minute
                End With
                With .OffTime
                    .Enable = sourceList(i).OffTime.Enable
                    .GmtDirection = sourceList(i).OffTime.GmtDirection
                    .Hour = sourceList(i).OffTime.Hour
                    .Minute = sourceList(i).OffTime.Minute
                End With
            End With
            ''移し替え先のコレクションへ移し替えたタイマー情報を追加
            destTimer.Add(tempTimer)
        Next
        ''移し終わったら返す
        Return destTimer

    End Function
    ''' <summary>
    ''' ランチタイムを変換します
    ''' </summary>
    ''' <param name="source">ソース</param>
    ''' <param name="dest">デスティネーション</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As CDataObjectSourceV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CLunchTime) As CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ''デスティネーションがNothingならば作成します
        If dest Is Nothing Then
            ' Because dest is ByRef, the instance created here also replaces the caller's Nothing
            ' variable; an existing dest is updated in place and only the listed members are
            ' overwritten.
            dest = New CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        ''データをコピーします
        With dest
            .IsEnable = source.IsEnable
            With .OnTime
                .Enable = source.OnTime.Enable
                .GmtDirection = source.OnTime.GmtDirection
                .Hour = source.OnTime.Hour
                .Minute = source.OnTime.Minute
            End With
            With .OffTime
                .Enable = source.OffTime.Enable
                .GmtDirection = source.OffTime.GmtDirection
                .Hour = source.OffTime.Hour
                .Minute = source.OffTime.Minute
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' オーバータイムを変換します
    ''' </summary>
    ''' <param name="source">ソース</param>
    ''' <param name="dest">デスティネーション</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As CDataObjectSourceV5211.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.COverTime) As CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.COverTime
        ''デスティネーションがNothingならば作成します
        If dest Is Nothing Then
            ' As with the lunch time, a created instance flows back through the ByRef argument;
            ' the password is carried over unchanged alongside its enable flag.
            dest = New CDataObjectDestV421.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        ''データをコピーします
        With dest
            .IsEnable = source.IsEnable
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With
        Return dest
    End Function
End Class
End Namespace
