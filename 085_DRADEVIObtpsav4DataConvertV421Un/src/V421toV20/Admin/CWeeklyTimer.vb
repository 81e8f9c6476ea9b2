' Converts V421 weekly timer settings, their setting collections, and lunch-time and over-time
' parameters to the V20 model by chaining V421 to V30, V30 to V23, and V23 to V20. The three
' single-object converters create a V20 destination when the caller passes Nothing. Because dest
' is ByRef, the caller's variable then holds that new object as well as receiving it as the return
' value. ConvertList builds its collection without any destination argument.
Namespace V421toV20.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim ConvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V421toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(ConvV30, Nothing)
            ' This check runs after the two intermediate conversions and before the final step, so
            ' the V23toV20 converter always receives a non-Nothing dest. For example, a caller
            ' passing a Nothing variable gets it set to the new CWeeklyTimer.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(ConvV23, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The V421 collection is converted to a V30 collection and then to V23, and the V23
            ' result is handed to the V23toV20 ConvertList. No null check or destination handling
            ' is done at this level.
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V30toV23.Admin.CWeeklyTimer.ConvertList(V421toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(ConvV23)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same three-step path as ConvertItem. It calls the
            ' ConvertLunchTime member of each layer's CWeeklyTimer converter, with Nothing as the
            ' intermediate destination.
            Dim ConvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V421toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(ConvV30, Nothing)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(ConvV23, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ConvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V421toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(ConvV30, Nothing)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(ConvV23, dest)
        End Function
    End Class
End Namespace
