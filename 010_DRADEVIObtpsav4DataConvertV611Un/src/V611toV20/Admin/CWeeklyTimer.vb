' Converts weekly timer settings, their setting collections, and the lunch-time and overtime
' parameters from v61.1 to v2. Each one passes through the v61.1-to-v3.0, v3.0-to-v2.3 and
' v2.3-to-v2.0 converters in turn. Intermediate stages get Nothing as their destination and build
' fresh objects; only the final stage writes into the caller's object. The three single-item
' methods create that destination when the caller passes Nothing, so the final stage always
' receives an object, while the list method takes no destination at all.
Namespace V611toV20.Admin

    ''' <summary>
    ''' Constructor and Item Conversion
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Copy the data from the v61.1 WeekltTimer to the v2 WeeklyTimer
        ''' </summary>
        ''' <param name="source">Source WeeklyTimer</param>
        ''' <param name="dest">Draft destination WeeklyTimer</param>
        ''' <returns>Destination WeeklyTimer</returns>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV611.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                            As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Reading inside out, the v3.0 copy of source feeds the v3.0-to-v2.3 stage, which
            ' produces the v2.3 intermediate.
            Dim tmpWeeklyTimer As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v4.DataConvertV611.UnityToUnity.V611toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Because dest is ByRef, creating it here also sets the caller's variable before the
            ' final stage runs, so a caller that passed Nothing holds a v2 timer afterwards.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpWeeklyTimer, dest)

        End Function

        ''' <summary>
        ''' WeeklyTimer List Constructor
        ''' </summary>
        ''' <param name="sourceList">List for Source</param>
        ''' <returns>Destination List</returns>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                            As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Each stage converts the whole setting collection; since no destination is passed,
            ' the returned v2 collection is built by the last stage.
            Dim tmpWeeklyTimerSettingCollection As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(v4.DataConvertV611.UnityToUnity.V611toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tmpWeeklyTimerSettingCollection)

        End Function

        ''' <summary>
        ''' Single Item Conversion
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        ''' <returns>Destination Item</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                 , ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim tmpLunchTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v4.DataConvertV611.UnityToUnity.V611toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' As in ConvertItem, the destination is created before the last stage, so that stage
            ' never receives Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpLunchTime, dest)

        End Function

        ''' <summary>
        ''' Single Item Conversion
        ''' </summary>
        ''' <param name="source">Source Item</param>
        ''' <param name="dest">Destination Item</param>
        ''' <returns>Destination Item</returns>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                , ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim tmpOverTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v4.DataConvertV611.UnityToUnity.V611toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' Overtime follows the same pattern: intermediate objects are built from Nothing, and
            ' dest is created only when missing, so an existing caller object is filled rather
            ' than replaced here.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpOverTime, dest)

        End Function

    End Class

End Namespace
