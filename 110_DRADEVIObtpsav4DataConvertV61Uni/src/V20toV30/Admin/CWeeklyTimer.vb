'------------------------------------------------------------------------------------------------------
'   WeeklyTimerのデータを変換する。
'------------------------------------------------------------------------------------------------------
'［呼び出し先］
'    --
'------------------------------------------------------------------------------------------------------
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V20toV30.Admin
''' <summary>
''' Upgrades weekly timer data from V20 to V30. Each of the four entry points chains the V20toV23
''' CWeeklyTimer converter with V23toV30.Admin.CWeeklyTimer, using a V23 object as the hand-off.
''' </summary>
Public Class CWeeklyTimer

#Region "Method"

    ''' <summary>
    ''' For the whole timer object, the V20 source is first made into a V23 timer. That V23 timer
    ''' and dest then go to the V30 step, whose result is returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
        ' Starts as Nothing and is replaced by the first step's return value, which becomes the
        ' only input the second step gets besides dest.
        Dim destConvertV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        destConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(sourceConvertV23, destConvertV23)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Admin.CWeeklyTimer.ConvertItem(destConvertV23, dest)

    End Function

    ''' <summary>
    ''' The timer setting collection has no dest parameter, so the value returned by the V23toV30
    ''' ConvertList is the only output.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As CWeeklyTimerSettingCollection
        ' The result is held in the V23 collection type, whose short name resolves through the
        ' Permanent.Parameter import.
        sourceConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Admin.CWeeklyTimer.ConvertList(sourceConvertV23)

    End Function

    ''' <summary>
    ''' The lunch time part of the timer goes through the same two-step chain as ConvertItem, with
    ''' dest passed by reference to the V30 step.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        ' CLunchTime here is the V23 type, resolved through the Permanent.Parameter import, and
        ' not the V20 or V30 type named in the signature.
        Dim destConvertV23 As CLunchTime = Nothing
        destConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(sourceConvertV23, destConvertV23)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(destConvertV23, dest)

    End Function

    ''' <summary>
    ''' The overtime part follows the same pattern, and here the intermediate is spelled out with
    ''' its full V23 name.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        '' V20のデータオブジェクトをV23にアップグレード
        Dim sourceConvertV23 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
        Dim destConvertV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        destConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(sourceConvertV23, destConvertV23)

        '' V23のデータオブジェクトをV30にアップグレード
        Return V23toV30.Admin.CWeeklyTimer.ConvertOverTime(destConvertV23, dest)

    End Function

#End Region

End Class
End Namespace
