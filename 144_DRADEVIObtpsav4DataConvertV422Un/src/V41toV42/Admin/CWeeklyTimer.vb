' Converts weekly timer settings from V41 to V42. It forwards each call unchanged to
' DataConvertV42.UnityToUnity.V41toV42.Admin.CWeeklyTimer. The whole timer item, the timer setting
' collection, the lunch time band and the overtime band each have their own entry point, so a
' caller can convert just one part.
Namespace V41toV42.Admin

    ''' <summary>
    ''' CWeeklyTimer.vb
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

#Region "Methods"

        ''' <summary>
        ''' 更新後データに値をコピーする
        ''' </summary>
        ''' <param name="source">更新前データオブジェクト</param>
        ''' <param name="dest">更新後データオブジェクト</param>
        ''' <returns>更新後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Both the ByRef dest and the return value carry the converted timer, and both come
            ' from the delegated call.
            Return DataConvertV42.UnityToUnity.V41toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 項目の表示順をコピーする
        ''' </summary>
        ''' <param name="sourceList">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Produces a new V42 setting collection from the V41 one. The ordering and element
            ' rules are those of the delegated method.
            Return DataConvertV42.UnityToUnity.V41toV42.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' 昼休み時間帯設定
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time band conversion. dest is ByRef, so a destination the callee creates
            ' reaches this method's caller.
            Return DataConvertV42.UnityToUnity.V41toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 残業時間帯設定
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <returns>転送後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime band conversion. It uses the same ByRef pass-through of dest as the lunch
            ' time conversion.
            Return DataConvertV42.UnityToUnity.V41toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

#End Region

    End Class

End Namespace
