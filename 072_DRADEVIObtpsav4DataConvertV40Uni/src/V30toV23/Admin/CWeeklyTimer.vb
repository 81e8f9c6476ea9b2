' Converts V30 weekly timer settings to V23 by delegating to the V30toV23 Admin CWeeklyTimer class
' of the v3 DataConvertV30 converter. The methods that take a destination (the timer itself, lunch
' time and overtime) first create an empty V23 object when dest is Nothing, so the forwarded call
' always gets a target. Because dest is ByRef, that new object also reaches the caller. The
' schedule list conversion takes no destination and is forwarded as is.
Namespace V30toV23.Admin
    ''' <summary>
    ''' C3000データクラスへの変換処理を行うクラス
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller may pass Nothing. The object created here is handed on, and through ByRef
            ' it also replaces the caller's variable.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 週間のスケジュール情報を変換します。
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <returns>変換後の値</returns>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This method has no Nothing handling, and the result collection comes entirely from
            ' the forwarded method.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function
        ''' <summary>
        ''' 昼休み時間情報を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後の値</returns>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                             ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                             As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time gets the same create-if-Nothing step as ConvertItem before forwarding.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        ''' <summary>
        ''' 残業設定を変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後の値</returns>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                            As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime setting gets the same create-if-Nothing step.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
