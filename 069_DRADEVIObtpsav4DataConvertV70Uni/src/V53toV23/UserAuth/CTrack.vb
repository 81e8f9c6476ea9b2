' Converts track data from the V53 object model to the V23 model by chaining two converters. Each
' method first runs its V53toV30 counterpart and then hands the V30 result, together with the
' caller's destination, to the matching V30toV23 method. No state is kept between calls. The V30
' objects exist only as intermediates within one call and are never returned.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter

Namespace V53toV23.UserAuth
    ''' <summary>
    ''' CTrack
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CreateCollection
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            ' The whole V53 collection becomes a complete V30 collection before the V30toV23 stage
            ' sees any item, so both stages walk the full list in turn.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''' <summary>
        ''' MoveCollection
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                                       ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' Only the second stage receives destList and intStartIndex, so the temporary V30
            ' collection never touches the caller's list. The Integer that the V30toV23
            ' MoveCollection produces is returned unchanged.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            ' Nothing is given as the V30 destination, so the first stage has no existing object
            ' to fill. The caller's dest reaches only the V30toV23 stage.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function


        ''' <summary>
        ''' ConvertTrackSetting
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                            ByRef dest As CTrackSetting) As CTrackSetting
            ' dest is ByRef here and is passed straight on to the V30toV23 stage. The intermediate
            ' V30 setting is again started from Nothing.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertTypeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                           ByRef dest As CTypeCounter) As CTypeCounter
            ' The type and size counter conversions below follow the same pattern: a fresh V30
            ' intermediate, then the caller's dest for the V23 stage.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertSizeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                           ByRef dest As CSizeCounter) As CSizeCounter
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
