' Converts administrator IP filtering settings and permanent weekly timer settings, including
' lunch time and overtime, from V421 down to V20. Every method runs the data through three
' converters in turn: V421toV30 and V30toV23 in this assembly, then V23toV20 in the v2
' DataConvertV23 converter. The intermediate steps get Nothing as destination. CIPFiltering nests
' all three calls in one expression. The CWeeklyTimer item methods instead hold the V23 result in
' a local and create the V20 destination themselves when the caller passes Nothing.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV20.Admin
Namespace V421toV20.Admin

    ''' <summary>
    ''' Admin.IPFilteringを前バージョンへ変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' IPFilteringの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるAdmin.IPFiltering</param>
        ''' <param name="dest">変換先となるAdmin.IPFiltering</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Inner calls run first: V421 becomes V30, then V23, and only the V23toV20 step is
            ' given the caller's dest.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' IPFiltering.AddressRangeのListの変換を行う
        ''' </summary>
        ''' <param name="sourceList">変換元となるAdmin.IPFiltering.AddressRangeのList</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range list goes through the three ConvertList stages in order. No
            ' destination is involved, so the V20 list is whatever the last stage returns.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function
    End Class

    ''' <summary>
    ''' Admin.WeeklyTimerを前バージョンへ変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' CWeeklyTimerの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるAdmin.Permanent.CWeeklyTimer</param>
        ''' <param name="dest">変換先となるAdmin.Permanent.CWeeklyTimer</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V421 timer is first taken to its V23 form. Both intermediate stages receive
            ' Nothing, so no caller object is reused for the V30 or V23 form.
            Dim v23Timer As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Ensures the final stage always gets a V20 object. Because dest is ByRef, a newly
            ' created timer also replaces Nothing in the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ' The V23toV20 step receives v23Timer and the non-Nothing dest, and its result is
            ' returned as is.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Timer, dest)
        End Function

        ''' <summary>
        ''' Converts the weekly timer setting collection through the same three ConvertList stages
        ''' as CIPFiltering.ConvertList, with no caller-supplied destination.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

        ''' <summary>
        ''' CLunchTimeの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるAdmin.Permanent.Parameter.CLunchTime</param>
        ''' <param name="dest">変換先となるAdmin.Permanent.Parameter.CLunchTime</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pattern as ConvertItem: the lunch time is brought to V23 with Nothing as each
            ' intermediate destination.
            Dim v23LunchTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' Creating the V20 lunch time here means the last stage never sees Nothing. The ByRef
            ' dest hands the new object back to the caller.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23LunchTime, dest)
        End Function

        ''' <summary>
        ''' COverTimeの変換を行う
        ''' </summary>
        ''' <param name="source">変換元となるAdmin.Permanent.Parameter.COverTime</param>
        ''' <param name="dest">変換先となるAdmin.Permanent.Parameter.COverTime</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' The overtime parameter follows the identical pattern, going from V421 to V30 to V23
            ' first and being held in v23OverTime.
            Dim v23OverTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' As above, a Nothing dest is replaced with a new V20 overtime object, which the
            ' caller also receives through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23OverTime, dest)
        End Function
    End Class
End Namespace
