' Converts user-authentication track data from the V23 object model to V32 by chaining two
' converters. Every public method first calls its V23toV30 counterpart to get a V30 intermediate,
' then passes that to the V30toV32 counterpart and returns the result. The class keeps no state,
' so the methods can be called in any order. Whole collections, single track entries and the three
' parameter types (track setting, type counter, size counter) all take this same two-hop path.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV345.Unity

Namespace V23toV32.UserAuth

    Public Class CTrack


        ''' <summary>
        ''' The whole source list becomes a V30 collection before the V32 step starts, so the
        ''' intermediate and final collections both exist at the same time. An exception in the
        ''' first step propagates before any V32 object is built.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            V30 = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Dim V32 As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            V32 = V30toV32.UserAuth.CTrack.CreateCollection(V30)
            Return (V32)

        End Function


        ''' <summary>
        ''' Unlike CreateCollection, the final step writes into the caller's destList from
        ''' intStartIndex instead of building a new list. Because destList is ByRef, the V30toV32
        ''' step may replace it, and its Integer result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            V30 = V23toV30.UserAuth.CTrack.CreateCollection(sourceList)


            Return (V30toV32.UserAuth.CTrack.MoveCollection(V30, destList, intStartIndex))

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo

            Dim V30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Nothing is passed as the V30 destination, so the intermediate item is whatever the
            ' V23toV30 step returns.
            V30 = V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)


            ' dest is ByVal here, so if the V32 step substitutes a new object, the caller sees it
            ' only through the return value and not through its own variable.
            Return (V30toV32.UserAuth.CTrack.ConvertItem(V30, dest))

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting


            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim objDest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' objV30 starts as Nothing and is passed in as the destination. The reassignment keeps
            ' whatever object the V23toV30 step hands back.
            objV30 = V23toV30.UserAuth.CTrack.ConvertTrackSetting(objSource, objV30)
            ' dest is forwarded ByRef, so an object the V30toV32 step assigns to it also lands in
            ' the caller's variable, as well as being returned.
            objDest = V30toV32.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)

            Return (objDest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                             ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim objDest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Same two-hop pattern as ConvertTrackSetting: the V30 counter comes from the first
            ' step's return value, and the caller's dest flows ByRef into the second step.
            objV30 = V23toV30.UserAuth.CTrack.ConvertTypeCounter(objSource, objV30)
            objDest = V30toV32.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)

            Return (objDest)
        End Function



        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim objDest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' The size counter follows the identical route, with the same ByRef handling of dest.
            objV30 = V23toV30.UserAuth.CTrack.ConvertSizeCounter(objSource, objV30)
            objDest = V30toV32.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)

            Return (objDest)
        End Function

    End Class
End Namespace
