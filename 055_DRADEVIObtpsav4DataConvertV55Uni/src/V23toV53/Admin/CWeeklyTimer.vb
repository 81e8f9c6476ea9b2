' Converts weekly timer settings from V23 to V53, covering a single timer, the timer setting
' collection, the lunch time part and the overtime part. Each of the four methods runs the
' V23-to-V30 converter first and feeds its V30 result straight into the matching V30-to-V53
' converter, so the V53 result depends on both libraries. The single-object methods hand Nothing
' to the V30 stage and forward the caller's dest by reference only to the V53 stage, while the
' collection method takes no destination.
Namespace V23toV53.Admin
Public Class CWeeklyTimer

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CWeeklyTimer クラス　１件を V23 から V53 に変換する.
    ''' </summary>
    ''' <param name="source">引数クラス V23</param>
    ''' <param name="dest">変換クラス V53</param>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        ' The inner call produces a V30 timer from source without seeing dest. Any content already
        ' in dest therefore meets only the converted V30 data in the outer call, never the V23
        ' source.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CWeeklyTimer コレクションを V23 から V53 に変換する.
    ''' </summary>
    ''' <param name="source">引数コレクション V23</param>
    ''' <returns>変換コレクション V53</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The whole V23 collection is converted to V30 and kept in a local before the second
        ' stage. No Try block surrounds either stage, so an exception from either library
        ' propagates to the caller.
        Dim objV30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(objV30List)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  CLunchTime クラスを V23 から V53 に変換する.
    ''' </summary>
    ''' <param name="source">引数クラス V23</param>
    ''' <param name="dest"></param>
    ''' <returns>変換クラス V53</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time uses the same two-stage pattern as the timer item: Nothing as the V30
        ' destination, then dest by reference to the V53 stage.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''  COverTime クラスを V23 から V53 に変換する.
    ''' </summary>
    ''' <param name="source">引数クラス V23</param>
    ''' <param name="dest"></param>
    ''' <returns>変換クラス V53</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime follows the same order. The V30-to-V53 overtime converter receives only the V30
        ' intermediate and dest, never the V23 source.
        Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
    End Function

End Class
End Namespace
