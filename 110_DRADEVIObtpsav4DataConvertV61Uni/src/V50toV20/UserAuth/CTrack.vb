' Converts V5.0 track information, track settings, and type and size counters into V2.0 objects by
' passing each one through the V50toV30, V30toV23 and V23toV20 converters in that order. No method
' converts directly: each one builds the intermediate V3.0 and V2.3 objects and gives only the
' final stage the caller's destination or start index. The two collection methods differ only in
' their last step. One asks for a new V2.0 collection, and the other moves items into a collection
' the caller supplies.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Namespace V50toV20.UserAuth
    ''' <summary>Change from V5.0 to V2.0</summary>
    ''' <remarks>Add 2009/04/29</remarks>
    Public Class CTrack
        ''' <summary>Convert List From V5.0 to V2.0</summary>
        ''' <param name="sourceList">V5.0</param>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection _
        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' The inner stages are the same as in MoveCollection below; the two methods differ
            ' only in the final V23toV20 call.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            Dim dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23)
            Return dest
        End Function

        ''' <summary>Convert List From V5.0 to V2.0</summary>
        ''' <param name="sourceList">V5.0</param>
        ''' <param name="destList">V2.0</param>
        ''' <param name="intStartIndex">Index</param>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer _
        ) As Integer

            ' The source is first converted in full to a V2.3 collection, whatever destList and
            ' intStartIndex hold; only the last stage applies the start index.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = V30toV23.UserAuth.CTrack.CreateCollection(V50toV30.UserAuth.CTrack.CreateCollection(sourceList))
            ' The Integer returned is whatever the V23toV20 MoveCollection reports, and this
            ' method adds no logic of its own; because destList is ByRef, that stage may also
            ' replace the caller's reference.
            Dim result As Integer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23, destList, intStartIndex)

            Return result

        End Function

        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV50.Device.UserAuth.CTrackInfo, _
            ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
        ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Both inner stages get Nothing as their destination. Because dest is ByVal here,
            ' reassigning it in the final stage cannot change the caller's variable, so the caller
            ' should use the return value.
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = V30toV23.UserAuth.CTrack.ConvertItem(V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23, dest)

        End Function

        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertTrackSetting( _
            ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            Dim v5 As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' The first stage is given Nothing as its destination, and the V3.0 result it returns
            ' becomes the input of the next stage.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V50toV30.UserAuth.CTrack.ConvertTrackSetting(v5, Nothing)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' v2 and v23 are both V2.3 objects: v23 stays Nothing and serves only as the
            ' destination argument, while v2 holds the converted setting that is passed on.
            v2 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(v3, v23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v2, dest)
        End Function


        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            Dim v5 As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Same three-stage chain as ConvertTrackSetting, with the caller's dest reaching only
            ' the V23toV20 call.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V50toV30.UserAuth.CTrack.ConvertTypeCounter(v5, Nothing)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            v2 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(v3, v23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v2, dest)
        End Function


        ''' <summary>Convert Item From V5.0 to V2.0</summary>
        ''' <param name="source">V5.0</param>
        ''' <param name="dest">V2.0</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            Dim v5 As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter = source
            Dim v2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters follow the identical chain, and the V5.0 value is never written to
            ' dest directly.
            Dim v3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V50toV30.UserAuth.CTrack.ConvertSizeCounter(v5, Nothing)
            Dim v23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            v2 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(v3, v23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v2, dest)
        End Function

    End Class
End Namespace
