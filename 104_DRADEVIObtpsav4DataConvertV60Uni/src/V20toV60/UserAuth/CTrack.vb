' Converts track information collections, track settings, and the type and size counters from V20
' to V60. Each method nests the V20 to V23, V23 to V30 and V30 to V60 converters, so the innermost
' runs first and its result feeds the next. The V60 stage's return value is passed back unchanged.
' Intermediate stages get Nothing as their destination, so caller-supplied destinations reach only
' the last stage. MoveCollection combines the two forms: it builds a V30 collection with
' CreateCollection, then hands it to the V60 MoveCollection along with the caller's list.
Imports TO_V60 = DRADEVIO.bt.psa.v4
Imports TO_V20 = DRADEVIO.bt.psa.v2
Imports TO_V23 = DRADEVIO.bt.psa.v2
Imports TO_V30 = DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V20toV60.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' コレクション(V20)をコレクション(V31)に移し変える
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As TO_V20.DataObject.Device.UserAuth.CTrackInfoCollection) As TO_V60.DataObjectV60.Device.UserAuth.CTrackInfoCollection
            ' Each stage creates a new collection from the previous one. No destination is
            ' involved, so the V60 collection returned is the only output.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.CreateCollection( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
            sourceList)))
        End Function

        ''' <summary>
        ''' コレクション(V20)をコレクション(V31)に移し変える
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As TO_V20.DataObject.Device.UserAuth.CTrackInfoCollection, _
            ByRef destList As TO_V60.DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
            ByVal intStartIndex As Integer) As Integer
            ' The first two hops use CreateCollection, not MoveCollection, so the whole source
            ' becomes a V30 collection before destList and intStartIndex are handed to the V60
            ' MoveCollection. The Integer that call returns is passed back as is.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.MoveCollection( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
            sourceList)), destList, intStartIndex)
        End Function


        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As TO_V20.DataObject.Device.UserAuth.CTrackInfo, _
        ByVal dest As TO_V60.DataObjectV60.Device.UserAuth.CTrackInfo) As TO_V60.DataObjectV60.Device.UserAuth.CTrackInfo
            ' Unlike the other single-item converters here, dest is taken ByVal. Even if the V30
            ' to V60 ConvertItem reassigns its destination, the caller's variable is unaffected,
            ' so callers must use the return value.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertItem( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem( _
            source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CTrackSetting
            ' The ByRef dest is forwarded straight to the final stage, so a reassignment made
            ' there through a ByRef parameter reaches the caller. The counter converters below
            ' follow the same rule.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertTrackSetting( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting( _
            source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertTypeCounter( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter( _
            source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        '''     A20 -> A31に変換する
        ''' </summary>
        ''' <param name="source">変換するオブジェクト</param>
        ''' <param name="dest">返還されるオブジェクト</param>
        ''' <remarks>
        '''
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As TO_V20.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
         ByRef dest As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As TO_V60.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            ' This uses the same chain and dest handling as ConvertTypeCounter, applied to the
            ' size counter.
            Return TO_V60.DataConvertV60.UnityToUnity.V30toV60.UserAuth.CTrack.ConvertSizeCounter( _
            TO_V30.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
            TO_V23.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter( _
            source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
