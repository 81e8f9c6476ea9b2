Imports V74UserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V74UserParam = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports V23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V23UserParam = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V74toV23.UserAuth
''' <summary>
''' Each member converts V74 data to V23 by running the V74-to-V30 converter and then the V30-to-V23
''' converter from DataConvertV30. No field is mapped here, so a field change belongs in one of
''' those two steps.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' V74 to V23 CTrackInfoCollection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V74UserAuth.CTrackInfoCollection) As V23UserAuth.CTrackInfoCollection

        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V74toV30.UserAuth.CTrack.CreateCollection(sourceList))

    End Function

    ''' <summary>
    ''' V74 to V23 MoveCollection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V74UserAuth.CTrackInfoCollection, ByRef destList As V23UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' The whole source list is converted to a V30 collection first. destList and intStartIndex
        ' go only to the V30-to-V23 step, which decides where items land and what count is
        ' returned.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(V74toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

    End Function

    ''' <summary>
    ''' V74 to V23 ConvertItem
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    Public Overloads Shared Function ConvertItem(ByVal source As V74UserAuth.CTrackInfo, ByVal dest As V23UserAuth.CTrackInfo) As V23UserAuth.CTrackInfo

        ' Nothing is passed as the intermediate dest, so the V30 object stays internal and only
        ' the caller's dest reaches the final step.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V74toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

    End Function

    ''' <summary>
    ''' V74 to V23 TrackSetting
    ''' </summary>
    ''' <param name="source">V74DeviceParameterTrackSetting</param>
    ''' <param name="dest">V23DeviceParameterTrackSetting</param>
    ''' <returns>V23DeviceParameterTrackSettingorError</returns>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As V74UserParam.CTrackSetting, ByRef dest As V23UserParam.CTrackSetting) As V23UserParam.CTrackSetting

        ' dest is ByRef here but is handed straight to the V30-to-V23 call, so whether a replaced
        ' object reaches the caller depends on that call.
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V74toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

    End Function

    ''' <summary>
    ''' V74 to V23 TypeCounter
    ''' </summary>
    ''' <param name="source">V74DeviceParameterTypeCounter</param>
    ''' <param name="dest">V23DeviceParameterTypeCounter</param>
    ''' <returns>V23DeviceParameterTypeCounter or Error</returns>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V74UserParam.CTypeCounter, ByRef dest As V23UserParam.CTypeCounter) As V23UserParam.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V74toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    ''' <summary>
    ''' V74 to V23 SizeCounter
    ''' </summary>
    ''' <param name="source">V74DeviceParameterSizeCounter</param>
    ''' <param name="dest">V23DeviceParameterSizeCounter</param>
    ''' <returns>V23DeviceParameterSizeCounter or Error</returns>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V74UserParam.CSizeCounter, ByRef dest As V23UserParam.CSizeCounter) As V23UserParam.CSizeCounter

        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V74toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

    End Function
End Class
End Namespace
