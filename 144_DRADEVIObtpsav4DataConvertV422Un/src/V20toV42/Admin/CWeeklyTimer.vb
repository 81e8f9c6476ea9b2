' Converts V2 weekly timer data to V4.2 form: the timer itself, its setting collection, and its
' lunch-time and overtime parameters. Every method is a one-line pass-through to the method of the
' same name in DataConvertV42.UnityToUnity.V20toV42.Admin.CWeeklyTimer and returns that result.
' The class keeps no state, so its methods are independent of each other and can be called in any
' order.
Namespace V20toV42.Admin
  Public Class CWeeklyTimer
#Region "UPGRADE V4.2.2"
    ''' <summary>CWeeklyTimerSettingをV4.2.2バージョンに変換</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
      ' source and dest go through as given, so any use of dest and any handling of Nothing belong
      ' to the delegated method.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>CWeeklyTimerSettingCollection（DataObject）をV4.2.2のCWeeklyTimerSettingCollection（DataObject）に変換</summary>
    ''' <param name="source">変換元</param>
    ''' <returns>V4.2.2のCWeeklyTimerSettingCollection（DataObject）</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      ' This method takes no dest argument; the V4.2 collection it returns is the one produced by
      ' the delegated ConvertList.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Admin.CWeeklyTimer.ConvertList(source)
    End Function

    ''' <summary>CLunchTimeをV4.2.2バージョンに変換する</summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>V4.2.2のCLunchTime</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
      ' Same pass-through for the lunch-time parameter; dest is forwarded along with source.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>COverTimeをV4.2.2バージョンに変換する</summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>V4.2.2のCOverTime</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
      ' Same pass-through for the overtime parameter, with source and dest forwarded unchanged.
      Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function
#End Region
  End Class
End Namespace
