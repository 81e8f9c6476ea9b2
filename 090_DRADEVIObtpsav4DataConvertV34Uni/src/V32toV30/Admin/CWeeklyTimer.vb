' Converts V3.2 weekly timer admin settings into V3.0 objects by passing every call straight to
' DataConvertV32.UnityToUnity.V32toV30.Admin.CWeeklyTimer. There are four independent methods: one
' for the whole timer, one for the setting collection, one for the lunch time and one for the
' overtime. They keep no state and need no call order.
Imports V30Permanent = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V32Permanent = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports ConvertV32Admin = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV30.Admin
Namespace V32toV30.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' V3.0への変換
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <param name="dest">V3.0に変換するデータ</param>
    Public Shared Function ConvertItem(ByVal source As V32Permanent.CWeeklyTimer, ByRef dest As V30Permanent.CWeeklyTimer) As V30Permanent.CWeeklyTimer

        ' dest goes on by reference, so a replacement object the delegate puts into a ByRef
        ' parameter of its own also reaches the caller, alongside the returned value.
        ConvertItem = ConvertV32Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' V3.0への変換
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    Public Shared Function ConvertList(ByVal sourceList As V32Permanent.Parameter.CWeeklyTimerSettingCollection) As V30Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Only the source is taken; the returned collection is whatever the delegate produces from
        ' sourceList.
        ConvertList = ConvertV32Admin.CWeeklyTimer.ConvertList(sourceList)

    End Function

    ''' <summary>
    ''' V3.0への変換
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <param name="dest">V3.0に変換するデータ</param>
    Public Shared Function ConvertLunchTime(ByVal source As V32Permanent.Parameter.CLunchTime, ByRef dest As V30Permanent.Parameter.CLunchTime) As V30Permanent.Parameter.CLunchTime

        ' Forwards the lunch time parameter the same way as ConvertItem, passing dest on by
        ' reference.
        ConvertLunchTime = ConvertV32Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' V3.0への変換
    ''' </summary>
    ''' <param name="source">変換元のデータ</param>
    ''' <param name="dest">V3.0に変換するデータ</param>
    Public Shared Function ConvertOverTime(ByVal source As V32Permanent.Parameter.COverTime, ByRef dest As V30Permanent.Parameter.COverTime) As V30Permanent.Parameter.COverTime

        ' Forwards the overtime parameter unchanged; any null or range handling is the delegate's.
        ConvertOverTime = ConvertV32Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
