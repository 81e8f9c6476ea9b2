' Converts weekly timer data from V50 down to V20 through the V50-to-V30, V30-to-V23 and
' V23-to-V20 converters. This covers the whole timer, its setting list, lunch time and overtime.
' Each item method builds the V23 intermediate first, then hands it to the last step together with
' the caller's dest.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V50toV20.Admin

    Public Class CWeeklyTimer
        ''' <summary>
        ''' プロパティの移行
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
   ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
   ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim oWeeklyTimer As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                        UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                        UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' dest is created here when it is Nothing, so the final converter always receives an
            ' object. Because dest is ByRef, the caller's variable is set as well.
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(oWeeklyTimer, dest)
        End Function

        Public Shared Function ConvertList( _
   ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
   ) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This dest is the intermediate V23 collection, resolved through the imported V23
            ' Parameter namespace; the V20 collection comes from the final call.
            Dim dest As CWeeklyTimerSettingCollection = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(dest)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                      ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                     ) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim oLunchTime As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                        UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                        UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' Same pattern as ConvertItem: V23 lunch time first, then the destination is created
            ' if needed before the last step.
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(oLunchTime, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
                                              ) As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim oOverTime As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                        UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                        UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' Same pattern again for overtime: convert to V23, create the V20 destination if
            ' Nothing, then fill it in the final step.
            If dest Is Nothing Then
                dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(oOverTime, dest)
        End Function
    End Class

End Namespace
