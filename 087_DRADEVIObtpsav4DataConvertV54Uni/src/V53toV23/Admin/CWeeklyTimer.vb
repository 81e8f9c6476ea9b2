' Converts weekly timer settings, lunch time and overtime parameters from the V53 data model to
' the V23 model, using V30 as an intermediate step. Each method first calls the matching V53toV30
' converter to build a V30 object. It then passes that object to the V30toV23 converter in the
' DataConvertV30 library. The item-level methods create an empty V23 destination when the caller
' passes Nothing. Because dest is ByRef, the caller's variable then refers to that new object.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV54

Namespace V53toV23.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Passing Nothing leaves the V30 target to the V53toV30 converter. The returned object
            ' is used only as input to the second stage.
            tempV30 = V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' Allocating dest here gives the V30toV23 step a target that is not Nothing, and
            ' because dest is ByRef the caller receives the same object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tempV30, dest))
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list conversion takes no destination, so the result is built entirely by the two
            ' chained ConvertList calls.
            tempList = V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(tempList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the same two-stage pattern as ConvertItem. The V30 intermediate
            ' is built from source alone.
            tempV30 = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tempV30, dest))
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the same pattern, with a V23 destination created on demand below
            ' before the second stage runs.
            tempV30 = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tempV30, dest))
        End Function

    End Class
End Namespace
