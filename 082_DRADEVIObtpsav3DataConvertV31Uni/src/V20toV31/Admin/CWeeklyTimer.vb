' Converts V2.0 weekly-timer settings, their setting collections, and lunch-time and overtime
' parameters to V31 form. Every method chains the V20toV23, V23toV30 and V30toV31 converters, each
' taking the previous hop's output type, so the order is fixed. Intermediate V2.3 and V3.0 objects
' are not kept. The class holds no state. The caller's destination, where there is one, is passed
' only to the V30toV31 step, and its ByRef form lets a replacement object reach the caller.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter
Namespace V20toV31.Admin
    Public Class CWeeklyTimer

        ''' <summary>CWeeklyTimerの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) _
                            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Holds the V3.0 weekly timer built from source before the final step.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' The intermediate hops are given Nothing as destination, so the caller's dest is
            ' untouched until the last step.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Final V30toV31 conversion writes into or replaces dest, and its result is returned.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Admin.CWeeklyTimer.ConvertItem(convTemp, dest)
        End Function


        ''' <summary>CWeeklyTimerSettingCollectionの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                            As CWeeklyTimerSettingCollection
            ' The collection path has no destination parameter: each hop returns a new collection
            ' value that feeds the next.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            ' V2.0 collection becomes V2.3, then V3.0; how empty or null input is handled is left
            ' to those converters.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Admin.CWeeklyTimer.ConvertList(convTemp)
        End Function


        ''' <summary>CLunchTimeの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As CLunchTime) _
                            As CLunchTime
            ' Lunch-time conversion uses the same three hops; dest is used only in the V30toV31
            ' step.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Nothing is passed as destination to both intermediate hops.
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Admin.CWeeklyTimer.ConvertLunchTime(convTemp, dest)
        End Function

        ''' <summary>COverTimeの変換処理を行う</summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>V31データ</returns>
        ''' <remarks>V31データを返す</remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As COverTime) _
                            As COverTime
            ' Overtime conversion mirrors lunch time: three hops, with the ByRef dest used only at
            ' the end.
            Dim convTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            convTemp = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.Admin.CWeeklyTimer.ConvertOverTime(convTemp, dest)
        End Function

    End Class
End Namespace
