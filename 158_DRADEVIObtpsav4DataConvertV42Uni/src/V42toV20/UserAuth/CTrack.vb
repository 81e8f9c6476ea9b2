' Converts user-authentication tracking data from V4.2 to V2.0: track info collections, single
' track entries, track settings, and type and size counters. Every method feeds its input through
' the V4.2-to-V3.0 converter, then the V3.0-to-V2.3 converter, and hands the V2.3 result to the
' matching V2.3-to-V2.0 method. The V2.0 output therefore depends only on what the V2.3 object
' carries. There is no shared state, so the methods can be called in any order.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V42toV20.UserAuth
Public Class CTrack

#Region " CTrackInfoCollection "

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As DataObjectV2.Device.UserAuth.CTrackInfoCollection

        ' Inside out: the V4.2 list becomes a V3.0 collection, which then becomes a V2.3
        ' collection.
        Dim source As DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.CreateCollection(sourceList))
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(source)

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                      ByRef destList As DataObjectV2.Device.UserAuth.CTrackInfoCollection, _
                                      ByVal intStartIndex As Integer) As Integer

        ' A complete V2.3 collection is built first through CreateCollection, not a move, so the
        ' intermediate list always starts empty of prior data.
        Dim source As DataObjectV23.Device.UserAuth.CTrackInfoCollection = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.CreateCollection(sourceList))
        ' The V2.3-to-V2.0 step appends into destList from intStartIndex and supplies the returned
        ' integer. Because destList is ByRef, that step may also replace the caller's reference.
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(source, destList, intStartIndex)

    End Function

#End Region

#Region " CTrackInfo "

    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV2.Device.UserAuth.CTrackInfo) As DataObjectV2.Device.UserAuth.CTrackInfo

        ' Intermediate stages get Nothing, and only the last stage sees dest. Since dest is ByVal
        ' here, the caller's own variable is never reassigned, so rely on the return value.
        Dim sourceV23 As DataObjectV23.Device.UserAuth.CTrackInfo = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(sourceV23, dest)

    End Function

#End Region

#Region " CTrackSetting "
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                               ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV2.Device.UserAuth.Parameter.CTrackSetting

        With source
            ' The same chain applies to track settings; here dest is ByRef and reaches only the
            ' final stage.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(sourceV23, dest)
        End With

    End Function

#End Region

#Region " CTypeCounter "
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV2.Device.UserAuth.Parameter.CTypeCounter

        With source
            ' The type counter uses the CTrack converters at every stage. It is kept separate from
            ' the CUser counter path, even though the source type is the same.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(sourceV23, dest)
        End With

    End Function

#End Region

#Region " CSizeCounter "
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV2.Device.UserAuth.Parameter.CSizeCounter

        With source
            ' The size counter uses the same CTrack-based chain as the type counter, with Nothing
            ' passed to both intermediate stages.
            Dim sourceV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DataConvertV42.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV42.UnityToUnity.V42toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(sourceV23, dest)
        End With

    End Function

#End Region

End Class

End Namespace
