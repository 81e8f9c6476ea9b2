' Converts V50 track data (info collections, single entries, the track setting and the type and
' size counters) to V20. Each method nests the CTrack converters of three stages, V50toV30,
' V30toV23 and V23toV20, and the innermost call runs first. The two intermediate stages receive
' Nothing as their destination, so the caller's object reaches only the final stage.
' MoveCollection differs from the rest: the earlier stages build an intermediate collection, and
' only the last stage writes into the caller's existing list. No state is kept between calls.
Option Strict On
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV20.UserAuth
    Public Class CTrack
        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection
            ' The V50 collection is turned into a V30 collection and then a V23 collection, and
            ' the V23toV20 stage creates the V20 collection that is returned.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "sourceList"></param>
        ''' <param name = "destList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The first two stages still use CreateCollection to build an intermediate V23
            ' collection. Only the V23toV20 stage receives destList and intStartIndex, and its
            ' Integer result is returned unchanged. Because destList is ByRef, the caller's
            ' variable sees any list that this final stage assigns to it.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, unlike the other single-object converters in this class. If the
            ' last stage assigns a new object to dest, the caller's variable is not updated, so
            ' the returned object is the one to use.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' The V50 setting is first converted without a destination, then converted again from
            ' V30 to V23, and only the V23toV20 stage writes into the caller's ByRef dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function


        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' Uses the CTrack counter converters at every stage. This chain is separate from
            ' CUser.ConvertTypeCounter, which goes through the CUser converters instead.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''   Convert the account data
        ''' </summary>
        ''' <param name = "source"></param>
        ''' <param name = "dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same three-stage order as the type counter: two conversions without a
            ' destination, then the V23toV20 stage fills or replaces dest.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                v4.DataConvertV71.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                v4.DataConvertV71.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
