' Converts track data from the 2020 model to the 5.3 model: whole collections, single track
' entries, track settings and the per-type and per-size counters. Every method passes its input
' through the 2020→2.3 converter, then the 2.3→3.0 converter, and hands the result to the matching
' 3.0→5.3 converter. The class keeps no state, so each call stands alone. The intermediate
' versions exist only as temporary objects inside one expression. A caller-supplied destination,
' or a destination list and start index, is given only to the last stage.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports V20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports V23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Namespace V20toV53.UserAuth
    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     トラックデータを変換するクラス </summary>
    ''' <remarks>
    ''' </remarks>
    '''--------------------------------------------------------------------------------
    Public Class CTrack
        '''*******************************************************************************
        ''' <summary>
        '''     トラックデータのコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="sourceList">変換元コレクションクラス </param>
        ''' <returns>               変換後のコレクションクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' Builds a fresh 5.3 collection. Each earlier stage creates a new collection from the
            ' previous one, and the 3.0→5.3 stage turns the 3.0 collection into the returned
            ' result.
            Return V30toV53.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     トラックデータのコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="sourceList">変換元コレクションクラス </param>
        ''' <param name="destList">destList  変換先クラス </param>
        ''' <param name="intStartIndex">intStartIndex 開始インデックス </param>
        ''' <returns>               変換後のコレクションクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, _
                                                        ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) As Integer
            ' Only the last stage moves entries into the caller's destList. The two earlier stages
            ' still use CreateCollection to build temporary 2.3 and 3.0 collections. intStartIndex
            ' is forwarded unchanged to that last stage. The Integer returned is whatever the
            ' 3.0→5.3 MoveCollection returns.
            Return V30toV53.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     トラックデータのコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo) As DataObjectV53.Device.UserAuth.CTrackInfo
            ' dest is taken ByVal, so this method cannot replace the caller's variable; use the
            ' return value. The intermediate stages get Nothing as their destination.
            Return V30toV53.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     トラック設定のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            ' Converts the track settings through the 2.3 and 3.0 shapes. Nothing is passed as the
            ' destination for both intermediate stages. The caller's dest reaches only the 3.0→5.3
            ' stage.
            Return V30toV53.UserAuth.CTrack.ConvertTrackSetting(V23toV30.UserAuth.CTrack.ConvertTrackSetting(V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     タイプ別カウンタ数の数のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Runs the per-type counters through the same three-step chain. Only the final stage
            ' sees the caller's dest.
            Return V30toV53.UserAuth.CTrack.ConvertTypeCounter(V23toV30.UserAuth.CTrack.ConvertTypeCounter(V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        '''*******************************************************************************
        ''' <summary>
        '''     サイズ別カウンタ数の数のコンバート（Unity2020 → Unity5.3）メソッド </summary>
        ''' <param name="source">         変換元クラス </param>
        ''' <param name="dest">         変換先クラス </param>
        ''' <returns>               変換後のクラス </returns>
        ''' <remarks>
        ''' </remarks>
        '''*******************************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' Runs the per-size counters through the same chain. The caller's dest goes only to
            ' the 3.0→5.3 stage.
            Return V30toV53.UserAuth.CTrack.ConvertSizeCounter(V23toV30.UserAuth.CTrack.ConvertSizeCounter(V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
