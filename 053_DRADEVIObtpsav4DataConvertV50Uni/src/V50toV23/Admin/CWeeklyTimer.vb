' Converts weekly timer settings, lunch time and overtime from the V50 model to V23. Each one runs
' through the V50-to-V30 converter and then the V30-to-V23 converter. Each item method creates the
' V23 destination when the caller supplies none, and because dest is ByRef the caller's variable
' then points at that new object. List conversion chains the two collection converters and takes
' no destination.
Namespace V50toV23.Admin
#Region " CWeeklyTimer "
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                                         , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
                                         ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim data30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V30 object comes from the return value, with Nothing passed as its
            ' target.
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Creating dest here means the second stage always receives an object, and the ByRef
            ' parameter hands that same object back to the caller.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(data30, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                            ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim data30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole collection is converted to V30 first and then from V30 to V23, and the
            ' collection returned is whatever the second stage produces.
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(data30)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim data30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' As in ConvertItem, a missing dest is replaced with a new CLunchTime before the V30
            ' data is handed to the second stage.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(data30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime _
                                            , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
                                            ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim data30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' A missing dest becomes a new COverTime, so the V30-to-V23 step has a target and the
            ' caller sees it through ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(data30, dest)
        End Function
    End Class
#End Region
End Namespace
