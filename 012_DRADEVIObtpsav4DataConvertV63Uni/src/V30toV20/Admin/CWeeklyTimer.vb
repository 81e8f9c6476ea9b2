' Converts weekly timer settings, including lunch time and overtime parts, from the V30 model to
' V20 through a V23 intermediate. Each method runs this assembly's V30-to-V23 converter first and
' then the v2 library's V23-to-V20 converter. Unlike the sibling converters, the item-level
' methods create the V20 destination themselves when the caller passes Nothing, before the second
' stage runs.
Imports v20Permanent = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports v30Permanent = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports v23Permanent = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports v30toV23 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV23

Namespace V30toV20.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As v30Permanent.CWeeklyTimer _
                                     , ByRef dest As v20Permanent.CWeeklyTimer) As v20Permanent.CWeeklyTimer

        ' The V23 intermediate is made before dest is checked, so if this first stage throws, the
        ' caller's dest stays as it was.
        Dim v23Item As v23Permanent.CWeeklyTimer = v30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

        ' Because dest is ByRef, a caller that passed Nothing gets the new CWeeklyTimer in its own
        ' variable as well as in the return value, and the second stage always receives a
        ' non-Nothing destination.
        If (dest Is Nothing) Then
            dest = New v20Permanent.CWeeklyTimer
        End If

        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Item, dest)

    End Function

    ''' <summary>
    ''' No destination is allocated here; the returned collection comes entirely from the V23-to-V20
    ''' ConvertList.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v30Permanent.Parameter.CWeeklyTimerSettingCollection _
                                     ) As v20Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim v23Tmp As v23Permanent.Parameter.CWeeklyTimerSettingCollection = v30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23Tmp)

    End Function


    Public Shared Function ConvertLunchTime(ByVal source As v30Permanent.Parameter.CLunchTime _
                                     , ByRef dest As v20Permanent.Parameter.CLunchTime) As v20Permanent.Parameter.CLunchTime

        Dim v23Item As v23Permanent.Parameter.CLunchTime = v30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        ' Same rule as in ConvertItem: a Nothing dest is replaced by a new CLunchTime, which the
        ' caller also sees.
        If (dest Is Nothing) Then
            dest = New v20Permanent.Parameter.CLunchTime()
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Item, dest)

    End Function


    Public Shared Function ConvertOverTime(ByVal source As v30Permanent.Parameter.COverTime _
                                     , ByRef dest As v20Permanent.Parameter.COverTime) As v20Permanent.Parameter.COverTime

        Dim v23Item As v23Permanent.Parameter.COverTime = v30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

        ' A new COverTime is created for a Nothing dest, so the second stage never gets Nothing
        ' here.
        If (dest Is Nothing) Then
            dest = New v20Permanent.Parameter.COverTime
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Item, dest)

    End Function


End Class
End Namespace
