' Converts weekly timer, lunch time and overtime settings from the V20 data objects to their V60
' counterparts by chaining three existing one-step converters: V20 to V23, V23 to V30, then V30 to
' V60. Every method is Shared and keeps no state, and each result is the return value of the last
' stage. TO_V20 and TO_V23 both alias DRADEVIO.bt.psa.v2, so the first hop reads and writes types
' under the same root namespace. The earlier hops are given Nothing as their destination, so only
' the V30 to V60 stage ever sees the caller's object.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2
Imports TO_V23 = DRADEVIO.bt.psa.v2
Imports TO_V30 = DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V20toV60.Admin
    Public Class CWeeklyTimer

#Region " Public Function "

        ''' <summary>
        '''     A24 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As TO_V20.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
         ByRef dest As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer) As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Evaluation runs innermost first: the V20 source becomes a V23 item, that becomes a
            ' V30 item, and the V30 item goes with the caller's ByRef dest to the final converter.
            ' If that converter reassigns its own ByRef dest, the caller's variable changes too.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.Admin.CWeeklyTimer.ConvertItem( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem( _
            source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' A24 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
           ByVal source As TO_V20.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' No destination is taken here. Each stage builds and returns a collection that the
            ' next stage consumes, and the V60 collection from the last stage is returned as is.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.Admin.CWeeklyTimer.ConvertList( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList( _
            source)))

        End Function

        ''' <summary>
        '''     A25 -> A33に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertLunchTime(ByVal source As TO_V20.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
         ByRef dest As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime) As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This is the same three-hop chain and dest handling as ConvertItem, applied to the
            ' lunch time parameter. The overtime method below follows the identical order.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.Admin.CWeeklyTimer.ConvertLunchTime( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
            source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''     A25 -> A33に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertOverTime(ByVal source As TO_V20.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
         ByRef dest As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime) As TO_V60.DataObjectV60.Device.AdminSetting.Permanent.Parameter.COverTime
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.Admin.CWeeklyTimer.ConvertOverTime( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime( _
            source, Nothing), Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
