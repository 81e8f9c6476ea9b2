' Converts V34 weekly timer settings, their setting collections, and the lunch time and overtime
' parameters down to the V23 model. Each method runs the V34-to-V30 converter of DataConvertV422
' first and hands its result to the matching V30-to-V23 converter. Before the second stage,
' ConvertItem, ConvertLunchTime and ConvertOverTime make sure the caller's destination exists. A
' Nothing dest is replaced with a new V23 object, and because dest is ByRef, the caller's variable
' then points at it. The class keeps no state of its own.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent

Namespace V34toV23.Admin

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
            ) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim sourceTemp As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The first stage gets destInternal, which is always Nothing at this point, so the V30
            ' object it returns is the one that matters.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertItem(sourceTemp, destInternal)
            ' This check runs after the first stage, so if that stage throws, the caller's dest is
            ' left as it was.
            If dest Is Nothing Then
                ' will create new Obj
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ' dest is never Nothing here, so the second stage always has an object to fill.
            ' destTemp holds that stage's return value.
            destTemp = DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(sourceInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Collection conversion has no destination argument. Each stage returns a new collection,
        ''' and the V30 one is discarded once the V23 one is built.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal sourceList As CWeeklyTimerSettingCollection _
            ) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim intermediate As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV422.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            destList = DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(intermediate)

            Return destList

        End Function

        Public Shared Function ConvertLunchTime( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            ) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceTemp As CLunchTime = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' Lunch time follows the same sequence as ConvertItem: convert to V30, create dest if
            ' it is missing, then fill it from the V30 value.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceTemp, destInternal)
            If dest Is Nothing Then
                ' will create new Obj
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            destTemp = DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(sourceInternal, dest)

            Return destTemp

        End Function

        Public Shared Function ConvertOverTime( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
            ) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim sourceTemp As COverTime = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' Overtime keeps the same order. Moving the null check above this call would let a
            ' failing first stage still leave the caller holding a new, unfilled COverTime.
            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceTemp, destInternal)
            If dest Is Nothing Then
                ' will create new Obj
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            destTemp = DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(sourceInternal, dest)

            Return destTemp

        End Function

    End Class

End Namespace
