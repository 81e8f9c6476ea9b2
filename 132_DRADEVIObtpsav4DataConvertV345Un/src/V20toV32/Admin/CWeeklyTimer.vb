' Converts V20-format weekly timer settings into the V32 format: the timer itself, its setting
' collection, and its lunch-time and overtime parameters. Every method chains the V20toV23,
' V23toV30 and V30toV32 CWeeklyTimer converters innermost-first, so each stage's output type is
' the next stage's input. Intermediate stages are given Nothing as destination, and only the final
' stage sees the caller's dest or produces the returned collection. No state is shared between
' calls.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Namespace V20toV32.Admin
  ''' <summary>CWeeklyTimerConverter の概要の説明です</summary>
  Public Class CWeeklyTimer
    ''' <summary>
    ''' V20とV23とV30のAdministrator.CWeeklyTimerから
    ''' V32のAdministrator.CWeeklyTimerへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
      ' Inner V20toV23 runs first and its result feeds V23toV30, yielding a V30 timer; both stages
      ' create new objects because Nothing is passed as dest.
      Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
      ' The caller's dest goes ByRef to the last stage only, so anything that stage assigns to
      ' dest reaches the caller along with the returned object.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
    End Function

#Region "ConvertList"
    ''' <summary>
    ''' V20とV23とV30のAdministrator.Permanent.Parameter.CWeeklyTimerSettingCollectionから
    ''' V32のAdministrator.Permanent.Parameter.CWeeklyTimerSettingCollectionへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      ' The collection passes through V23 and V30 forms, each one a new collection, before
      ' reaching the last stage.
      Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
      ' Unlike ConvertItem there is no destination; the result is the collection built by the
      ' V30toV32 stage.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertList(objv30)
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' V20とV23とV30のAdministrator.Permanent.Parameter.CLunchTimeから
    ''' V32のAdministrator.Permanent.Parameter.CLunchTimeへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
      ' Lunch time is converted the same way as the timer: two intermediate steps with Nothing as
      ' destination, ending in a V30 CLunchTime.
      Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
      ' dest is forwarded ByRef only here, so the caller's reference can be set by the final
      ' V30toV32 stage.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertLunchTime(objv30, dest)
    End Function
#End Region
#Region "ConvertOverTime"
    ''' <summary>
    ''' V20とV23とV30のAdministrator.Permanent.Parameter.COverTimeから
    ''' V32のAdministrator.Permanent.Parameter.COverTimeへ変換します。
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <returns>変換したデータ</returns>
    ''' <remarks>変換した項目のインスタンスは新しく生成されます。</remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
      ' Overtime follows the same route, with new V23 and V30 objects built along the way.
      Dim objv30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
      ' The final stage receives the caller's dest ByRef, and its result is returned as is.
      Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV32.Admin.CWeeklyTimer.ConvertOverTime(objv30, dest)
    End Function

#End Region
  End Class
End Namespace
