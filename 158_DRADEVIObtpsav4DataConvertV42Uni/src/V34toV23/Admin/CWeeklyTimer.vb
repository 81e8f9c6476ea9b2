' Converts V34 weekly timer data (the timer itself, its setting collection, lunch time and over
' time) to V23 in two hops, V34 to V30 and then V30 to V23, delegating each hop to the converter
' of the same name. The item converters take the V23 target ByRef and create it when the caller
' passes Nothing, so the caller's variable then refers to the new object. The list converter only
' returns its result. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23

Namespace V34toV23.Admin
    Public Class CWeeklyTimer

#Region "ConvertItem"
        ''' <summary>
        ''' convert source to dest
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                     , ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
         As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Starts as Nothing so the intermediate V30 object comes from the V34toV30 call's
            ' return value, not from the caller.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            '  convert from v34-> v30->v23
            objV30 = V34toV30.Admin.CWeeklyTimer.ConvertItem(source, objV30)
            ' Makes sure the V30toV23 step always receives an existing V23 object; because dest is
            ' ByRef, a caller who passed Nothing also finds the new timer in its own variable.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
            Return objV23
        End Function

        '''<summary>
        '''convert weekly timer settings from v34 to v23
        '''</summary>
        '''<param name="sourceList"></param>
        '''<return></return>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Holds the V30 collection only long enough to feed the second conversion.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' convert from v34 -> v30 -> v23
            objV30 = V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            ' Unlike the item converters, no target is supplied here: the collection returned by
            ' the V30toV23 step is the result.
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertList(objV30)
            Return objV23
        End Function

        ''' <summary>
        ''' convert lunch time
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                     , ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
         As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' convert from v34-> v30->v23
            objV30 = V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, objV30)
            ' Same rule as for the timer: a Nothing dest is replaced with a new CLunchTime before
            ' the V30toV23 step.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
            Return objV23
        End Function
        ''' <summary>
        ''' convert over time
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                     , ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
        As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' convert from v34-> v30->v23
            objV30 = V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, objV30)
            ' Same for over time: the caller's Nothing dest becomes a new COverTime, which the
            ' V30toV23 step then receives.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
            Return objV23
        End Function
#End Region

    End Class
End Namespace
