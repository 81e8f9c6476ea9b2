' Converts network IP filtering and weekly timer settings from the V345 data objects to the V20
' ones. Every method chains three converters, V345 to V30, V30 to V23 and V23 to V20. The first
' two steps get Nothing as their destination, so the intermediate objects are always new.
' Single-item methods pass the caller's destination only to the last step, and the list methods
' return whatever collection that last step builds. The CWeeklyTimer item methods create the V20
' destination themselves when it is Nothing, while CIPFiltering.ConvertItem passes a Nothing
' destination on as it is.
Namespace V345toV20.Admin
#Region "CIPFiltering(Class)"
    ''' <summary>
    ''' IPフィルタリング
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリング変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>IPフィルタリング変換</returns>
        Public Shared Function ConvertItem( _
ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering, _
ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Unlike the CWeeklyTimer methods, a Nothing dest is not created here but handed
            ' unchanged to the final converter.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Admin.CIPFiltering.ConvertItem( _
                        source _
                        , Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' IPフィルタリング設定（入力）一覧変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>IPフィルタリング設定（入力）一覧変換</returns>
        Public Shared Function ConvertList( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
         ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes no destination; the result is the list produced by the last conversion in the
            ' chain.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Admin.CIPFiltering.ConvertList( _
                        sourceList _
                        )))
        End Function

    End Class
#End Region

#Region "CWeeklyTimer(Class)"
    ''' <summary>
    ''' 週間ON/OFF設定
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' 週間ON/OFF設定変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>週間ON/OFF設定変換</returns>
        Public Shared Function ConvertItem( _
ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V23 object is built first, independently of dest, from two conversions that each
            ' create their own output.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertItem( _
                        source _
                        , Nothing), Nothing)
            ' Because dest is ByRef, creating it here puts the new object in the caller's variable
            ' too, so the caller holds the same object the final converter fills.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            ' Returns the final converter's result, with the possibly just-created dest as its
            ' target.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(objV23, dest)
        End Function

        ''' <summary>
        ''' 週間ON/OFF設定（入力）一覧変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>週間ON/OFF設定（入力）一覧変換</returns>
        Public Shared Function ConvertList( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
         ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Runs the weekly timer setting list through the same three steps; no existing list is
            ' reused.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertList( _
                        sourceList _
                        )))
        End Function

        ''' <summary>
        ''' 昼休み時刻変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>昼休み時刻変換</returns>
        Public Shared Function ConvertLunchTime( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
         ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
         ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Follows the same pattern as ConvertItem, applied to the lunch time parameter alone.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                        source _
                        , Nothing), Nothing)
            ' As in ConvertItem, the caller's variable receives the new object when it was
            ' Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(objV23, dest)
        End Function

        ''' <summary>
        ''' 時間外設定変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>時間外設定変換</returns>
        Public Shared Function ConvertOverTime( _
         ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
         ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
         ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Follows the same pattern again for the over-time parameter: build the V23 object,
            ' ensure a destination, then convert into it.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                    DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                        source _
                        , Nothing), Nothing)
            ' Creating the object here means the final converter always receives an existing
            ' destination, and the caller's ByRef variable points to it.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(objV23, dest)
        End Function

    End Class
#End Region

End Namespace
