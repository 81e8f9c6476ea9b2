' Converts V3.2 weekly-timer settings to V3.1: the whole timer, its setting collection, and its
' lunch-time and overtime parts. Each method forwards to the method of the same name on the
' library's V32toV31.Admin.CWeeklyTimer and returns that result. This class keeps no state and
' needs no call order. The methods that take a dest pass it ByRef, so whether it is filled or
' replaced depends on the library. The same type names appear in both data-object versions and in
' the library, so every reference is written in full.
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter


Namespace V32toV31.Admin
    ''' <summary>
    ''' ２つのデータオブジェクト間でデータのやり取りを実行する、ユーティリティクラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' ２つのデータオブジェクト間で ウイークリータイマー アイテム情報 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Full qualification is required: an unqualified CWeeklyTimer here refers to this
            ' class and would make the method call itself. Take the returned V3.1 timer as the
            ' result.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間で 設定 リスト データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="sourceList">データコンバート元(V3.2)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Converts the whole setting collection in one call, with no destination given. The
            ' library supplies the V3.1 collection, and a Nothing argument is not checked here.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間で昼休み情報 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Forwards the lunch-time part with the caller's ByRef V3.1 object and returns the
            ' library's result without change.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' ２つのデータオブジェクト間で残業情報 データコンバートを実行する、
        ''' クラスメソッドです。
        ''' </summary>
        ''' <param name="source">データコンバート元(V3.2)データオブジェクト</param>
        ''' <param name="dest">データコンバート先(V3.1)データオブジェクト</param>
        ''' <returns>データコンバート先(V3.1)データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Forwards the overtime part in the same way as the lunch-time conversion, and the
            ' library's returned object is the result to use.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class


End Namespace
