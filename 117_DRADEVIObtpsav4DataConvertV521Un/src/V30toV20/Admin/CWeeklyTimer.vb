' Converts weekly timer settings, their setting collection, and the lunch time and overtime
' parameters from V30 to V20. Each method first converts to the V23 model with the V30toV23
' CWeeklyTimer converter in DataConvertV521. It then converts that V23 value to V20 with the
' V23toV20 converter in DataConvertV23. Unlike the other two-step classes in this document, the
' three single-object methods here create the V20 destination themselves when the caller passes
' Nothing, before the second step runs.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30


Namespace V30toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23Object As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V23 step is given no destination, and the object it returns is the only input to
            ' the V20 step.
            v23Object = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the object created here replaces the caller's Nothing, so the
            ' caller's variable refers to the same new object that is handed to the V23toV20 step.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Object, dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection conversion has no destination argument. The V23 collection built in
            ' the first step is converted into the V20 collection that is returned.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23Object As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            v23Object = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' This follows the same pattern as ConvertItem: a missing dest is created here, so the
            ' V23toV20 step always receives a V20 object rather than Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Object, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23Object As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            v23Object = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' The overtime conversion likewise creates the V20 object when dest is Nothing, and
            ' the new object is visible to the caller through the ByRef parameter.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Object, dest)
        End Function
    End Class
End Namespace
