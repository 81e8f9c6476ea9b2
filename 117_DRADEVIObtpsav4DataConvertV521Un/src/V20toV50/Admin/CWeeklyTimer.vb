' Converts V20 weekly timer settings, their setting collection and their time parameters to V50
' through three chained converters: V20 to V23, V23 to V30, then V30 to V50. Each stage consumes
' the previous stage's output, so the order cannot change without type mismatches. Intermediate
' stages receive Nothing as destination, and only the caller's ByRef dest reaches the V30-to-V50
' call. The class keeps no state.
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DataObj23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DataObj50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports Conv20to23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Imports Conv23to30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports Conv30to50 = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV50.Admin

Namespace V20toV50.Admin
Public Class CWeeklyTimer

#Region "ConvertItem"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObj20.CWeeklyTimer, ByRef dest As DataObj50.CWeeklyTimer) As DataObj50.CWeeklyTimer
        ' wkV23 and wkV30 are locals that live only for this call; the V20 source is not read
        ' again after the first stage.
        Dim wkV23 As DataObj23.CWeeklyTimer = Conv20to23.CWeeklyTimer.ConvertItem(source, Nothing)
        Dim wkV30 As DataObj30.CWeeklyTimer = Conv23to30.CWeeklyTimer.ConvertItem(wkV23, Nothing)
        Return Conv30to50.CWeeklyTimer.ConvertItem(wkV30, dest)
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObj20.Parameter.CWeeklyTimerSettingCollection) As DataObj50.Parameter.CWeeklyTimerSettingCollection
        ' Collections have no dest: the nested call yields a V23 collection used only as input to
        ' the V30 stage, and the returned V50 collection is the only output.
        Dim wkV30 As DataObj30.Parameter.CWeeklyTimerSettingCollection = Conv23to30.CWeeklyTimer.ConvertList(Conv20to23.CWeeklyTimer.ConvertList(source))
        Return Conv30to50.CWeeklyTimer.ConvertList(wkV30)
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DataObj20.Parameter.CLunchTime, ByRef dest As DataObj50.Parameter.CLunchTime) As DataObj50.Parameter.CLunchTime
        ' Lunch time follows the item pattern exactly, with each stage given the matching
        ' Parameter.CLunchTime type of its version.
        Dim wkV23 As DataObj23.Parameter.CLunchTime = Conv20to23.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        Dim wkV30 As DataObj30.Parameter.CLunchTime = Conv23to30.CWeeklyTimer.ConvertLunchTime(wkV23, Nothing)
        Return Conv30to50.CWeeklyTimer.ConvertLunchTime(wkV30, dest)
    End Function
#End Region

#Region "ConvertOverTime"
    ''' <summary>
    ''' V20->V50
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DataObj20.Parameter.COverTime, ByRef dest As DataObj50.Parameter.COverTime) As DataObj50.Parameter.COverTime
        ' Overtime uses the same three stages; changing any one converter's signature means
        ' updating the matching wk variable type here.
        Dim wkV23 As DataObj23.Parameter.COverTime = Conv20to23.CWeeklyTimer.ConvertOverTime(source, Nothing)
        Dim wkV30 As DataObj30.Parameter.COverTime = Conv23to30.CWeeklyTimer.ConvertOverTime(wkV23, Nothing)
        Return Conv30to50.CWeeklyTimer.ConvertOverTime(wkV30, dest)
    End Function
#End Region

End Class
End Namespace
