' Converts weekly timer settings, their collections and the lunch-time and overtime parameters
' from the 5.2 data model down to the 2.0 model by chaining three converters in order: 5.2 to 3.0,
' then 3.0 to 2.3, then 2.3 to 2.0. Every method feeds the return value of one step into the next,
' so the steps must run in that order and each one sees only the previous step's output. The
' intermediate 3.0 and 2.3 objects are local and start as Nothing. Only the final step receives a
' target supplied by the caller. The methods are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter


Namespace v52toV20.Admin

    Public Class CWeeklyTimer

#Region "From Unity to Unity Version"

#Region " Convert Item "
        ''' <summary>
        ''' Returns whatever the 2.3 to 2.0 converter returns for dest. Because dest is ByRef, a
        ''' caller that passes Nothing gets its variable set to the new 2.0 object created below,
        ''' and that object is what the final step receives.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            '  Convert from Version 5.2 to version 3.0
            Dim PatternV49 As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The 3.0 target is passed as Nothing and the converter's return value is kept, so the
            ' next step does not rely on the variable being filled in place.
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertItem(PatternV49, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(dtoV23, dest)

            Return dtoV20

        End Function
#End Region

#Region " Convert list "
        ''' <summary>
        ''' Collections take no target: each step returns a collection built from the previous
        ''' step's collection, and the collection returned by the last step is the result.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Dim dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(dtoV30)
            Dim dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(dtoV23)

            Return dtoV20
        End Function
#End Region

#Region " Convert LunchTime "
        ''' <summary>
        ''' Runs the same three-step chain as ConvertItem on the lunch-time parameter, and creates
        ''' dest when it is Nothing before the 2.0 step.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            '  Convert from Version 5.2 to version 3.0
            Dim PatternV49 As CLunchTime = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertLunchTime(PatternV49, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(dtoV23, dest)

            Return dtoV20

        End Function
#End Region

#Region " Convert OverTime "

        ''' <summary>
        ''' Runs the same three-step chain on the overtime parameter, with the same ByRef handling
        ''' of a Nothing dest.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            '  Convert from Version 5.2 to version 3.0
            Dim PatternV49 As COverTime = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.Admin.CWeeklyTimer.ConvertOverTime(PatternV49, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(dtoV23, dest)

            Return dtoV20

        End Function
#End Region

#End Region

    End Class

End Namespace
