' Converts tracking data from the V53 model to V2: track info lists and items, track settings and
' counters. Every method follows the same route: the V53 value is converted to V30, that result to
' V23, and the V23 value is handed to the matching V23-to-V2 converter in the base library, whose
' return value is the result. The V30 and V23 stages get Nothing as destination and only their
' return values are used. The caller's dest or destList reaches the last stage only. No state is
' kept between calls, and each call builds its own intermediate objects.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BaseConvV23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V53toV20.UserAuth
    Public Class CTrack
#Region "Collection"
        ''' <summary>
        ''' convert from CTrackInfoCollection to meet with DB
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV2.Device.UserAuth.CTrackInfoCollection
            ' Each inner conversion produces a complete collection before the next begins, so the
            ' whole list exists in V30 and then V23 form before the V2 collection is built.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(tmpV23)
        End Function
        ''' <summary>
        ''' convert from CTrackInfoCollection to CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' Before any moving happens, the source is first turned into a complete V23 collection
            ' with CreateCollection, not with a staged MoveCollection. Only the last step moves
            ' items into destList, starting at intStartIndex, and its Integer result is returned
            ' unchanged.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(tmpV23, destList, intStartIndex)
        End Function
#End Region

#Region "item"
        ''' <summary>
        ''' convert from CTrackInfo to CTrackInfo to meet with DB
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV2.Device.UserAuth.CTrackInfo) As DataObjectV2.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, so even if the final stage assigned a new object to its
            ' parameter, the caller's variable would not change. Callers must use the returned
            ' object.
            Dim tmpV23 As DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Convert from CTrackSetting define in DataObjectV53 to CTrackSetting define in DataObjectV2
        ''' </summary>
        ''' <param name="source">[IN]CTrackSetting in DataObjectV53 to convert</param>
        ''' <param name="dest">[OUT]CTrackSetting in DataObjectV2 to get result</param>
        ''' <returns>Converted result</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            ' Stage order matters because each converter accepts only the version produced by the
            ' one before it. V53 goes to V30, then V30 to V23, and only then to V2.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            tmpV23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(tmpV30, Nothing)
            ' The caller's dest is passed on to the final stage only. The V30 and V23 stages never
            ' see it.
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Conver type counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            ' Counters are routed through the CTrack converters at every stage. CUser in this
            ' namespace has methods with the same signatures that go through the CUser converters
            ' instead, so calling one in place of the other changes which converters run.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            tmpV23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(tmpV30, Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmpV23, dest)
        End Function

        ''' <summary>
        ''' Convert size counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            ' This takes the same three-stage route as the type counter, with Nothing as the V30
            ' and V23 destinations.
            Dim tmpV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            tmpV23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(tmpV30, Nothing)
            Return BaseConvV23toV20.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmpV23, dest)
        End Function

#End Region

    End Class
End Namespace
