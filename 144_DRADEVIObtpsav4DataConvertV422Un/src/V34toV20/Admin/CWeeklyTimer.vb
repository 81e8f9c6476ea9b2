' Converts weekly timer settings, their setting collections, and the lunch-time and overtime
' parameters from Ver3.4 to Ver2.0 by passing them through the Ver3.0 and Ver2.3 converters in
' turn. The three item functions share one shape: two intermediate steps with Nothing as
' destination, then a non-Nothing Ver2.0 dest handed to the V23toV20 converter. The list function
' takes no destination and simply nests the three collection conversions.
Namespace V34toV20.Admin

    ''' -----------------------------------------------------------------
    ''' <summary>
    '''     節電設定の変換クラス </summary>
    ''' -----------------------------------------------------------------
    Public Class CWeeklyTimer

#Region " WeeklyTimer設定 "

#Region "ConvertItem() - WeeklyTimer設定"
        ''' <summary>
        ''' WeeklyTimer設定のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="source">変換元のWeeklyTimer設定</param>
        ''' <param name="dest">変換先のWeeklyTimer設定</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Permanent. _
                                                                                     CWeeklyTimer,  _
                                           ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device. _
                                                         AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject. _
                                                                                              Device.AdminSetting.Permanent.CWeeklyTimer

            ' objWork and objV23 receive each step's result and carry it forward. destItemV30 and
            ' destItemV23 go in as Nothing, so each intermediate step has no prior object to fill.
            Dim destItemV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim destItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The Ver3.0 step must run first, because the Ver2.3 step takes its Ver3.0 output.
            objWork = V34toV30.Admin.CWeeklyTimer.ConvertItem(source, destItemV30)
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertItem(objWork, destItemV23)

            ' A Nothing dest is replaced with a new Ver2.0 CWeeklyTimer before the final step, so
            ' the last converter always gets an object to fill. Since dest is ByRef, the caller's
            ' variable then holds that new object too.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' The value returned is the V23toV20 converter's result, which the caller should use
            ' as the converted setting.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objV23, dest))

        End Function
#End Region

#Region "ConvertList() - WeeklyTimer設定"
        ''' <summary>
        ''' WeeklyTimer設定のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="sourceList">変換元のWeeklyTimer設定</param>
        ''' <returns>変換先のWeeklyTimer設定</returns>
        Public Shared Function ConvertList(ByVal sourceList As  _
                                DataObjectV34.Device.AdminSetting.Permanent.Parameter. _
                                  CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device. _
                                                                     AdminSetting.Permanent.Parameter. _
                                                                       CWeeklyTimerSettingCollection

            ' The nested calls run inside out: the Ver3.4 collection becomes Ver3.0, then Ver2.3,
            ' then Ver2.0. An empty or Nothing collection is handled however those converters
            ' handle it, as no check is made here.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                        V30toV23.Admin.CWeeklyTimer.ConvertList(V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList))))

        End Function
#End Region

#Region "ConvertLunchTime() - 昼休み設定"

        ''' <summary>
        ''' 昼休み設定のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="source">変換元の昼休み設定</param>
        ''' <param name="dest">変換先の昼休み設定</param>
        ''' <returns>変換先の昼休み設定</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV34.Device.AdminSetting. _
                                                                           Permanent.Parameter.CLunchTime,  _
                                                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device. _
                                                                AdminSetting.Permanent.Parameter. _
                                                                  CLunchTime) As DRADEVIO.bt.psa.v2. _
                                                                   DataObject.Device.AdminSetting.Permanent.Parameter. _
                                                                        CLunchTime

            Dim destItemV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim destItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' Lunch-time conversion follows the ConvertItem pattern: Ver3.4 to Ver3.0 into
            ' objWork, then to Ver2.3 into objV23, each step with Nothing as its destination.
            objWork = V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, destItemV30)
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objWork, destItemV23)

            ' Guarantees a CLunchTime destination before the final step; a caller that passed
            ' Nothing gets the new object back through the ByRef dest.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting. _
                                                 Permanent.Parameter.CLunchTime
            End If

            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objV23, dest))

        End Function

#End Region

#Region "ConvertOverTime() - 残業設定"

        ''' <summary>
        ''' 残業設定のVer3.4-Ver2.0への変換
        ''' </summary>
        ''' <param name="source">変換元の残業設定</param>
        ''' <param name="dest">変換先の残業設定</param>
        ''' <returns>変換先の残業設定</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV34.Device.AdminSetting.Permanent. _
                                                                           Parameter.COverTime,  _
                                               ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device. _
                                                             AdminSetting.Permanent.Parameter.COverTime) As  _
                                                                DRADEVIO.bt.psa.v2.DataObject. _
                                                                  Device.AdminSetting.Permanent.Parameter.COverTime

            Dim destItemV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim destItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objWork As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' Overtime settings pass through the same two intermediate steps as lunch time, using
            ' the V34toV30 and V30toV23 CWeeklyTimer overtime converters.
            objWork = V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, destItemV30)
            objV23 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objWork, destItemV23)

            ' As with the other item functions, a missing COverTime dest is created here so the
            ' V23toV20 step never receives Nothing, and the caller sees the new object through
            ' ByRef.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting. _
                                                Permanent.Parameter.COverTime
            End If

            ' The final step converts objV23 into dest, and its result is returned unchanged.
            Return (DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objV23, dest))

        End Function

#End Region

#End Region

    End Class

End Namespace
