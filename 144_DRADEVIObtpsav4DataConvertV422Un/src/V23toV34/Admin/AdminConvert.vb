' Converts administrator network and timer settings from V23 to V34 by chaining the V23toV30
' converters into the V30toV34 converters. Each method builds a V30 intermediate from the source
' and passes it straight to the matching V30toV34 method, so rules such as defaults and range
' handling come from those two layers. Item methods begin with a Nothing V30 destination and
' forward the caller's ByRef V34 destination to the second step. List methods take only a source
' and return a new V34 object, and no state is shared between calls.
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports DataObjectV4 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting

Namespace V23toV34.Admin
''' <summary>
''' Class Convert for Administrator setting
''' </summary>
Public Class CIPFiltering
#Region " Methods "
    ''' <summary>
    ''' The V30 result of the inner call is fed directly into the outer call. The value returned is
    ''' whatever the V30toV34 converter returns for dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV4.Network.CIPFiltering) As DataObjectV4.Network.CIPFiltering
        Dim destV30 As DataObjectV30.Network.CIPFiltering = Nothing
        Return V4.DataConvertV422.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem( _
                                    V4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, destV30), dest)
    End Function

    ''' <summary>
    ''' Converts the filtering address range in two stages, keeping the V30 range in destV30 only
    ''' until the second stage reads it.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV23.Network.Parameter.CFilteringAddressRange _
                                                ) As DataObjectV4.Network.Parameter.CFilteringAddressRange
        Dim destV30 As DataObjectV30.Network.Parameter.CFilteringAddressRange = V4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        Return V4.DataConvertV422.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(destV30)
    End Function

#End Region
End Class

''' <summary>
''' Class Convert for Administrator setting
''' </summary>
Public Class CWeeklyTimer
#Region " Methods "
    ''' <summary>
    ''' Chains the weekly timer conversion through V30. destV30 is Nothing, so the first stage
    ''' supplies the intermediate object as its return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Permanent.CWeeklyTimer, _
    ByRef dest As DataObjectV4.Permanent.CWeeklyTimer) As DataObjectV4.Permanent.CWeeklyTimer

        Dim destV30 As DataObjectV30.Permanent.CWeeklyTimer = Nothing

        Return V4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(V4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, destV30), dest)

    End Function

    ''' <summary>
    ''' Converts the timer setting collection entirely to V30 first, then converts that collection
    ''' to a new V34 collection.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV23.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV4.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return V4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(V4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
    End Function

    ''' <summary>
    ''' Converts lunch time settings through the same two-stage path, using the V30toV34
    ''' CWeeklyTimer methods for the second stage.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Permanent.Parameter.CLunchTime, _
    ByRef dest As DataObjectV4.Permanent.Parameter.CLunchTime) As DataObjectV4.Permanent.Parameter.CLunchTime

        Dim destV30 As DataObjectV30.Permanent.Parameter.CLunchTime = Nothing

        Return V4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(V4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, destV30), dest)
    End Function

    ''' <summary>
    ''' Converts overtime settings in the same way as lunch time, forwarding dest by reference to
    ''' the V30toV34 step.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Permanent.Parameter.COverTime, _
    ByRef dest As DataObjectV4.Permanent.Parameter.COverTime) As DataObjectV4.Permanent.Parameter.COverTime

        Dim destV30 As DataObjectV30.Permanent.Parameter.COverTime = Nothing

        Return V4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(V4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, destV30), dest)

    End Function
#End Region
End Class

End Namespace
