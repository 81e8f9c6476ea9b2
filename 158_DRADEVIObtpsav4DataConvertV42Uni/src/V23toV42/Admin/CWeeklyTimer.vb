' Converts V23 weekly timer settings to V42 types, covering the timer itself, its collection of
' weekly settings, and its lunch-time and overtime parameters. Every method chains the same-named
' V23toV30 conversion into the V30toV42 one, so a V23 value never goes straight to V42 and any
' rule in either hop applies.
Imports DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV42.Admin
    Public Class CWeeklyTimer

#Region "Item"
        ''' <summary>
        ''' 1つのデータを複数の内容に変換する
        ''' </summary>
        ''' <param name="source">変換元となるデータリスト</param>
        ''' <param name="dest">変換後複数データ</param>
        ''' <returns>変換後内容</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer _
                ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V30 timer is built with Nothing as destination and dropped after
            ' the call; dest is used only by the V30toV42 step.
            Return V30toV42.Admin.CWeeklyTimer.ConvertItem(V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
        End Function
#End Region

#Region "List"
        ''' <summary>
        ''' すべてのデータを変換する。
        ''' </summary>
        ''' <param name="source">変換対象となるデータコレクション</param>
        ''' <returns>変換結果</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList( _
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list form takes no destination and returns the V42 collection built by the
            ' second hop.
            Return V30toV42.Admin.CWeeklyTimer.ConvertList(V23toV30.Admin.CWeeklyTimer.ConvertList(source))
        End Function
        Public Shared Function ConvertLunchTime( _
                                                ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time follows the item pattern: Nothing to the first hop, the caller's dest to
            ' the second.
            Return V30toV42.Admin.CWeeklyTimer.ConvertLunchTime(V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)
        End Function
        Public Shared Function ConvertOverTime( _
                                            ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime _
                                        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime is chained the same way; the returned COverTime is the V30toV42 result.
            Return V30toV42.Admin.CWeeklyTimer.ConvertOverTime(V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)
        End Function
#End Region

    End Class
End Namespace
