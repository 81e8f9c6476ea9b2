' Converts V51 tracking data to V20: track info collections, single track items, track settings,
' and type and size counters. Every method runs the same three-stage chain, V51 to V30, V30 to
' V23, then V23 to V20, feeding each stage the previous result. The collection methods and
' ConvertItem nest the first two stages in one expression, while the setting and counter methods
' hold each intermediate in a local. Only the last stage sees the caller's destination, and no
' state is shared between calls.
Namespace v51toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' No destination collection is taken, and the V23-to-V20 CreateCollection result is
        ''' returned as is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' to v23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(objV23)

        End Function

        ''' <summary>
        ''' A complete V23 copy of the whole source list is built before anything moves.
        ''' intStartIndex and destList only reach the V23-to-V20 MoveCollection, whose integer
        ''' result is returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' to v23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.CreateCollection(sourceList))

            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(objV23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is ByVal here, so the caller's variable is never replaced. Both intermediate stages
        ''' get Nothing as their destination, and only the V20 stage receives dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            ' to v20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(objV23, dest)
        End Function


        ' ----------------------------------------------------
        Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' The returned object is kept instead of the Nothing local, so the next stage receives
            ' what this stage produced.
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertTrackSetting(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV30, objV23)

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(objV23, dest)
        End Function

        ''' <summary>
        ''' Type counters follow the same chain as ConvertTrackSetting. dest is not created here
        ''' when it is Nothing and is handed to the V23-to-V20 stage as passed.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertTypeCounter(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV30, objV23)

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(objV23, dest)
        End Function

        ''' <summary>
        ''' Size counters take the same path, and every stage here uses the CTrack converters, not
        ''' the CUser ones with the same names.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' to V30
            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objV30 = v4.DataConvertV51.UnityToUnity.v51toV30.UserAuth.CTrack.ConvertSizeCounter(source, objV30)

            ' to V23
            Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            objV23 = v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV30, objV23)

            ' to V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(objV23, dest)
        End Function

    End Class
End Namespace
