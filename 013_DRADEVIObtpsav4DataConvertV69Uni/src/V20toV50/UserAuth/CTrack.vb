' Converts track data from the v2 user-authentication model into the V50 model by running each
' object through three converters in turn: V20toV23, then V23toV30, then V30toV50. Every method
' follows this pattern, so the V50 result depends only on what the three stages produce and on the
' destination the caller supplies. Collections are turned into a complete V30 collection before
' the last stage builds or fills the V50 collection. Single objects go through nested calls in
' which the two inner stages receive Nothing as their destination and only the outermost stage
' receives the caller's dest.
Namespace V20toV50.UserAuth

    Public Class CTrack
        Public Shared Function CreateCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection

            Dim destListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The whole source list is converted to V23 and then to V30 before any V50 object
            ' exists, so an exception in either of those stages means no V50 collection is
            ' created.
            destListV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(destListV30)

        End Function

        ''' <summary>
        ''' Unlike CreateCollection, the final stage fills the caller's destList starting at
        ''' intStartIndex, and its Integer result is returned unchanged. The earlier stages still
        ''' build a fresh V30 collection from the whole source list.
        ''' </summary>
        Public Shared Function MoveCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
    ByVal intStartIndex As Integer) As Integer

            Dim destListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            destListV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(destListV30, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is taken ByVal here, while the other item converters take it ByRef. A reassignment
        ''' made by the final stage therefore cannot reach the caller's variable, so only the
        ''' returned object reflects the result.
        ''' </summary>
        Public Shared Function ConvertItem( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
    ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' The three stages are nested inside out, so the V20toV23 call runs first and the V30toV50
        ''' call runs last with dest. The same order holds for ConvertTypeCounter and
        ''' ConvertSizeCounter below.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertTypeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertSizeCounter( _
    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function
    End Class

End Namespace
