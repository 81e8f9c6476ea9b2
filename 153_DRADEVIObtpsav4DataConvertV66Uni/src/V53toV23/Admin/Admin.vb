' Converts V53 administrator settings to V23 form: the weekly timer with its lunch and overtime
' parts, and IP filtering with its address ranges. Every method first calls the matching
' V53-to-V30 converter and then the V30-to-V23 converter. The weekly timer item methods create a
' V23 destination when the caller passes Nothing. That new object is assigned through the ByRef
' parameter. The IP filtering item method passes dest on as given.
Imports KBVCOLV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports KBVCOL30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
Imports KBTimeV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports KBTimeV30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
Imports KOTimeV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
Imports KOTimeV30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
Imports WTimerV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
Imports WTimerV30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
Imports FILTERINGV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
Imports FILTERINGV30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
Imports ADDRANGECOLV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports ADDRANGECOL30V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports KMdtv30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports CnvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23

Namespace V53toV23.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As WTimerV53, ByRef dest As WTimerV30V23) As WTimerV30V23
            ' The destination given to the V53-to-V30 stage is Nothing, so the V30 intermediate
            ' comes from that converter.
            Dim objV30 As KMdtv30.Device.AdminSetting.Permanent.CWeeklyTimer = V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' When dest is Nothing, a new V23 timer is assigned to it first. The second stage then
            ' always receives a non-Nothing destination, and the caller's variable refers to that
            ' object.
            If dest Is Nothing Then
                dest = New WTimerV30V23()
            End If
            Return CnvV30toV23.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' Timer lists take no destination; the V30 list exists only as input to the V30-to-V23
        ''' conversion.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As KBVCOLV53) As KBVCOL30V23
            Return CnvV30toV23.Admin.CWeeklyTimer.ConvertList(V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As KBTimeV53, ByRef dest As KBTimeV30V23) As KBTimeV30V23
            Dim objV30 As KMdtv30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' This is the same Nothing guard as in ConvertItem, here creating a V23 lunch time
            ' object for the caller.
            If dest Is Nothing Then
                dest = New KBTimeV30V23()
            End If
            Return CnvV30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As KOTimeV53, ByRef dest As KOTimeV30V23) As KOTimeV30V23
            Dim objV30 As KMdtv30.Device.AdminSetting.Permanent.Parameter.COverTime = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' This is the same Nothing guard, creating a V23 overtime object before the second
            ' stage.
            If dest Is Nothing Then
                dest = New KOTimeV30V23()
            End If
            Return CnvV30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
        End Function

    End Class


    Public Class CIPFiltering

        Public Shared Function ConvertItem( _
                ByVal source As FILTERINGV53 _
                , ByRef dest As FILTERINGV30V23 _
                ) As FILTERINGV30V23

            ' Unlike the weekly timer methods, there is no Nothing check on dest; it goes to the
            ' second stage exactly as the caller passed it.
            Dim objV30 As KMdtv30.Device.AdminSetting.Network.CIPFiltering = V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return CnvV30toV23.Admin.CIPFiltering.ConvertItem(objV30, dest)
        End Function

        Public Shared Function ConvertList( _
               ByVal sourceList As ADDRANGECOLV53 _
                ) As ADDRANGECOL30V23

            ' Address ranges are converted from V53 to V30 to V23 in one nested call, with no
            ' destination at either stage.
            Return CnvV30toV23.Admin.CIPFiltering.ConvertList(V53toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function

    End Class
End Namespace
