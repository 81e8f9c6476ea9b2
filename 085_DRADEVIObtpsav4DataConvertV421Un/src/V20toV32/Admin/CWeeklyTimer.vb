' Converts V2 weekly timer settings, along with their lunch time and overtime parameters, to the
' V32 model. Every method runs the same three-step chain, V20 to V23, V23 to V30, then V30 to V32,
' calling the matching method of each stage's CWeeklyTimer converter. Where there is a caller
' destination, it is given only to the final stage; the earlier stages work on objects they create
' themselves.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V20toV32.Admin
    Public Class CWeeklyTimer

#Region "Public Functions"
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim convertSource As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmpConverted As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim converted As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Passing Nothing here makes the V20-to-V23 step create a new V23 object instead of
            ' writing into anything the caller owns.
            convertSource = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(convertSource, Nothing)
            ' Because dest is ByRef, anything the final stage assigns to it is visible to the
            ' caller, as well as being returned.
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(tmpConverted, dest)
            'Return
            Return converted
        End Function


        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpConverted As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim converted As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting collection has no destination parameter: each stage returns a new
            ' collection built from the one before it, and the V23 collection exists only inside
            ' this expression.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(tmpConverted)

            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Lunch time is converted through each stage's weekly timer converter rather than through
        ''' a separate class, so any change to its mapping belongs in those CWeeklyTimer classes.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim convertSource As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpConverted As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim converted As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            convertSource = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(convertSource, Nothing)
            ' Only this final stage receives the caller's dest; the two stages above get Nothing.
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(tmpConverted, dest)
            'Return
            Return converted
        End Function


        ''' <summary>
        ''' Follows the same chain as ConvertLunchTime, using each stage's ConvertOverTime method
        ''' and handing dest only to the V30-to-V32 step.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim convertSource As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpConverted As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim converted As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            convertSource = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(convertSource, Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(tmpConverted, dest)
            'Return
            Return converted
        End Function
#End Region

    End Class
End Namespace
