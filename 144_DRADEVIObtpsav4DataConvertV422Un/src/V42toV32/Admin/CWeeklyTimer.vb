' Converts weekly timer settings from the V42 permanent admin model to the V32 one. Each method
' forwards to the same-named method in DataConvertV42.UnityToUnity.V42toV32.Admin.CWeeklyTimer and
' returns its result unchanged. ConvertItem works on the timer object, and ConvertList on the
' collection of timer settings. ConvertLunchTime and ConvertOverTime handle the lunch-time and
' over-time parameter objects separately. The item-style methods take a ByRef destination the
' delegated code fills or replaces, while ConvertList returns a fresh collection.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter

Namespace V42toV32.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' アイテム変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                         ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest travels ByRef into the delegated method. The caller's variable and the returned
            ' object both show the converted timer, even if that method swaps in a new instance.
            Dim objResult As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV42.UnityToUnity.V42toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)

            Return objResult
        End Function

        ''' <summary>
        ''' リスト変換処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Returns a new V32 weekly-timer setting collection built from the whole source list.
            ' There is no start index or partial move here.
            Dim destList As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV42.UnityToUnity.V42toV32.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return destList

        End Function

        ''' <summary>
        ''' アイテム変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                         ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Converts only the lunch-time parameter, against a caller-supplied V32 CLunchTime
            ' passed ByRef. This lets a caller convert that part on its own, apart from the rest
            ' of the timer.
            Dim objResult As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV42.UnityToUnity.V42toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

            Return objResult
        End Function

        ''' <summary>
        ''' アイテム変換処理
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                         ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Converts only the over-time parameter in the same ByRef style as ConvertLunchTime,
            ' with the result taken from the delegated method.
            Dim objResult As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV42.UnityToUnity.V42toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

            Return objResult
        End Function

    End Class
End Namespace
