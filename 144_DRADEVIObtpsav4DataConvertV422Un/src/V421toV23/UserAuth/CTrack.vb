' Converts user-authentication track data from the V421 object model to the V23 model in two
' stages, adding no field mapping of its own. Each shared method passes its input to the matching
' V421toV30 converter, then hands that V30 result to the same-named V30toV23 converter and returns
' what comes back. The class holds no state, so the methods can be called in any order. Any change
' to how a field maps belongs in one of the two stage converters, not here.
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports V421toV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V421toV30
Namespace V421toV23.UserAuth
    Public Class CTrack
#Region " Public Methods "

        Public Shared Function CreateCollection(ByVal sourceList As V421.Device.UserAuth.CTrackInfoCollection) As V23.Device.UserAuth.CTrackInfoCollection
            ' The V30 collection is only an intermediate value. It is neither returned nor kept
            ' once the second stage has run.
            Dim reList As V30.Device.UserAuth.CTrackInfoCollection = V421toV30.UserAuth.CTrack.CreateCollection(sourceList)

            CreateCollection = V30toV23.UserAuth.CTrack.CreateCollection(reList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V421.Device.UserAuth.CTrackInfoCollection, ByRef destList As V23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first stage gets the whole source list with no index. intStartIndex is applied
            ' only by the second stage, so it counts positions in the intermediate V30 list.
            Dim reList As V30.Device.UserAuth.CTrackInfoCollection = V421toV30.UserAuth.CTrack.CreateCollection(sourceList)

            MoveCollection = V30toV23.UserAuth.CTrack.MoveCollection(reList, destList, intStartIndex)
        End Function

        Public Shared Function ConvertItem(ByVal source As V421.Device.UserAuth.CTrackInfo, ByVal dest As V23.Device.UserAuth.CTrackInfo) As V23.Device.UserAuth.CTrackInfo

            ' Nothing is passed as the V30 destination, so the intermediate item is never an
            ' object the caller supplied. dest is ByVal here, so if the second stage replaces it,
            ' the caller sees the new object only through the return value.
            Dim reList As V30.Device.UserAuth.CTrackInfo = V421toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ConvertItem = V30toV23.UserAuth.CTrack.ConvertItem(reList, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As V421.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As V23.Device.UserAuth.Parameter.CTrackSetting) As V23.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef here. Whether the caller's variable is updated depends on how the
            ' V30toV23 stage declares its own parameter, because this method never assigns dest
            ' itself.
            Dim reStr As V30.Device.UserAuth.Parameter.CTrackSetting = V421toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            ConvertTrackSetting = V30toV23.UserAuth.CTrack.ConvertTrackSetting(reStr, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As V421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V23.Device.UserAuth.Parameter.CTypeCounter) As V23.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter follows the same path as the track setting: V421 to V30 with a
            ' fresh intermediate, then V30 to V23 into the caller's dest.
            Dim reStr As V30.Device.UserAuth.Parameter.CTypeCounter = V421toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            ConvertTypeCounter = V30toV23.UserAuth.CTrack.ConvertTypeCounter(reStr, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V23.Device.UserAuth.Parameter.CSizeCounter) As V23.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter takes the same two-stage path as the type counter above.
            Dim reStr As V30.Device.UserAuth.Parameter.CSizeCounter = V421toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            ConvertSizeCounter = V30toV23.UserAuth.CTrack.ConvertSizeCounter(reStr, dest)
        End Function
#End Region
    End Class
End Namespace
