Namespace V23toV30.Admin
''' <summary>
''' Forwarding layer for weekly timer data. Every method passes its arguments straight to the method
''' of the same name in DataConvertV30 and returns that result. This class and the V23toV53 chain
''' therefore share one set of V30 rules.
''' </summary>
Public Class CWeeklyTimer

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CWeeklyTimer クラス　１件を V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="source">引数クラス V23</param>
    ''' <param name="dest">変換クラス V30</param>
    ''' <returns>
    ''' </returns>
    ''' <remarks>
    ''' <para>作成情報: 2009/11/06
    ''' </para>
    ''' <para>備考:
    ''' </para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Converts one timer entry. dest is passed through as given, and the return value is the
        ' V30 timer to use.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CWeeklyTimer コレクションを V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="source">引数コレクション V23</param>
    ''' <returns>変換コレクション V30</returns>
    ''' <remarks>
    ''' <para>作成日: 2009/10/30
    ''' </para>
    ''' <para>備考:
    ''' </para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Converts the whole V23 setting collection in one call. No destination is taken, so the
        ' caller gets the collection that the callee returns.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CLanchTime クラスを V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="source">引数コレクション V23</param>
    ''' <param name="dest"></param>
    ''' <returns>変換コレクション V30</returns>
    ''' <remarks>
    ''' <para>作成日: 2009/10/30
    ''' </para>
    ''' <para>備考:
    ''' </para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time has its own entry point alongside ConvertItem. It forwards unchanged like the
        ' other methods, and it takes a ByRef dest.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  COverTime クラスを V23 から V30 に変換する.
    ''' </summary>
    ''' <param name="source">引数コレクション V23</param>
    ''' <param name="dest"></param>
    ''' <returns>変換コレクション V30</returns>
    ''' <remarks>
    ''' <para>作成日: 2009/10/30
    ''' </para>
    ''' <para>備考:
    ''' </para>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Over time is converted the same way as lunch time, through the DataConvertV30 method of
        ' the same name.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
