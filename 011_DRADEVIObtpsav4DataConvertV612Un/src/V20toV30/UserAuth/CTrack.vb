' Converts user track information, track settings, and the type and size counters from V20 to V30.
' Each method chains a V20-to-V23 converter with the V23-to-V30 converter of the same-named CTrack
' class in the other library. Every method first produces the V23 form of its input, and only the
' final stage receives the caller's destination or start index. The collection methods convert the
' entire source list before the V30 side creates or fills anything, so their cost follows the
' whole list rather than the starting index.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V20toV30.UserAuth
    Public Class CTrack

#Region "User Track information management"

        ''' <summary>
        ''' Create new CTrackInfoCollection instance
        ''' </summary>
        ''' <returns>CTrackInfoCollection instance</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The whole V20 collection becomes a V23 collection here. Building the V30 collection
            ' from it is left entirely to the V23-to-V30 CreateCollection.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceToV23)
        End Function

        ''' <summary>
        ''' Move the CTrackInfoCollection data to V30 CTrackInfoCollection
        ''' </summary>
        ''' <param name="sourceList">data to convert</param>
        ''' <param name="destList">Data after converting</param>
        ''' <param name="intStartIndex">index data start convert</param>
        ''' <returns>Convert point</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection,
                                              ByVal intStartIndex As Integer) As Integer
            ' Even for a move, the V20 list goes through CreateCollection, so every item is
            ' converted on each call whatever intStartIndex is.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            ' destList and intStartIndex pass unchanged to the V23-to-V30 move. The index
            ' therefore counts positions in the intermediate V23 collection, and the returned
            ' integer is exactly what that move reports.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceToV23, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Convert Track information data
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>Data after converting</returns>
        Public Shared Function ConvertItem(ByVal source As CTrackInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Unlike the other methods here, dest is taken ByVal. If the final stage replaces the
            ' object instead of filling it, the caller's variable keeps its old reference, so
            ' callers should use the returned object. The V23 step itself gets no destination.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' The V23 track info is the only input to the V30 stage; fields that the V20-to-V23
            ' step does not carry over cannot reach the V30 object.
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(sourceToV23, dest)
        End Function

#End Region

        ''' <summary>
        ''' Convert V20 track setting
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 track setting</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
            ' The V23 setting is built without a destination, so dest first takes part in the
            ' V23-to-V30 call.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(sourceV20, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(sourceToV23, dest)
        End Function

        ''' <summary>
        ''' Convert V30 type counter
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 type counter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            ' These counters go through CTrack's own converters in both libraries, not CUser's
            ' converters of the same name. The track and user results can therefore differ even
            ' though the parameter types are identical.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(sourceV20, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(sourceToV23, dest)
        End Function

        ''' <summary>
        ''' Convert V30 size counter
        ''' </summary>
        ''' <param name="source">data to convert</param>
        ''' <param name="dest">Data after converting</param>
        ''' <returns>V30 size counter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim sourceV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            ' Same path as the type counter: V20 to V23 with no destination, then V30 with the
            ' caller's dest.
            Dim sourceToV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(sourceV20, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(sourceToV23, dest)
        End Function

    End Class
End Namespace
