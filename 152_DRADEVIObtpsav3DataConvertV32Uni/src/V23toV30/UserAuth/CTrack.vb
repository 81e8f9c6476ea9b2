' Converts V2.3 counter-management (track) data to V3.0 by passing each call, with its arguments
' unchanged, to the CTrack converter under DataConvertV30.UnityToUnity.V23toV30.UserAuth and
' returning its result. CreateCollection and MoveCollection work on whole CTrackInfo collections,
' and ConvertItem works on one entry. The other methods handle the nested track-setting,
' type-counter and size-counter parameters. No state is kept between calls, so they can be made in
' any order. Unqualified V3 type names resolve to the V3.0 UserAuth and UserAuth.Parameter
' namespaces imported here.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V23toV30.UserAuth
''' <summary>
''' クラス名：CTrack
''' 機能　　：認証強化設定の
''' 　　　　　「Counter Management」クラス
''' 作成年月：2009.8
''' </summary>
    Public Class CTrack


        ''' <summary>
        ''' 機能　　：CTrackInfoのリスト作成処理
        ''' 参数　　：
        '''   ［In］List(Of CTrackInfo)：CTrackInfoリスト
        ''' </summary>
        ''' <remarks>CTrackInfoリストを取得する</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Dim _ConvTrack As CTrackInfoCollection
            ' The whole V2.3 collection goes to the V3.0 converter in one call, and the local only
            ' holds the V3.0 collection it returns.
            _ConvTrack = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return _ConvTrack
        End Function


        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so if the delegated method assigns a new collection through a
            ' ByRef parameter of its own, the caller receives it. The returned integer is passed
            ' back untouched.
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' 機能：「Counter Management」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 CTrackInfo
        '''   ［In、Out］dest：V3 CTrackInfo
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
             ' dest is taken ByVal here, so a replacement object assigned inside the delegated
             ' call cannot reach the caller's variable. Callers should rely on the returned
             ' object.
             Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' 機能：「CTrackSetting」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 TrackSetting
        '''   ［In、Out］dest：V3.0 TrackSetting
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function
        ''' <summary>
        ''' 機能：「TypeCounter」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 TypeCounter
        '''   ［In/out］dest：V3.0 TypeCounter
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function
        ''' <summary>
        ''' 機能：「SizeCounter」クラスを設定する
        ''' 引数：
        '''   ［In］source：V2 SizeCounter
        '''   ［In/out］dest：V3.0 SizeCounter
        ''' 返り値：無し
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
