' Converts V20 user-authentication track data into the V50 object model by chaining three existing
' step converters: V20 to V23, V23 to V30, then V30 to V50. Each public method mirrors one method
' of the V30-to-V50 converter and feeds it the output of the two earlier steps, so no field is
' mapped in this class itself. Collections, single items and their parameter objects all take the
' same route, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Namespace V20toV50.UserAuth
    Public Class CTrack

#Region "Collection"

        ''' <summary>
        ''' Builds a new V50 collection: the innermost call runs first, so sourceList passes through
        ''' its V23 and V30 forms before the outer V30-to-V50 step produces the returned collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                                ) As CTrackInfoCollection

            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        ''' <summary>
        ''' Converts sourceList as a whole to V30 first, then lets the V30-to-V50 move step place
        ''' the items into destList from intStartIndex, returning that step's integer result
        ''' unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                       ByRef destList As CTrackInfoCollection, _
                                       ByVal intStartIndex As Integer) As Integer

            Dim interList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            interList = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex reach only this last step; the V23 and V30 steps see just
            ' the source items.
            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(interList, destList, intStartIndex)

        End Function

#End Region

#Region "Members"

        ''' <summary>
        ''' Converts one track item; both intermediate steps get Nothing as their destination, and
        ''' only the final V30-to-V50 step receives the caller's dest. Unlike the other converters
        ''' in this class, dest is taken ByVal here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                             , ByVal dest As CTrackInfo) As CTrackInfo

       
            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                    DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem( _
                    source, Nothing), Nothing)

            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(obj, dest)
        End Function
        ''' <summary>
        ''' Same three-step route for a track setting parameter; dest is ByRef and is handed
        ''' straight to the final step, whose result is returned.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As CTrackSetting) As CTrackSetting

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(obj, dest)
        End Function

        ''' <summary>
        ''' Type counters, and size counters below, follow the identical pattern, each routed
        ''' through the CTrack converter of every version step.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As CTypeCounter) As CTypeCounter

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(obj, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As CSizeCounter) As CSizeCounter

            Dim obj As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            obj = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return DataConvertV66.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(obj, dest)
        End Function

#End Region

    End Class
End Namespace
