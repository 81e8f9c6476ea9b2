' Converts V3.2 tracking data to V2.0: track info items and collections, track settings, and type
' and size counters. Each function composes three step converters, V3.2 to V3.0, V3.0 to V2.3,
' then V2.3 to V2.0, and data flows from the innermost call outward. The intermediate steps
' receive Nothing or no destination at all, so only the last step works with anything the caller
' passes in. The methods share no state and need no particular call order.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth



Namespace V32toV20.UserAuth
Public Class CTrack

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

        ' Each stage consumes the whole collection produced by the one before it, so a complete
        ' V3.0 collection and then a complete V2.3 collection exist before the V2.0 collection is
        ' returned.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)))

    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' There is no V3.2 or V3.0 move step. The source is first turned into a new V2.3
        ' collection by two CreateCollection calls, and only the final V2.3-to-V2.0 MoveCollection
        ' receives destList and intStartIndex. The index is therefore never applied to the source
        ' or the intermediate collections, and the final step's Integer result is returned
        ' unchanged.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

        ' Unlike the other item converters, dest is ByVal here, so a replacement made by the final
        ' step cannot reach the caller's variable. The conversion result is carried by the return
        ' value.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' Track settings follow the same three-stage chain. The ByRef dest is forwarded only to
        ' the V2.3-to-V2.0 step, so the caller's variable is reassigned only if that step does so.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' Uses the CTrack step converters at every stage. CUser has its own ConvertTypeCounter
        ' with the same parameter types, which goes through the CUser step converters instead.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>
    ''' V3.2->V2.0
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters use the same pattern: V3.2 to V3.0 to V2.3 with Nothing as the
        ' destination, then V2.3 to V2.0 into dest.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                                                                v4.DataConvertV42.UnityToUnity.V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function

End Class
End Namespace
