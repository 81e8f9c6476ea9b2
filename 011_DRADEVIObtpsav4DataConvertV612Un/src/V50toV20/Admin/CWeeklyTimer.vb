' Converts V50 weekly-timer settings, their schedule lists, and the lunch-time and overtime
' parameters down to V20. Every method runs the same three-step chain, from V50 to V30, then V30
' to V23, then V23 to V20, calling the matching method of each single-step converter. The
' item-level methods allocate the caller's destination before the last step when it is Nothing, so
' the caller's ByRef variable receives that new object. The list method returns whatever the last
' converter builds.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V50toV20.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマーの変換
        ''' </summary>
        ''' <param name="source">変更元</param>
        ''' <param name="dest">変更先(Nullの場合は自動生成)</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                                     , ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim retData As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmpObj23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmpObj30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The V30 and V23 intermediates are built fresh with Nothing as their destination and
            ' are dropped once the call ends.
            tmpObj30 = DataConvertV612.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            tmpObj23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpObj30, Nothing)
            ' Creating dest here, before the final step, makes the caller's ByRef variable refer
            ' to the same object that is handed to the last converter.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            retData = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpObj23, dest)

            Return retData
        End Function

        ''' <summary>
        ''' スケジュールコレクション変換
        ''' </summary>
        ''' <param name="sourceList">変更元</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                     ) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Named retData but holds the V23 intermediate; the V20 collection is whatever the
            ' final converter returns.
            Dim retData As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            Dim tmpObj30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing

            tmpObj30 = DataConvertV612.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            retData = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(tmpObj30)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(retData)
        End Function

        ''' <summary>
        ''' ランチタイム変換
        ''' </summary>
        ''' <param name="source">変更元</param>
        ''' <param name="dest">変更先(Nullの場合は自動生成)</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                     , ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim retData As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmpObj23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmpObj30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' Lunch time follows the same chain through the ConvertLunchTime method of each
            ' single-step converter.
            tmpObj30 = DataConvertV612.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            tmpObj23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpObj30, Nothing)

            ' As in ConvertItem, dest is allocated before the final step so the caller gets it
            ' back through the ByRef argument.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            retData = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpObj23, dest)

            Return retData
        End Function

        ''' <summary>
        ''' Convert OverTime
        ''' </summary>
        ''' <param name="source">source data</param>
        ''' <param name="dest">target data (auto generated if null)</param>
        ''' <returns>conversion destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime _
                     , ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim retData As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmpObj23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmpObj30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' Overtime uses each step's ConvertOverTime; the V30 and V23 objects exist only for
            ' the length of this call.
            tmpObj30 = DataConvertV612.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            tmpObj23 = DataConvertV612.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpObj30, Nothing)

            ' A Nothing dest is replaced here, so the caller's variable and the last step share
            ' one COverTime object.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            retData = DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpObj23, dest)

            Return retData
        End Function
    End Class
End Namespace
