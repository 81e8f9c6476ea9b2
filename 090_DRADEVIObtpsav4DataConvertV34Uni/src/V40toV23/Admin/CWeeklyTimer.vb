' Converts V4.0 weekly-timer settings, its setting collection, and its lunch-time and over-time
' parameters to V2.3 by way of V3.0. ConvertItem, ConvertLunchTime and ConvertOverTime create a
' V2.3 destination when the caller passes Nothing, so the V3.0-to-V2.3 stage is always handed an
' existing object. ConvertList takes no destination and leaves object creation to the stages it
' calls.
Namespace V40toV23.Admin

    Public Class CWeeklyTimer

#Region "【関数】CWeeklyTimerオブジェクト生成"
        ''' <summary>
        ''' CWeeklyTimerオブジェクト生成
        ''' </summary>
        ''' <param name="source">移送元</param>
        ''' <param name="dest">移送先</param>
        ''' <returns>生成されたCWeeklyTimer</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V3.0 intermediate is built before dest is checked, so if that first stage
            ' throws, the caller's dest is left as it was, including when it was Nothing.
            Dim tmpV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim tmpDestData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            tmpV30Data = V40toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the object created here is written back to the caller's
            ' variable. A caller passing a Nothing variable gets the new object there as well as
            ' in the return value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            tmpDestData = V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpV30Data, dest)

            Return tmpDestData

        End Function
#End Region

#Region "【関数】CWeeklyTimerSettingCollectionコレクション生成"
        ''' <summary>
        ''' CWeeklyTimerSettingCollectionコレクション生成
        ''' </summary>
        ''' <param name="sourceList">移送元</param>
        ''' <returns>生成されたコレクション</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Neither stage gets a destination, so the returned collection is whatever the
            ' V3.0-to-V2.3 ConvertList builds.
            Dim tmpV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpDestData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            tmpV30Data = V40toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            tmpDestData = V30toV23.Admin.CWeeklyTimer.ConvertList(tmpV30Data)

            Return tmpDestData

        End Function
#End Region

#Region "【関数】CLunchTimeオブジェクト生成"
        ''' <summary>
        ''' CLunchTimeオブジェクト生成
        ''' </summary>
        ''' <param name="source">移送元</param>
        ''' <param name="dest">移送先</param>
        ''' <returns>生成されたCLunchTime</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same order as ConvertItem: convert to V3.0 first, then supply a new CLunchTime only
            ' when dest is Nothing.
            Dim tmpV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpDestData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            tmpV30Data = V40toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            tmpDestData = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpV30Data, dest)

            Return tmpDestData

        End Function
#End Region

#Region "【関数】COverTimeオブジェクト生成"
        ''' <summary>
        ''' COverTimeオブジェクト生成
        ''' </summary>
        ''' <param name="source">移送元</param>
        ''' <param name="dest">移送先</param>
        ''' <returns>生成されたCOverTime</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same pattern for COverTime. A new V2.3 object is created only when dest is Nothing,
            ' and it is visible to the caller through the ByRef parameter.
            Dim tmpV30Data As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpDestData As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            tmpV30Data = V40toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            tmpDestData = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpV30Data, dest)

            Return tmpDestData
        End Function
#End Region
    End Class

End Namespace
