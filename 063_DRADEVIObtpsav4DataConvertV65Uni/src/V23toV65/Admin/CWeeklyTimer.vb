' Converts weekly timer settings, including their lunch and overtime parameters and the timer
' setting collection, from V23 to V65 by way of V30. Each method asks the V23toV30 converter for a
' V30 object and hands it to the matching V30toV65 converter, whose result it returns. Unqualified
' type names such as CLunchTime, COverTime and CWeeklyTimerSettingCollection resolve to V65
' classes through the Imports above.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Study
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports System.Xml.Serialization

Namespace V23toV65.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' objweeklyTimer23 holds the V30 timer; the first stage gets Nothing as destination, and the
    ''' caller's dest goes only to the V65 step.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objweeklyTimer As V30toV65.Admin.CWeeklyTimer
        Dim objweeklyTimer23 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim objweeklyTimer30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer

        objweeklyTimer23 = objweeklyTimer30.ConvertItem(source, Nothing)
        Return objweeklyTimer.ConvertItem(objweeklyTimer23, dest)
    End Function

    ''' <summary>
    ''' Converts the whole timer setting collection to V30, then builds the V65 collection from it;
    ''' there is no destination argument.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
        Dim objweeklyTimer As V30toV65.Admin.CWeeklyTimer
        Dim destList30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objweeklyTimer23 As v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer

        destList30 = objweeklyTimer23.ConvertList(source)
        Return objweeklyTimer.ConvertList(destList30)
    End Function
    ''' <summary>
    ''' Lunch time uses the same two steps: V23 to V30 with no destination, then V30 to V65 into
    ''' dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
        Dim objweeklyTimer As V30toV65.Admin.CWeeklyTimer
        Dim objweeklyTimer23 As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objweeklyTimer30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer

        objweeklyTimer23 = objweeklyTimer30.ConvertLunchTime(source, Nothing)
        Return objweeklyTimer.ConvertLunchTime(objweeklyTimer23, dest)
    End Function
    ''' <summary>
    ''' Overtime follows the lunch time path, with the caller's dest reaching only the V30toV65
    ''' ConvertOverTime.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
        Dim objweeklyTimer As V30toV65.Admin.CWeeklyTimer
        Dim objweeklyTimer23 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objweeklyTimer30 As psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer

        objweeklyTimer23 = objweeklyTimer30.ConvertOverTime(source, Nothing)
        Return objweeklyTimer.ConvertOverTime(objweeklyTimer23, dest)
    End Function


End Class
End Namespace
