' Converts V41 weekly timer settings into v2 DataObject types: the whole timer, its collection of
' per-setting entries, the lunch-break timer and the forced-end time. Each method forwards to the
' same-named member of DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer and returns its
' result unchanged. No state is held, so the parts can be converted separately and in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2

Namespace V41toV20.Admin
  '''<summary>
  ''' 週間タイマー設定情報の変換を行います。
  '''</summary>
  Public Class CWeeklyTimer

#Region "コンストラクタ"

    ''' <summary>
    ''' The constructor does nothing; all converters are Shared.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "変換"

    '''<summary>
    '''アイテムを変換します。
    '''</summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

      ' The full DataConvertV41 path is needed, because an unqualified CWeeklyTimer here would
      ' bind to this class and recurse.
      Return DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)

    End Function

    '''<summary>
    '''リストを変換します。
    '''</summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      ' This takes a whole settings collection and returns a new one, with no dest argument,
      ' unlike the item converters.
      Return DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertList(sourceList)

    End Function

    '''<summary>
    '''昼休みタイマー情報を変換します。
    '''</summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                      ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

      ' dest is ByRef, so the lunch-time object the caller passes may be replaced by the callee as
      ' well as returned.
      Return DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

    End Function

    '''<summary>
    '''強制終了時間情報を変換します。
    '''</summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                     ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

      ' The same ByRef contract as ConvertLunchTime applies to the forced-end time.
      Return DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

    End Function

#End Region

  End Class
End Namespace
