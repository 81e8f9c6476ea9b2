Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DataObjectParameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter

Namespace V20toV50.Admin
    ''' <summary>
    ''' Admin-WeeklyTimerクラスの汎用データ生成クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <param name="dest">[in,out]汎用データオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            '2.0→2.3→3.0
            Dim oV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                  DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            '3.0→5.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(oV30, dest)

        End Function

        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト リスト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
            ) As DataObjectParameter.CWeeklyTimerSettingCollection

            '2.0→2.3→3.0
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                  DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            '3.0→5.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(listV30)

        End Function

        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <param name="dest">[in,out]汎用データオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
            , ByRef dest As DataObjectParameter.CLunchTime) _
            As DataObjectParameter.CLunchTime

            '2.0→2.3→3.0
            Dim oV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                  DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            '3.0→5.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(oV30, dest)

        End Function

        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <param name="dest">[in,out]汎用データオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト</returns>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
            , ByRef dest As DataObjectParameter.COverTime) _
            As DataObjectParameter.COverTime

            '2.0→2.3→3.0
            Dim oV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                  DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            '3.0→5.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(oV30, dest)

        End Function

    End Class

End Namespace
