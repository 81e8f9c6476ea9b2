' Converts the weekly timer settings, their setting collection, lunch time and overtime from the
' v2.3 data objects to the matching v3.0 objects. Each call goes unchanged to the same-named
' shared method of the bt.psa.v3 DataConvertV30 V23toV30 Admin CWeeklyTimer class, and whatever
' that method returns comes back out. No state is kept between calls, so the four methods can be
' called in any order.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V23toV30.Admin

    ''' <summary>
    ''' WeeklyTimer情報コレクションの変換
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimer情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                    ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The path is written out from bt.psa.v3 so the call reaches the other library's
            ' class; an unqualified CWeeklyTimer.ConvertItem here would bind to this method and
            ' call itself without end. Because dest is ByRef on both sides, any object the callee
            ' assigns to dest reaches the caller's variable.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function
        ''' <summary>
        ''' WeeklyTimerパラメータコレクションの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' There is no destination argument, so the returned v3.0 collection comes entirely
            ' from the delegated ConvertList.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function
        ''' <summary>
        ''' Lunch時間情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                          ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' This works the same way as ConvertItem: source and the ByRef dest go straight to the
            ' delegated ConvertLunchTime.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function
        ''' <summary>
        ''' OverTime情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                         ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' This passes overtime through; the result and any change to dest come from the
            ' delegated ConvertOverTime.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
