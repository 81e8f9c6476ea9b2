' Converts v2 user-auth track data (track info collections, single items, and the track setting,
' type counter and size counter parameter objects) into V50 data objects by chaining existing
' converters. Every public method runs its v2 input through V20toV23, then V23toV30, and then
' gives the V30 result, plus the caller's destination where there is one, to the matching V30toV50
' CTrack method in DataConvertV611. It returns whatever that last step returns. The methods share
' no state and may be called in any order, since each call builds its own intermediate objects.
Imports DRADEVIO.bt.psa.v4
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV50.UserAuth

    ''' <summary>
    ''' Holds only Shared Overloads functions and no fields, so there is no instance to create and
    ''' nothing carried over from one conversion to the next.
    ''' </summary>
    Public Class CTrack

#Region "Collection"

        ''' <summary>
        ''' Creates the collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <returns></returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection) As DataObjectV50.Device.UserAuth.CTrackInfoCollection
            ' The V30 collection is only a bridge value: it is built from sourceList on every call
            ' and dropped once the V50 collection is returned.
            Dim V30CTrackInfoCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The inner call runs first: V20toV23 builds a v2.3 collection from sourceList, and
            ' V23toV30 turns that into a V30 collection; the order is fixed because each step
            ' accepts only the output type of the one before it.
            V30CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                      DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' The V50 collection comes wholly from the final converter, so how an empty or Nothing
            ' sourceList is treated is decided by the chained methods, not here.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(V30CTrackInfoCollection)
        End Function

        ''' <summary>
        ''' Moves the collection.
        ''' </summary>
        ''' <param name="sourceList">The source list.</param>
        ''' <param name="destList">The dest list.</param>
        ''' <param name="intStartIndex">Start index.</param>
        ''' <returns></returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' The intermediate levels are always created anew rather than moved, so only the last
            ' step touches destList.
            Dim V30CTrackInfoCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Same v2 to v2.3 to V30 chain as CreateCollection.
            V30CTrackInfoCollection = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                      DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' destList and intStartIndex are passed on unchanged; the Integer result is the value
            ' the V30toV50 MoveCollection returns, handed straight back to the caller.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(V30CTrackInfoCollection, destList, intStartIndex)
        End Function

#End Region

#Region "Item"

        ''' <summary>
        ''' Convert Item.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>The dest.</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) As DataObjectV50.Device.UserAuth.CTrackInfo
            ' The intermediate item steps get Nothing as their destination, so only the final
            ' V30toV50 step sees the caller's dest object.
            Dim V30CTrackInfo As DataObjectV30.Device.UserAuth.CTrackInfo
            V30CTrackInfo = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' Returns what V30toV50 ConvertItem builds from the V30 item and dest; dest is ByVal
            ' here, so the caller's own variable is never reassigned by this method.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(V30CTrackInfo, dest)
        End Function

#End Region

#Region "Parameter"

#Region "TrackSetting"

        ''' <summary>
        ''' Converts the track setting.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>The dest.</returns>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting, _
                                                             ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            ' Same three-step chain as ConvertItem, applied to the track setting parameter object,
            ' with Nothing as destination at both middle levels.
            Dim V30CTrackSetting As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            V30CTrackSetting = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ' dest is ByRef and is passed on to the final converter, so if that converter's dest
            ' parameter is also ByRef and gets reassigned, the caller's variable changes too.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(V30CTrackSetting, dest)
        End Function

#End Region

#Region "TypeCounter"

        ''' <summary>
        ''' Converts the type counter.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>The dest.</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter goes v2 to v2.3 to V30 with no destination kept at the middle
            ' levels.
            Dim V30CTypeCounter As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            V30CTypeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            ' The result of V30toV50 ConvertTypeCounter is returned as is; dest follows the same
            ' ByRef pass-through as in ConvertTrackSetting.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(V30CTypeCounter, dest)
        End Function

#End Region

#Region "SizeCounter"

        ''' <summary>
        ''' Converts the size counter.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>The dest.</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter follows the same chain, with Nothing as destination for the v2.3
            ' and V30 steps.
            Dim V30CSizeCounter As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            V30CSizeCounter = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                  DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            ' Only this final step receives the caller's dest.
            Return DataConvertV611.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(V30CSizeCounter, dest)
        End Function

#End Region

#End Region

    End Class
End Namespace
