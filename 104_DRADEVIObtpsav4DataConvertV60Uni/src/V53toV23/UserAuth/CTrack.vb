' Converts usage-tracking data from the V53 model to the V23 model. Every method converts to V30
' first with this assembly's V53toV30.UserAuth.CTrack, then hands the V30 result to the V3
' library's V30toV23 converter of the same name. The V30 objects exist only between the two calls,
' and the class keeps no state between calls. Unlike the weekly-timer converters, these methods
' never create the V23 destination themselves; dest and destList are passed straight to the second
' stage.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV23.UserAuth
Public Class CTrack

#Region "ALL_convert"

    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V53.Device.UserAuth.CTrackInfoCollection) As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim oListV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(oListV30)
    End Function
    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V53.Device.UserAuth.CTrackInfoCollection, ByRef destList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        ' The whole source list is first turned into a new V30 collection. The V30toV23
        ' MoveCollection then receives it together with destList and intStartIndex, and its
        ' Integer result is returned unchanged.
        Dim oListV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(oListV30, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' dest is ByVal here, so if the second stage replaces it with a new object the caller's
    ''' variable does not see that change; callers must use the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CTrackInfo, ByVal dest As V2.DataObjectV23.Device.UserAuth.CTrackInfo) As V2.DataObjectV23.Device.UserAuth.CTrackInfo
        ' Nothing as the V30 destination makes the first stage supply a fresh intermediate object.
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.CTrackInfo = V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

        Dim oreturn As V2.DataObjectV23.Device.UserAuth.CTrackInfo = V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(oTmpV30, dest)
        Return oreturn
    End Function

    ''' <summary>
    ''' Track settings convert into a throwaway V30 object; only dest, passed ByRef to the second
    ''' stage, can be replaced for the caller.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As V53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, destV30)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(oTmpV30, dest)
    End Function

    ''' <summary>
    ''' Type counters follow the same two-stage pattern, with a Nothing V30 destination for the
    ''' first stage.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, destV30)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(oTmpV30, dest)
    End Function

    ''' <summary>
    ''' Size counters follow the same two-stage pattern as type counters.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim destV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim oTmpV30 As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, destV30)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(oTmpV30, dest)
    End Function

#End Region

End Class
End Namespace
