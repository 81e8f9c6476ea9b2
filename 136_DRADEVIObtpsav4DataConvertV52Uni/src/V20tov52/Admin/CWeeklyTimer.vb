Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter

Namespace V20tov52.Admin
    ''' <summary>
    ''' ログレポート間隔設定関連
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' アクセスオブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.CWeeklyTimer

            'V2.0→V2.3公開の変換
            Dim wDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            'V2.3→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(wDestV23, Nothing)

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertItem(wDestV30, dest)

        End Function 'ConvertItem

        ''' <summary>
        ''' コレクションオブジェクト変換
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            'V2.0→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertList(wDestV30)

        End Function 'ConvertList

        ''' <summary>
        ''' 昼休み設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.CLunchTime) As CLunchTime

            'V2.0→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertLunchTime(wDestV30, dest)

        End Function 'ConvertLunchTime

        ''' <summary>
        ''' 残業時間設定
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent.Parameter.COverTime) As COverTime

            'V2.0→V3.0公開の変換
            Dim wDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            'V3.0→V4.0公開の変換
            Return DataConvertV52.UnityToUnity.V30tov52.Admin.CWeeklyTimer.ConvertOverTime(wDestV30, dest)

        End Function 'ConvertOverTime

    End Class 'CWeeklyTimer

End Namespace 'DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V20tov52.Admin
