' Converts weekly timer settings from the DataObjectV41 permanent admin objects to DataObjectV40
' ones. The whole timer, its setting collection, and its lunch-time and overtime parts each have
' their own entry point. Every method passes its arguments unchanged to the same-named class in
' DataConvertV41.UnityToUnity.V41toV40.Admin and returns that class's result. Nothing is stored
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter

Namespace V41toV40.Admin

    Public Class CWeeklyTimer


        ''' <summary>
        ''' CWeeklyTimer のコピー
        ''' </summary>
        ''' <param name="source">コピー元のCWeeklyTimer</param>
        ''' <param name="dest">コピー後のCWeeklyTimer</param>
        ''' <returns>コピーしたCWeeklyTimer</returns>
        Public Shared Function ConvertItem _
         (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' CWeeklyTimer のコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元のCWeeklyTimerList</param>
        ''' <returns>コピーしたCWeeklyTimerList</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            ' Takes a CWeeklyTimerSettingCollection rather than a single timer and returns the V40
            ' collection built by the delegate.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' Converts only the CLunchTime part. dest is ByRef and is forwarded with source, and the
        ''' V40 CLunchTime comes back as the return value.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' Converts the COverTime part in the same way as ConvertLunchTime, passing source and the
        ''' ByRef dest through to the UnityToUnity method.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class


End Namespace
