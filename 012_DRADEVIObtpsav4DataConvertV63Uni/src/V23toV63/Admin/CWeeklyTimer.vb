' Converts V2.3 weekly timer settings, their setting lists, and the lunch time and overtime
' parameters into V6.3 form. Each method runs the V2.3-to-V3.0 converter of the same name first
' and gives its result to the V3.0-to-V6.3 converter. Any rule about ranges or missing values is
' therefore enforced by those converters rather than here. The methods share no state and may be
' called in any order.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV63.Admin
    Public Class CWeeklyTimer
        ''=============================================================================
        ''/**
        '' * @brief   Setting一覧情報の変換
        '' * @param   [in]CWeeklyTimer
        '' * @return  変換後CWeeklyTimer
        '' */
        Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV63.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim _source = source
            ' The first stage receives Nothing as its destination; only the V6.3 stage is offered
            ' the caller's dest.
            Return V30toV63.Admin.CWeeklyTimer.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(_source, Nothing), dest)
        End Function
        ''=============================================================================
        ''/**
        '' * @brief   Setting情報のリスト変換
        '' * @param   [in]CWeeklyTimerSettingCollection
        '' * @return  変換後CWeeklyTimerSettingCollection
        '' */
        Public Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting collection is converted whole to V3.0 before the second stage builds the
            ' V6.3 collection; neither stage is given a destination.
            Return V30toV63.Admin.CWeeklyTimer.ConvertList( _
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source) _
            )
        End Function
        ''=============================================================================
        ''/**
        '' * @brief   Setting情報のアイテム変換
        '' * @param   [in]CLunchTime
        '' * @return  変換後CLunchTime
        '' */
        Public Shared Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim _source = source
            ' Lunch time follows the same two-stage path, with dest reaching only the second
            ' stage.
            Return V30toV63.Admin.CWeeklyTimer.ConvertLunchTime(V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(_source, Nothing), dest)
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   Setting情報のアイテム変換
        '' * @param   [in]COverTime
        '' * @return  変換後COverTime
        '' */
        Public Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV63.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim _source = source
            ' Overtime likewise; the value returned is the second stage's result, passed back
            ' unchanged.
            Return V30toV63.Admin.CWeeklyTimer.ConvertOverTime( _
                V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                   _source _
                  , Nothing _
            ), dest _
            )
        End Function
    End Class
End Namespace
