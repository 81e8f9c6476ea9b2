' Copies administrator timer settings from V5211 data objects into V42 ones, field by field, with
' no shared state between the methods. ConvertList builds a fresh V42 weekly timer collection from
' a V5211 one. ConvertLunchTime and ConvertOverTime fill the destination the caller passes,
' creating it when it is Nothing, and return that same object. Each method reads the source and
' its nested OnTime/OffTime objects directly, so the source must not be Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting

Namespace v5211toV42.Admin
''' <summary>
''' 20撰ホ性をV42形式に書き込む
''' </summary>
''' <remarks>
''' </remarks>
''' -----------------------------------------------------------------------------
Public Class CWeeklyTimer

    ''' <summary>
    ''' List形式の値を設定する
    ''' </summary>
    ''' <param name="sourceList">複写元</param>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim i As Integer = 0

        Dim destList As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Entries are appended in source order, so index i in the result matches index i in the
        ' source; an empty source gives Count - 1 = -1, the loop body never runs, and an empty
        ' collection is returned.
        For i = 0 To sourceList.Count - 1
            ' A new V42 setting is made for every entry, so no destination object is shared
            ' between list items.
            Dim dest As New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
            With dest
                .IsEnable = sourceList.Item(i).IsEnable
                .Week = sourceList.Item(i).Week

                ' Writes into the OnTime object the new V42 setting already holds rather than
                ' assigning a new one, so only these four fields come from the source.
                With .OnTime
                    .Enable = sourceList.Item(i).OnTime.Enable
                    .GmtDirection = sourceList.Item(i).OnTime.GmtDirection
                    .Hour = sourceList.Item(i).OnTime.Hour
                    .Minute = sourceList.Item(i).OnTime.Minute
                End With

                With .OffTime
                    .Enable = sourceList.Item(i).OffTime.Enable
                    .GmtDirection = sourceList.Item(i).OffTime.GmtDirection
                    .Hour = sourceList.Item(i).OffTime.Hour
                    .Minute = sourceList.Item(i).OffTime.Minute
                End With
            End With

            '値を設定したCWeeklyTimerSettingオブジェクトを追加
            destList.Add(dest)
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 昼休みタイマー設定を書き込む
    ''' </summary>
    ''' <param name="source">複写元</param>
    ''' <param name="dest">複写先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime( _
                            ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            , ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            ) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Because dest is ByRef, a new object created here is also seen through the caller's
        ' variable, not just through the return value.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        ' Any field of an existing dest that is not assigned below keeps its previous value.
        With dest
            .IsEnable = source.IsEnable

            'コマンドパラメタは起床時間を設定しておりませんので、
            '起床時間設定は複写しておりません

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
    ''' 残業タイマー設定を書き込む
    ''' </summary>
    ''' <param name="source">複写元</param>
    ''' <param name="dest">複写先</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime( _
                            ByVal source As DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime _
                            , ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime _
                            ) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same creation rule as ConvertLunchTime: a Nothing dest becomes a new object visible to
        ' the caller through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        With dest
            .IsEnable = source.IsEnable
            ' The password is carried over as stored in the source, with no transformation.
            .Password = source.Password
            .IsPasswordEnable = source.IsPasswordEnable
        End With

        Return dest
    End Function

End Class
End Namespace
