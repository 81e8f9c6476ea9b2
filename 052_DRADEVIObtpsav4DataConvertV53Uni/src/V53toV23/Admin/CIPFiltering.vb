' Converts network and permanent admin settings from the V53 data objects down to the V23 ones by
' chaining two existing converters. Each method first calls the matching V53toV30 converter, then
' feeds that intermediate V30 object into the V30toV23 converter from the v3 library and returns
' its result. No field is mapped here, so any change in what reaches V23 belongs in one of those
' two stages. The V53toV30 step always gets Nothing as its target, while the caller's dest is used
' only in the second step.
Imports asbn53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports asbnp53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter
Imports asbp53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports asbpp53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Imports asbp = DRADEVIO.bt.psa.v3.dataobjectV30.Device.AdminSetting.Permanent
Imports asbpp = DRADEVIO.bt.psa.v3.dataobjectV30.Device.AdminSetting.Permanent.Parameter
Imports asbn = DRADEVIO.bt.psa.v3.dataobjectV30.Device.AdminSetting.Network
Imports asbnp = DRADEVIO.bt.psa.v3.dataobjectV30.Device.AdminSetting.Network.Parameter

Imports asbp2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports asbpp2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports asbn2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports asbnp2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace V53toV23.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' The caller's dest is handed to the V30toV23 step exactly as received, Nothing included;
        ''' no object is created for it here, unlike the weekly timer methods below.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As asbn53.CIPFiltering, _
                                       ByRef dest As asbn2.CIPFiltering) As asbn2.CIPFiltering
            Dim item30 As asbn.CIPFiltering = V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim item23 As asbn2.CIPFiltering = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(item30, dest)
            Return item23
        End Function
        ''' <summary>
        ''' Both stages work on whole address range collections, so the returned V23 collection is
        ''' whatever the second stage builds from the V30 one.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As asbnp53.CFilteringAddressRange) _
            As asbnp2.CFilteringAddressRange
            Dim item30 As asbnp.CFilteringAddressRange = V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Dim item23 As asbnp2.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(item30)
            Return item23
        End Function
    End Class

End Namespace

Namespace V53toV23.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As asbp53.CWeeklyTimer, _
                                           ByRef dest As asbp2.CWeeklyTimer) As asbp2.CWeeklyTimer

            Dim item30 As asbp.CWeeklyTimer = V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Because dest is ByRef, an object created here when the caller passed Nothing is also
            ' stored in the caller's variable before the second stage runs.
            If dest Is Nothing Then
                dest = New asbp2.CWeeklyTimer()
            End If
            Dim item23 As asbp2.CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(item30, dest)

            Return item23
        End Function

        ''' <summary>
        ''' Unlike the item methods, there is no dest here; the V23 collection comes only from the
        ''' second stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As asbpp53.CWeeklyTimerSettingCollection) _
            As asbpp2.CWeeklyTimerSettingCollection

            Dim item30 As asbpp.CWeeklyTimerSettingCollection = V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Dim item23 As asbpp2.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(item30)
            Return item23
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As asbpp53.CLunchTime, _
                                          ByRef dest As asbpp2.CLunchTime) As asbpp2.CLunchTime

            Dim item30 As asbpp.CLunchTime = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Same pattern as ConvertItem: a missing lunch time target is created here, so the
            ' second stage always receives an object.
            If dest Is Nothing Then
                dest = New asbpp2.CLunchTime
            End If
            Dim item23 As asbpp2.CLunchTime = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(item30, dest)
            Return item23
        End Function

        Public Shared Function ConvertOverTime(ByVal source As asbpp53.COverTime, _
                                          ByRef dest As asbpp2.COverTime) As asbpp2.COverTime

            Dim item30 As asbpp.COverTime = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            If dest Is Nothing Then
                dest = New asbpp2.COverTime
            End If
            Dim item23 As asbpp2.COverTime = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(item30, dest)
            Return item23
        End Function

    End Class
End Namespace
