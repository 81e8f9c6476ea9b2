' Converts V20 track records, track settings, and type and size counters to V53 by chaining the
' V20 to V23, V23 to V30 and V30 to V53 converters. Every method builds its V30 intermediate with
' no caller object and hands the caller's destination only to the last stage. The earlier results
' are therefore not kept once the V53 object is returned. The collection methods convert the whole
' source list through both earlier stages before any V53 step runs.
Namespace V20toV53.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
        ' The list is converted as a whole at the first two stages; no element-by-element handling
        ' happens in this method.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(v30List)

    End Function

    Public Shared Function MoveCollection( _
                             ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                             ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer

        ' MoveCollection still uses CreateCollection for the two earlier stages. Only the last
        ' stage moves entries into destList, starting at intStartIndex, and that stage's Integer
        ' result is returned unchanged.
        Dim v30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
        v30List = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                  v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
                    v30List, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Unlike the other item methods, dest is taken ByVal. The final stage can fill the object the
    ''' caller passed, but an object it creates reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem( _
            ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
            ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo

        ' Nothing is the destination at both earlier stages, which keeps the caller's object out
        ' of the intermediate steps.
        Dim v30Set As v3.DataObjectV30.Device.UserAuth.CTrackInfo
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem( _
                v30Set, dest)

    End Function

    Public Shared Function ConvertTrackSetting( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

        ' The track setting follows the same chain, and dest is passed on to the V30 to V53 stage
        ' only.
        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
                v30Set, dest)

    End Function

    Public Shared Function ConvertTypeCounter( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters here, and size counters below, use the same chain through the CTrack
        ' converters of each stage, with dest reaching only the last one.
        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
                v30Set, dest)

    End Function

    Public Shared Function ConvertSizeCounter( _
            ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

        Dim v30Set As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        v30Set = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        Return DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
                v30Set, dest)

    End Function
End Class
End Namespace
