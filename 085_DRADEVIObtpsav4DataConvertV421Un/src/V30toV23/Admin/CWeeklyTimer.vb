Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V30toV23.Admin
    Public Class CWeeklyTimer

        '-------------------------------------------------------------------------------
        '	機能：	ウィークリータイマーデータオブジェクトバージョン3.0からデータオブジェクトバージョン2.3へ変換する
        '	引数：	IN		：変換元(データオブジェクトバージョン３.0）
        '           IN/OUT  ：変換先(データオブジェクトバージョン２.3)
        '	戻値：	ウィークリータイマーデータオブジェクト（データオブジェクトバージョン2.3）[変換後]
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A caller-supplied dest is reused as it is. Only Nothing causes a new,
            ' default-constructed object.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            ' The library result is returned as is, so callers can use either the return value or
            ' the ByRef dest.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        '-------------------------------------------------------------------------------
        '	機能：	ウィークリータイマー設定リストデータオブジェクトバージョン3.0からデータオブジェクトバージョン2.3へ変換する
        '	引数：	sourceList	:リストデータオブジェクトバージョン３.0
        '	戻値：	データオブジェクトバージョン２.3
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            ' List conversion takes no destination, and the library's collection is returned
            ' unchanged.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        '-------------------------------------------------------------------------------
        '	機能：	昼休み設定クラスデータオブジェクトバージョン3.0→データオブジェクトバージョン2.3へ変換する
        '	引数：	source	: IN	：変換元（データオブジェクトバージョン３.0）
        '           dest	:IN/OUT	：変換先（データオブジェクトバージョン２.3）
        '	戻値：	昼休み設定クラスのインスタンス（データオブジェクトバージョン2.3）[変換後]。
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                    ByRef dest As CLunchTime) As CLunchTime

            ' CLunchTime here is the version 2.3 type brought in by the Parameter Imports, so New
            ' creates the version 2.3 object.
            If dest Is Nothing Then
                dest = New CLunchTime()
            End If

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        '-------------------------------------------------------------------------------
        '	機能：	残業設定クラスデータオブジェクトバージョン3.0→データオブジェクトバージョン2.3へ変換する
        '	引数：	source	: IN	: 変換元（データオブジェクトバージョン３.0）
        '           dest	:IN/OUT	: 変換先（データオブジェクトバージョン２.3）
        '	戻値：	残業設定クラスのインスタンス（データオブジェクトバージョン2.3）[変換後]。
        '-------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                    ByRef dest As COverTime) As COverTime

            ' COverTime likewise resolves to the version 2.3 type. A new one is made only when the
            ' caller passed Nothing.
            If dest Is Nothing Then
                dest = New COverTime()
            End If

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
