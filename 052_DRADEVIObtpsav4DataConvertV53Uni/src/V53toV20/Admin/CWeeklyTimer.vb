' Converts weekly-timer admin settings, their lunch-time and overtime parameters, and weekly-timer
' setting collections from the V53 data objects down to the V20 ones. It does this by chaining
' three converters: V53 to V30, V30 to V23, then V23 to V20. Each stage takes the previous stage's
' output type, so the order of the calls is fixed. Only the last stage receives the caller's
' destination object, and the class holds no state of its own.
Namespace V53toV20.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' The two intermediate objects come from stages given Nothing as destination, so they
        ''' exist only within this call. The caller's dest is touched only by the final V23-to-V20
        ''' stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(vDestV30, Nothing)
            ' Because dest is ByRef, creating it here makes the caller's variable refer to the new
            ' instance. It also means the final stage always receives an existing V20 object to
            ' fill rather than Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(vDestV23, dest)

            ' The result is whatever the final stage returns.
            ConvertItem = vDestV20
        End Function

        ''' <summary>
        ''' No destination list is taken at any stage. The whole V53 collection is converted to V30,
        ''' then V23, then V20, and the last stage's collection is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim vListV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim vListV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim vListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            vListV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            vListV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(vListV30)
            vListV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(vListV23)
            ConvertList = vListV20
        End Function

        ''' <summary>
        ''' Same three-stage chain as ConvertItem, applied to the lunch-time parameter. Both
        ''' intermediate stages start from Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(vDestV30, Nothing)
            ' As in ConvertItem, the ByRef dest is created when missing, so the caller gets an
            ' instance back and the final stage never receives Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(vDestV23, dest)

            ConvertLunchTime = vDestV20
        End Function
        ''' <summary>
        ''' Same three-stage chain for the overtime parameter, with dest filled only by the
        ''' V23-to-V20 stage.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim vSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim vDestV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim vDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim vDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            vDestV30 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertOverTime(vSource, Nothing)
            vDestV23 = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(vDestV30, Nothing)
            ' A missing dest is created here so that both the caller's variable and the final
            ' stage refer to one V20 object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            vDestV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(vDestV23, dest)

            ConvertOverTime = vDestV20
        End Function

    End Class
End Namespace
