' Converts weekly timer settings, with their lunch-time and overtime parameters, from V71 to V20
' through the V71→V30, V30→V23 and V23→V20 converters. The three single-object methods first run
' the two upper stages into a local V23 object. They then make sure the caller's dest exists
' before handing it to the final stage.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent

Imports Conv71to30 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV30
Imports Conv30to23 = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V30toV23
Imports Conv23to20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Namespace V71toV20.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As V71.CWeeklyTimer, ByRef dest As V20.CWeeklyTimer) As V20.CWeeklyTimer
        Dim oV23 As V23.CWeeklyTimer = Conv30to23.Admin.CWeeklyTimer.ConvertItem(Conv71to30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        ' Because dest is ByRef, a V20 timer created here also lands in the caller's variable. The
        ' caller therefore holds a non-Nothing object before the V23→V20 stage receives it as its
        ' destination.
        If (dest Is Nothing) Then
            dest = New V20.CWeeklyTimer()
        End If
        Return Conv23to20.Admin.CWeeklyTimer.ConvertItem(oV23, dest)

    End Function


    ''' <summary>
    ''' The list path has no such check. It only chains the three ConvertList stages and returns
    ''' whatever the last one builds.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V71.Parameter.CWeeklyTimerSettingCollection) As V20.Parameter.CWeeklyTimerSettingCollection
        Return Conv23to20.Admin.CWeeklyTimer.ConvertList(Conv30to23.Admin.CWeeklyTimer.ConvertList(Conv71to30.Admin.CWeeklyTimer.ConvertList(sourceList)))

    End Function


    Public Shared Function ConvertLunchTime(ByVal source As V71.Parameter.CLunchTime, ByRef dest As V20.Parameter.CLunchTime) As V20.Parameter.CLunchTime
        Dim oV23 As V23.Parameter.CLunchTime = Conv30to23.Admin.CWeeklyTimer.ConvertLunchTime(Conv71to30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        If (dest Is Nothing) Then
            dest = New V20.Parameter.CLunchTime()
        End If
        Return Conv23to20.Admin.CWeeklyTimer.ConvertLunchTime(oV23, dest)

    End Function


    Public Shared Function ConvertOverTime(ByVal source As V71.Parameter.COverTime, ByRef dest As V20.Parameter.COverTime) As V20.Parameter.COverTime
        Dim oV23 As V23.Parameter.COverTime = Conv30to23.Admin.CWeeklyTimer.ConvertOverTime(Conv71to30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If (dest Is Nothing) Then
            dest = New V20.Parameter.COverTime()
        End If
        Return Conv23to20.Admin.CWeeklyTimer.ConvertOverTime(oV23, dest)

    End Function


End Class
End Namespace
