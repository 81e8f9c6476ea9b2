Imports V3030 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V2020 = DRADEVIO.bt.psa.v2.DataObject
Imports V3130 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Namespace V20toV30.UserAuth
''' <summary>
''' Converts account tracking data from V2.0 to V3.0, always through V2.3, so the V2.0-to-V2.3 step
''' must come first. CreateCollection and MoveCollection both build a V2.3 collection from
''' sourceList. In MoveCollection the items are moved out of that intermediate collection into
''' destList, which is ByRef and may be replaced, starting at intStartIndex; the count returned is
''' the one the V2.3-to-V3.0 mover reports. ConvertItem differs from the other methods because dest
''' is ByVal. If the V2.3-to-V3.0 converter creates a new object, the caller's variable is not
''' updated, and only the return value carries it. ConvertTrackSetting, ConvertTypeCounter and
''' ConvertSizeCounter each start from a V2.3 target of Nothing and pass the ByRef dest only to the
''' second hop. In every method the V3.0 result is returned as the second converter gives it.
''' </summary>
Public Class CTrack
    ''' <summary>
    ''' Convert CTrack list from V20 object to v30 object
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns>New CTrack collection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As V2020.Device.UserAuth.CTrackInfoCollection) As V3030.Device.UserAuth.CTrackInfoCollection
        '------create V23 object 
        Dim _v23Device As V23.Device.UserAuth.CTrackInfoCollection = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        '------ Convert from V23 to V30 and return
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(_v23Device)
    End Function

    ''' <summary>
    ''' Move items from V20 collection to V30 collection
    ''' </summary>
    ''' <param name="sourceList">v20 collection source</param>
    ''' <param name="destList">v3 collection destination</param>
    ''' <param name="intStartIndex">Start index to add v3 collection</param>
    ''' <returns>Number of moved object</returns>
    ''' <remarks>After move item, Item object will be removed from source list </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As V2020.Device.UserAuth.CTrackInfoCollection, _
                                 ByRef destList As V3030.Device.UserAuth.CTrackInfoCollection, _
                                 ByVal intStartIndex As Integer) As Integer
        '------Create V23 dest object
        Dim _v23Device As V23.Device.UserAuth.CTrackInfoCollection = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        '---Convert from V23 device to V3 device and return
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(_v23Device, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Convert Item from V20 object to V30 object
    ''' </summary>
    ''' <param name="source">v2 object</param>
    ''' <returns>V30 object</returns>
    ''' <remarks>Return nothing when exception happened</remarks>
    Public Shared Function ConvertItem(ByVal source As V2020.Device.UserAuth.CTrackInfo, _
                          ByVal dest As V30.Device.UserAuth.CTrackInfo) As V30.Device.UserAuth.CTrackInfo
        '---------Convert from v2 object to v23 object
        Dim _v23Device As V23.Device.UserAuth.CTrackInfo = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        '---------Convert from v23 object to v30 object and return
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(_v23Device, dest)
    End Function

    ''' <summary>
    ''' Convert CTrack Setting from v20 object to v30
    ''' </summary>
    ''' <param name="source">v20 source <br/></param>
    ''' <param name="dest">v30 destination <br/></param>
    ''' <returns>v30 object if destination is nothing else return destination</returns>
    ''' <remarks>Return nothing if exception occurs </remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As V2020.Device.UserAuth.Parameter.CTrackSetting, _
                           ByRef dest As V3030.Device.UserAuth.Parameter.CTrackSetting) As V3030.Device.UserAuth.Parameter.CTrackSetting
        '---------Create v23 object 
        Dim _v23Device As V23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        '---------Convert from v20 to v23 object
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, _v23Device)
        '---------Convert from V23 object to V30
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(_v23Device, dest)
    End Function

    ''' <summary>
    ''' Convert CTypeCounter from V2 object to V30
    ''' </summary>
    ''' <param name="source">V20 object</param>
    ''' <param name="dest">V30 object</param>
    ''' <returns>V30 object if object != null, else return destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As V2020.Device.UserAuth.Parameter.CTypeCounter, _
                          ByRef dest As V3030.Device.UserAuth.Parameter.CTypeCounter) As V3030.Device.UserAuth.Parameter.CTypeCounter
        '------ create v23 object
        Dim _v23Device As V23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        '------Convert from V2 to V23
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, _v23Device)
        '------Convert from V23 to V3 and return results
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(_v23Device, dest)
    End Function

    ''' <summary>
    ''' Convert CSizeCounter from V2 object to V30
    ''' </summary>
    ''' <param name="source">V20 object</param>
    ''' <param name="dest">V30 object</param>
    ''' <returns>V30 object if object != null, else return destination object</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As V2020.Device.UserAuth.Parameter.CSizeCounter, _
                         ByRef dest As V3030.Device.UserAuth.Parameter.CSizeCounter) As V3030.Device.UserAuth.Parameter.CSizeCounter
        '------Create v23 object
        Dim _v23Device As V23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        '------Convert from V20 to V23
        _v23Device = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, _v23Device)
        '------Convert from V23 to V3 and return
        Return DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(_v23Device, dest)
    End Function

End Class
End Namespace
