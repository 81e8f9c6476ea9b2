' Converts track information from V23 to V32: whole collections, single track entries, and the
' track setting, type counter and size counter parts. Every method runs the V23-to-V30 converter,
' passes its result to the matching V30-to-V32 converter, and keeps no state of its own.
' MoveCollection differs from the rest. It first builds a complete V30 collection from the source,
' then hands that collection with the caller's destList and intStartIndex to the V30-to-V32 move
' step, and returns that step's integer result unchanged.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.UserAuth

    Public Class CTrack
        ''' <summary>
        ''' Neither stage is given a destination, and the collection returned by the second stage is
        ''' handed back.
        ''' </summary>
        Public Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection _
        ) As DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(objV30)

            Return objV32
        End Function

        Public Shared Function MoveCollection( _
        ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer) _
        As Integer
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The first stage uses CreateCollection, not MoveCollection, so the whole V30
            ' collection is built before destList is touched.
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(objV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other single-object converters, this method takes dest ByVal. If the second
        ''' stage assigns a new object to its destination, the caller's variable does not change, so
        ''' the caller must use the return value.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObjectV32.Device.UserAuth.CTrackInfo _
        ) As DataObjectV32.Device.UserAuth.CTrackInfo
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.CTrackInfo
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(objV30, dest)

            Return objV32
        End Function

        ''' <summary>
        ''' The track setting and both counter conversions pass Nothing to the first stage and the
        ''' caller's dest to the second.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting _
        ) As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)

            Return objV32
        End Function

        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)

            Return objV32
        End Function

        Public Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)

            Return objV32
        End Function

    End Class
End Namespace
