' Converts v2.0 weekly timer settings, the weekly timer setting list, and the lunch-time and
' overtime timer parameters to v5.0. Each method nests three converters so the value moves from
' v2.0 to v2.3 to v3.0 to v5.0, and it returns the last stage's result.
Namespace V20toV50.Admin
Public Class CWeeklyTimer


#Region "一覧データの変換"

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The inner two stages receive Nothing as destination, so only the V30toV50 stage sees the
        ' caller's dest.
        Return V30toV50.Admin.CWeeklyTimer.ConvertItem( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    '''V週間タイマリストの変換
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The list conversion takes no destination at any stage; each stage's output collection is
        ' the next stage's input.
        Return V30toV50.Admin.CWeeklyTimer.ConvertList( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
    End Function

    ''' <summary>
    '''Y昼間休みタイマのパラメータリストの変換
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same three-stage chain for the lunch-time parameters, with dest given only to the last
        ' stage.
        Return V30toV50.Admin.CWeeklyTimer.ConvertLunchTime( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
    End Function


    ''' <summary>
    '''時間外使用タイマーのパラメータリストの変換
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same chain for the overtime parameters. If an inner stage returns Nothing, that Nothing
        ' is what the next stage receives as its source.
        Return V30toV50.Admin.CWeeklyTimer.ConvertOverTime( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                        DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
    End Function


#End Region

End Class
End Namespace
