' Converts V41 weekly-timer settings, including lunch-time and over-time parameters, to the V2
' form. Every method forwards its arguments unchanged to the same-named method of the
' DataConvertV41 library's class, so the behaviour is defined there.
Imports CV2 = DRADEVIO.bt.psa.v2.DataObject
Imports CV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports D41AdminSet = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports D41Perm = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports D41PermPara = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace V41toV20.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Item 単体を v4 v1 にかえる
        ''' </summary>
        ''' <param name="source">旧Item</param>
        ''' <param name="dest">新Item</param>
        ''' <returns>新Item</returns>
        Public Shared Function ConvertItem(ByVal source As D41Perm.CWeeklyTimer _
                                        , ByRef dest As DV2.AdminSetting.Permanent.CWeeklyTimer) As DV2.AdminSetting.Permanent.CWeeklyTimer

            ' dest stays ByRef through the forward, so an object the callee creates reaches the
            ' caller's variable as well as the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' The setting collection is handed over whole, and the returned V2 collection comes from
        ''' the delegated call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As D41PermPara.CWeeklyTimerSettingCollection) As DV2.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' Lunch-time and over-time converters keep the same ByRef dest contract as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As D41PermPara.CLunchTime _
                                               , ByRef dest As DV2.AdminSetting.Permanent.Parameter.CLunchTime) As DV2.AdminSetting.Permanent.Parameter.CLunchTime

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)


        End Function

        Public Shared Function ConvertOverTime(ByVal source As D41PermPara.COverTime _
                                               , ByRef dest As DV2.AdminSetting.Permanent.Parameter.COverTime) As DV2.AdminSetting.Permanent.Parameter.COverTime

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class
End Namespace
