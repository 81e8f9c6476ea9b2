' Converts V7.1 user-authentication track data to V2.0 by passing each object through three
' converters in turn: V71toV30, then V30toV23, then the V23toV20 converter in
' DataConvertV23.UnityToUnity. No field is mapped here. Each method only chains the three stages
' and returns what the last stage returns. The two middle stages always get Nothing as their
' destination, so only the final stage sees the caller's destination object or list. The class has
' no fields, so its methods share no state and can be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device

Namespace V71toV20.UserAuth
    Public Class CTrack

#Region "コレクション"

        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション(V7.1)</param>
        ''' <returns>変換先コレクション(V2.0)</returns>
        Public Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection) _
                As DataObject.Device.UserAuth.CTrackInfoCollection

            Dim oList As DataObject.Device.UserAuth.CTrackInfoCollection = Nothing

            ' The innermost call runs first. The V7.1 list becomes a V3.0 list, then a V2.3 list,
            ' and the V2.3 list becomes the returned V2.0 collection. This method does no null
            ' check on sourceList, so that case is handled wherever the V71toV30 stage handles it.
            oList = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection( _
                            V30toV23.UserAuth.CTrack.CreateCollection(V71toV30.UserAuth.CTrack.CreateCollection(sourceList)))

            Return oList
        End Function

        ''' <summary>
        ''' コレクションブロック移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション(V7.1)</param>
        ''' <returns>移動要素数</returns>
        Public Shared Function MoveCollection( _
                ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' The value -1 is only a starting value. It is always overwritten by the count that
            ' the V23toV20 block move returns.
            Dim intMoveCount As Integer = -1

            ' The whole sourceList is converted through V3.0 and V2.3 before intStartIndex is
            ' used, so even elements outside the moved block go through both conversions. Only the
            ' last stage receives intStartIndex and the caller's destList variable.
            intMoveCount = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                            V30toV23.UserAuth.CTrack.CreateCollection(V71toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
                            destList, intStartIndex)

            Return intMoveCount
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertItem( _
                ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, _
                ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo

            Dim oItem As DataObject.Device.UserAuth.CTrackInfo = Nothing

            ' Here dest is passed ByVal, unlike in the parameter methods below. It reaches only
            ' the V23toV20 stage, while the V71toV30 and V30toV23 stages are called with Nothing
            ' as their destination.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
                            V30toV23.UserAuth.CTrack.ConvertItem(V71toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

            Return oItem
        End Function

#End Region

#Region "項目"

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim oItem As DataObject.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The track-setting parameter uses the same three-stage chain as ConvertItem. Only the
            ' outermost V23toV20 call receives the caller's ByRef dest.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                            V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
                                V71toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

            Return oItem
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim oItem As DataObject.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Type counters take the same path. Every field mapping for them happens inside the
            ' three stage classes, not here.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                            V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
                                V71toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

            Return oItem
        End Function

        ''' <summary>
        ''' 項目変換
        ''' </summary>
        ''' <param name="source">変換元項目(V7.1)</param>
        ''' <param name="dest">変換先項目(V2.0)</param>
        ''' <returns>変換先項目(V2.0)</returns>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim oItem As DataObject.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Size counters are chained in the same order, V7.1 to V3.0 to V2.3 to V2.0, and the
            ' last stage decides what is returned.
            oItem = DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                            V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
                                V71toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

            Return oItem
        End Function


#End Region

    End Class

End Namespace
