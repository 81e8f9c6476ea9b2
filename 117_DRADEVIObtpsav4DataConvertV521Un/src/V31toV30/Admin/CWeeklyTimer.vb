' Converts V31 weekly timer settings to V30. The aliases shorten the V31 and V30 data object
' namespaces used in the signatures. Every method forwards directly to the same-named method of
' the V31 library's V31toV30 Admin CWeeklyTimer and returns its result unchanged. These cover the
' whole timer, its setting collection, and the lunch-time and overtime parts separately.
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V31toV30.Admin
    Public Class CWeeklyTimer
#Region "Function"

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="source">変換元情報</param>
        ''' <param name="dest">変換後情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is handed on ByRef, so an object created or replaced by the library also
            ' reaches the caller's variable.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' 変換処理を行います
        ''' </summary>
        ''' <param name="sourceList">変換元情報</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Converts the timer setting collection alone, with no local handling of empty or
            ' Nothing input.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' Converts only the lunch-time part. dest is passed ByRef, so a replacement object made by
        ''' the library reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                  ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                  As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' Converts only the overtime part. dest is passed ByRef in the same way, and the library's
        ''' result is returned as is.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                  ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                  As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region
    End Class
End Namespace
