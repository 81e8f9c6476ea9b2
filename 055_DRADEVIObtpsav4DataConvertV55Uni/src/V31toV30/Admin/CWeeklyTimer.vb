' Converts v3.1 weekly timer settings to v3.0. The whole timer, its list of settings, the
' lunch-time timer and the overtime timer each have their own method, and every one passes its
' arguments unchanged to the matching v3.1 converter and returns its result. As a result, the
' conversion rules, including how a Nothing dest is treated, are all decided in the called code.
Namespace V31toV30.Admin

	Public Class CWeeklyTimer

#Region "Define"

#End Region

#Region "Create Unity Objects"

#End Region

#Region "Convert"

        ''' <summary>変換処理（スタティック）</summary>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is forwarded exactly as received; this method adds no logic of its own.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>設定リスト</summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting list is handed on unchanged and the returned collection is passed
            ' straight back.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>昼休みタイマ設定一括変換処理（スタティック）</summary>
        ''' <remarks>ロジックのみ</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time settings are forwarded with their dest unchanged; no values are checked
            ' here.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function


        ''' <summary>２Ｒタイマ設定一括変換処理（スタティック）</summary>
        ''' <remarks>ロジックのみ</remarks>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime settings are forwarded with their dest unchanged; no values are checked
            ' here.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region

	End Class

End Namespace
