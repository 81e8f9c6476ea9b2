' Converts weekly timer settings, their setting collections, and lunch-time and overtime
' parameters from V4.2 to V2.3. Each value is converted to V3.0 first and then passed to the
' matching V3.0-to-V2.3 method. The single-object methods make sure a V2.3 destination exists
' before that final step, while the collection method passes no destination at all.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V42toV23.Admin
Public Class CWeeklyTimer

#Region " ConvertItem "
    ''' <summary>
    ''' CWeeklyTimer のコピー
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <param name="dest">コピー先</param>
    ''' <returns>コピー先</returns>
    ''' <remarks>
    ''' Ver4.1
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                      ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

        With source
            ' The V3.0 stage always gets Nothing, so its result is a separate intermediate object
            ' that is not shared with the caller.
            Dim sourceV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Unlike the other converters in this document, this one creates dest itself when it
            ' is Nothing. The V3.0-to-V2.3 step therefore always receives an object, and because
            ' dest is ByRef, the caller's variable ends up holding it as well.
            If (dest Is Nothing) Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            ' The return value comes from the V3.0-to-V2.3 step and may be the same object as
            ' dest.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(sourceV30, dest)
        End With

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The collection conversion passes no destination. Its result is whatever collection the
        ' V3.0-to-V2.3 ConvertList returns.
        Dim sourceV30List As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceV30List)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                      ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

        With source
            Dim sourceV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' The lunch-time parameter uses the same pattern: if the caller passed Nothing, a V2.3
            ' CLunchTime is created and written back through ByRef before the final step.
            If (dest Is Nothing) Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(sourceV30, dest)
        End With

    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                      ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

        With source
            Dim sourceV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime is handled like lunch time. A missing dest is created first, so the final
            ' converter never receives Nothing.
            If (dest Is Nothing) Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(sourceV30, dest)
        End With

    End Function


#End Region

End Class

End Namespace
