' Converts V30 user-authentication data down to V20 by way of V23, covering authentication
' settings and track information. Each method runs the V30toV23 converter with Nothing as its
' target and feeds the fresh V23 result to the matching V23toV20 converter. The methods are
' stateless shared wrappers, so they may be called in any order and nothing is kept between calls.
Imports V30toV23 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.UserAuth
    Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting
            Return V23toV20.UserAuth.CAuthSetting.ConvertItem(V30toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' ConvertList takes a single Active Directory domain info object, not a collection, and
        ''' converts it through the same two hops.
        ''' </summary>
        Shared Function ConvertList(ByVal source As V30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V20.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return V23toV20.UserAuth.CAuthSetting.ConvertList(V30toV23.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class

    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As V30.Device.UserAuth.CTrackInfoCollection) As V20.Device.UserAuth.CTrackInfoCollection
            ' The V30 track list is converted into a complete V23 collection before the V20
            ' collection is built.
            Return V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V30.Device.UserAuth.CTrackInfoCollection, ByRef destList As V20.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' intStartIndex and the integer result pass to and from V23toV20.MoveCollection
            ' unchanged.
            Return V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V30.Device.UserAuth.CTrackInfo, ByVal dest As V20.Device.UserAuth.CTrackInfo) As V20.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, while the parameter conversions take it ByRef. A new object made
            ' by the V23toV20 step therefore reaches the caller only as the return value.
            Return V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V20.Device.UserAuth.Parameter.CTrackSetting) As V20.Device.UserAuth.Parameter.CTrackSetting
            Return V23toV20.UserAuth.CTrack.ConvertTrackSetting(V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CTypeCounter) As V20.Device.UserAuth.Parameter.CTypeCounter
            Return V23toV20.UserAuth.CTrack.ConvertTypeCounter(V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V20.Device.UserAuth.Parameter.CSizeCounter) As V20.Device.UserAuth.Parameter.CSizeCounter
            Return V23toV20.UserAuth.CTrack.ConvertSizeCounter(V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
        End Function
    End Class
End Namespace
