' Converts weekly timer settings, the timer setting collection, lunch time and overtime values
' from the V23 model to V322. Every method follows one two-step path: the same-named V23toV40
' converter turns the V23 value into a V40 value, and the V40toV322 converter turns that into
' V322. The methods share no state, so they can be called in any order and independently of each
' other.
Namespace V23toV322.Admin
    Public Class CWeeklyTimer

        ''' ******************************************************************
        ''' <summary>
        '''  週間タイマーを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' ******************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V40 timer exists only as an argument between the stages. Passing Nothing lets
            ' the first stage supply it, while the caller's dest reaches only the second stage.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem( _
         DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)

            Return rsust

        End Function

        ''' ******************************************************************
        ''' <summary>
        '''  週間タイマーを変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' ******************************************************************
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection form takes no destination. The V40 collection from the first stage is
            ' passed directly on, and the second stage's return value becomes the result.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList( _
              DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(source))
            ' Whatever the V40toV322 step returns, including Nothing, is passed back unchanged,
            ' because no check is made here.
            Return rsust

        End Function

        ''' ******************************************************************
        ''' <summary>
        '''  昼休み時間を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' ******************************************************************
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This uses the same chain as ConvertItem, applied to the lunch time part alone:
            ' Nothing goes to the V23toV40 step and dest goes to the V40toV322 step.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime( _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)

            Return rsust

        End Function

        ''' ******************************************************************
        ''' <summary>
        '''  延長時刻を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' ******************************************************************
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim rsust As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the same chain. The first stage gets Nothing as its destination and
            ' supplies the V40 value, dest is forwarded to the second stage, and that stage's
            ' return is the result.
            rsust = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime( _
            DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

            Return rsust

        End Function

    End Class
End Namespace
