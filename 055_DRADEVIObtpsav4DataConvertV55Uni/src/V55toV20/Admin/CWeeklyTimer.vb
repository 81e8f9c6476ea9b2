' Converts V55 weekly timer settings, and their lunch time and overtime parameters, to V20 form.
' Each value is passed through the V55→V30, V30→V23 and V23→V20 converters in turn. The first two
' stages get Nothing as their destination and return an intermediate object. Only the last stage
' receives the caller's dest.
Imports V55Permanent = DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Permanent
Imports V23Permanent = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V20Permanent = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports ConvV55toV30 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.Admin
Imports ConvV30toV23 = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.Admin
Imports ConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V55toV20.Admin

  Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As V55Permanent.CWeeklyTimer, ByRef dest As V20Permanent.CWeeklyTimer) As V20Permanent.CWeeklyTimer
      Dim oWeeklyTimer As V23Permanent.CWeeklyTimer

      oWeeklyTimer = ConvV30toV23.CWeeklyTimer.ConvertItem(ConvV55toV30.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

      ' When the caller passes Nothing, dest is created here, so the V23→V20 stage always receives
      ' a non-null destination. Because dest is ByRef, the caller's variable then refers to that
      ' same new object.
      If dest Is Nothing Then
        dest = New V20Permanent.CWeeklyTimer()
      End If

      Return ConvV23toV20.CWeeklyTimer.ConvertItem(oWeeklyTimer, dest)
    End Function

    ''' <summary>
    ''' Unlike the other three methods, the list conversion takes no dest. It returns the collection
    ''' produced by the last stage.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As V55Permanent.Parameter.CWeeklyTimerSettingCollection) As V20Permanent.Parameter.CWeeklyTimerSettingCollection
      Return ConvV23toV20.CWeeklyTimer.ConvertList(ConvV30toV23.CWeeklyTimer.ConvertList(ConvV55toV30.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As V55Permanent.Parameter.CLunchTime, ByRef dest As V20Permanent.Parameter.CLunchTime) As V20Permanent.Parameter.CLunchTime
      Dim oLunchTime As V23Permanent.Parameter.CLunchTime

      oLunchTime = ConvV30toV23.CWeeklyTimer.ConvertLunchTime(ConvV55toV30.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

      ' Uses the same pre-allocation as ConvertItem, so the final stage never gets a null
      ' destination. ConvertOverTime below follows the identical pattern.
      If dest Is Nothing Then
        dest = New V20Permanent.Parameter.CLunchTime()
      End If

      Return ConvV23toV20.CWeeklyTimer.ConvertLunchTime(oLunchTime, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As V55Permanent.Parameter.COverTime, ByRef dest As V20Permanent.Parameter.COverTime) As V20Permanent.Parameter.COverTime
      Dim oOverTime As V23Permanent.Parameter.COverTime

      oOverTime = ConvV30toV23.CWeeklyTimer.ConvertOverTime(ConvV55toV30.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

      If dest Is Nothing Then
        dest = New V20Permanent.Parameter.COverTime()
      End If

      Return ConvV23toV20.CWeeklyTimer.ConvertOverTime(oOverTime, dest)
    End Function

  End Class

End Namespace
