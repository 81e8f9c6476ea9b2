' Converts V23 weekly timer data to V74: the timer itself, its list of weekly settings, and the
' lunch-time and overtime parameters. Each method calls the matching V23toV30 method in
' DataConvertV30, feeds its return value to the same-named V30toV74 method, and returns that
' result. All field mappings therefore live in those two stages. No state is shared between
' methods.
Namespace V23toV74.Admin
#Region "<< 使用例 >>"
    '------------------------------------------------------------------------------------------------------------------------------
    '<DradeVioNamespace0>.<DradeVioNamespace1>.DataConvertV74.UnityToUnity.V23toV74.CConvert.<Convert Method>(引数);
    '------------------------------------------------------------------------------------------------------------------------------
#End Region

    Public Class CWeeklyTimer

#Region "毎週タイマーのコンバート"

        ''' <summary>
        ''' 毎週タイマーのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Starts as Nothing; only the timer returned by the first stage, not this variable, is
            ' passed on to be converted into dest.
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Return DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, v30Source), dest)
        End Function

        ''' <summary>
        ''' 毎週タイマーのコンバート(一覧)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The settings collection is converted as a whole at both stages, with no start index
            ' or destination list. The V74 collection returned by the second stage is the only
            ' output.
            Return DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' ランチタイムのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time takes the same route as the timer: source to V30, then into dest, which
            ' only the V30toV74 stage receives.
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Return DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, v30Source), dest)
        End Function

        ''' <summary>
        ''' オーバータイムのコンバート
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime goes the same way: source becomes a V30 value in the first stage, and the
            ' V30toV74 stage converts that value into dest.
            Dim v30Source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Return DataConvertV74.UnityToUnity.V30toV74.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, v30Source), dest)
        End Function

#End Region

    End Class
End Namespace
