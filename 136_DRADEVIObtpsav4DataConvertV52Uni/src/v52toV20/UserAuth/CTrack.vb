' Converts tracking records, their collection, and the tracking setting and counter parameters
' from the 5.2 model to 2.0 through three chained converters: 5.2 to 3.0, 3.0 to 2.3 and 2.3 to
' 2.0. The two collection methods run the first two steps as one nested call and differ only in
' the last step. CreateCollection returns a 2.0 collection, while MoveCollection writes into a 2.0
' collection owned by the caller. The item and parameter methods pass Nothing as the intermediate
' targets and hand the caller's dest only to the 2.3 to 2.0 step, without creating it when it is
' Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter


Namespace v52toV20.UserAuth


    Public Class CTrack


#Region "For Unity 5.2 to Unity 2.0"
#Region "Convert To v2.0 CTrackInfoCollection"
        ''' <summary>
        ''' No target collection is involved; the 2.0 collection returned by the last step is the
        ''' result.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
            Dim patternVX0 = sourceList
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            ' The inner 5.2 to 3.0 call runs first, and its 3.0 collection is passed straight to
            ' the 3.0 to 2.3 converter, so no 3.0 variable is kept.
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.CreateCollection(patternVX0))
            Dim dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(dtoV23)
            Return dtoV20

        End Function
#End Region

#Region "Convert To v2.0 CTrackInfoCollection"
        ''' <summary>
        ''' The whole source list is converted to 2.3 before any moving starts. The 2.3 to 2.0
        ''' MoveCollection then places items into destList from intStartIndex, and the integer it
        ''' returns is passed back unchanged.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim patternVX0 = sourceList
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.CreateCollection(patternVX0))
            Dim intMove As Integer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(dtoV23, destList, intStartIndex)
            Return intMove

        End Function
#End Region

#Region "Convert To v2.0 CTrack"

        ''' <summary>
        ''' dest is ByVal here, so this method cannot replace the caller's variable, and the 2.0
        ''' record is available only through the return value. Both intermediate steps get Nothing
        ''' as their target.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Dim dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Dim dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(dtoV30, Nothing)
            Dim dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(dtoV23, dest)
            Return dtoV20
        End Function
#End Region

#End Region

#Region "From Unity to Unity Version"
#Region "Convert To v2.0 Parameter.CTrackSetting"
        ''' <summary>
        ''' The caller's dest, which may be Nothing, goes only to the last step. The 3.0 and 2.3
        ''' objects in between are local.
        ''' </summary>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            '  Convert from Version 5.2 to version 3.0
            Dim PatternV52 As CTrackSetting = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertTrackSetting(PatternV52, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(dtoV23, dest)
            Return dtoV20

        End Function
#End Region

#Region "Convert To v2.0 Parameter.CTypeCounter"
        ''' <summary>
        ''' Calls the tracking converters' own ConvertTypeCounter at every step, not the user
        ''' converters' method of the same name.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            '  Convert from Version 5.2 to version 3.0
            Dim PatternV52 As CTypeCounter = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertTypeCounter(PatternV52, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(dtoV23, dest)
            Return dtoV20

        End Function
#End Region

#Region "Convert To v2.0 Parameter.CSizeCounter"

        ''' <summary>
        ''' Runs the same chain on the size counter. As with the other parameter methods, a Nothing
        ''' dest is passed on as it is rather than created.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            '  Convert from Version 5.2 to version 3.0
            Dim PatternV52 As CSizeCounter = source
            Dim dtoV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            dtoV30 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV30.UserAuth.CTrack.ConvertSizeCounter(PatternV52, dtoV30)
            '  Convert from version 3.0 to version 2.3
            Dim dtoV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            dtoV23 = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(dtoV30, dtoV23)
            '  Convert from version 2.3 to version 2.0 (dest)
            Dim dtoV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = Nothing
            dtoV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(dtoV23, dest)
            Return dtoV20

        End Function
#End Region

#End Region
    End Class
End Namespace
