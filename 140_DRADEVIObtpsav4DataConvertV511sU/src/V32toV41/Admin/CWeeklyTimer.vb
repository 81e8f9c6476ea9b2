' Forwards the V3.2-to-V4.1 weekly timer conversions to the CWeeklyTimer class in
' DataConvertV41.UnityToUnity.V32toV41.Admin. These cover the full timer object, its settings
' collection, and the lunch-time and overtime parts. No method here keeps state or converts
' anything itself, so the behaviour on any input, Nothing included, is whatever the callee does.
Option Explicit On

Namespace V32toV41.Admin
    ''' <summary>
    ''' <para>CWeeklyTimerクラスの変換クラス</para>
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "【BA対応　2.5.2】"
        'COMMENT:ADD BA 2008/01/28
        ''' <summary>
        ''' <para>週間タイマー設定を変換する</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Both arguments pass straight through, and dest remains ByRef so a replacement object
            ' assigned by the callee reaches the caller.
            Return DataConvertV41.UnityToUnity.V32toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Converts a whole collection of weekly timer settings from the source alone, so the
        ''' returned collection always comes from the callee.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                                ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV41.UnityToUnity.V32toV41.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' <para>週間タイマー設定(昼休み)を変換する</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same pass-through as ConvertItem, for the lunch-time part.
            Return DataConvertV41.UnityToUnity.V32toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function


        ''' <summary>
        ''' <para>週間タイマー設定(時間外)を変換する</para>
        ''' </summary>
        ''' <param name="source">変換前のデータ</param>
        ''' <param name="dest">変換後のデータ</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Same pass-through for the overtime part, with dest kept ByRef.
            Return DataConvertV41.UnityToUnity.V32toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function
#End Region

    End Class
End Namespace
