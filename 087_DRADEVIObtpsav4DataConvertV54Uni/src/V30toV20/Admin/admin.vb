' Converts administrator settings from V3.0 data objects to V2.0 by going through V2.3: a weekly
' timer with its lunch-time and overtime parameters, and IP filtering. Each method first calls the
' matching V30toV23.Admin method of this project, then the V23toV20 method of the imported CV23
' library. The single-object weekly timer methods allocate a V2.0 destination when the caller
' passes Nothing. The IP filtering methods forward dest unchanged. No state is shared between
' calls.
Imports D20DO = DRADEVIO.bt.psa.v2.DataObject
Imports D20DOC = DRADEVIO.bt.psa.v2.DataObject.Collection
Imports D20DOE = DRADEVIO.bt.psa.v2.DataObject.Enum
Imports D23DO = DRADEVIO.bt.psa.v2.DataObjectV23
Imports D23DOE = DRADEVIO.bt.psa.v2.DataObjectV23.Enum
Imports D30DO = DRADEVIO.bt.psa.v3.DataObjectV30
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV54
Imports CV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V30toV20.Admin
    ''' <summary>
    ''' Weekly Timerクラス
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>CWeeklyTimerオブジェクトの変換</summary>
        ''' <param name="source">設定元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクトの参照</param>
        ''' <returns>設定先オブジェクトの参照</returns>
        Public Shared Function ConvertItem(ByVal source As D30DO.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As D20DO.Device.AdminSetting.Permanent.CWeeklyTimer) As D20DO.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V2.3 conversion runs before dest is checked, so if it throws, a caller's Nothing
            ' dest stays Nothing.
            Dim tmp23 = V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, the object created here is written back to the caller's
            ' variable, and the V23toV20 step always receives a non-null destination. Example: a
            ' caller passing a Nothing variable finds it pointing to the new CWeeklyTimer after
            ' the call, even if it ignores the return value.
            If dest Is Nothing Then
                dest = New D20DO.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return CV23.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmp23, dest)
        End Function

        ''' <summary>CWeeklyTimerSettingCollectionオブジェクトの変換</summary>
        Public Shared Function ConvertList(ByVal sourceList As D30DO.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As D20DO.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list conversion has no destination argument; the V2.0 collection is whatever the
            ' CV23 step returns.
            Dim tmp23 = V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return CV23.V23toV20.Admin.CWeeklyTimer.ConvertList(tmp23)
        End Function

        ''' <summary>CLunchTimeオブジェクトの変換</summary>
        ''' <param name="source">設定元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクトの参照</param>
        ''' <returns>設定先オブジェクトの参照</returns>
        Public Shared Function ConvertLunchTime(ByVal source As D30DO.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As D20DO.Device.AdminSetting.Permanent.Parameter.CLunchTime) As D20DO.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmp23 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same allocation rule as ConvertItem: a Nothing dest is replaced by a new CLunchTime
            ' that also becomes the caller's object.
            If dest Is Nothing Then
                dest = New D20DO.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return CV23.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmp23, dest)
        End Function

        ''' <summary>COverTimeオブジェクトの変換</summary>
        ''' <param name="source">設定元オブジェクト</param>
        ''' <param name="dest">設定先オブジェクトの参照</param>
        ''' <returns>設定先オブジェクトの参照</returns>
        Public Shared Function ConvertOverTime(ByVal source As D30DO.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As D20DO.Device.AdminSetting.Permanent.Parameter.COverTime) As D20DO.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmp23 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Same rule for COverTime, again applied only after the V2.3 step has succeeded.
            If dest Is Nothing Then
                dest = New D20DO.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return CV23.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmp23, dest)
        End Function

    End Class

    ''' <summary>
    ''' IPFilteringクラス
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>CIPFilteringオブジェクトの変換</summary>
        Public Shared Function ConvertItem(ByVal source As D30DO.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As D20DO.Device.AdminSetting.Network.CIPFiltering) As D20DO.Device.AdminSetting.Network.CIPFiltering
            ' No destination is allocated here, unlike CWeeklyTimer; a Nothing dest is passed as
            ' is to the CV23 step.
            Dim tmp23 = V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return CV23.V23toV20.Admin.CIPFiltering.ConvertItem(tmp23, dest)
        End Function

        ''' <summary>Listの変換</summary>
        Public Shared Function ConvertList(ByVal sourceList As D30DO.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As D20DO.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the name, the parameter is a single CFilteringAddressRange, not a
            ' collection; it still goes through V2.3 like the other methods.
            Dim tmp23 = V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            Return CV23.V23toV20.Admin.CIPFiltering.ConvertList(tmp23)
        End Function

    End Class

End Namespace
