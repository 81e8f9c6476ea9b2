' Forwards V4.01-to-V2.0 weekly timer conversions to the CWeeklyTimer class under
' DataConvertV401.UnityToUnity.V401toV20.Admin. One method converts the whole timer object,
' another a collection of weekly timer settings, and two more the over-time and lunch-time
' parameter objects. Every method hands its arguments on unchanged and returns the delegate's
' result. No state is shared, so the calls can be made in any order.
#Region "Imports"
Imports CONVERTV20_V401_Admin = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV20.Admin

#End Region

Namespace V401toV20.Admin

#Region "CWeeklyTimer"

    ''' <summary>
    ''' Has no fields and only Shared members, so no instance is needed.
    ''' </summary>
    Public Class CWeeklyTimer
#Region "ConvertItem"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CWeeklyTimer.ConvertItem()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CWeeklyTimer source 変換元
        '            CWeeklyTimer dest    変換先
        '戻り値　：CWeeklyTimer  変換後データ
        '例　　　: dist = CWeeklyTimer.ConvertItem(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is declared ByRef and goes to the delegate as is. The return value, not dest,
            ' is the documented result.
            Return CONVERTV20_V401_Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

#End Region

#Region "ConvertList"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CWeeklyTimer.ConvertList()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CWeeklyTimerSettingコレクション sourceList 変換元リスト
        '戻り値　：CWeeklyTimerSettingコレクション  変換後リスト
        '例　　　: list = CWeeklyTimer.ConvertList(sourceList)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This is the only member here that works on a collection. It takes just the source
            ' list and yields a new V2.0 CWeeklyTimerSettingCollection, with no destination list
            ' or start index.
            Return CONVERTV20_V401_Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

#End Region

#Region "ConvertOverTime"

        ''' <summary>
        ''' Converts only the over-time parameter object. dest is ByRef and passed on, and the
        ''' delegate's return value is returned.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Return CONVERTV20_V401_Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

#End Region

#Region "ConvertLunchTime"

        ''' <summary>
        ''' Same pattern as ConvertOverTime, applied to the lunch-time parameter object.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' The result and any null handling come from the delegate's ConvertLunchTime.
            Return CONVERTV20_V401_Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

#End Region

    End Class

#End Region

End Namespace
