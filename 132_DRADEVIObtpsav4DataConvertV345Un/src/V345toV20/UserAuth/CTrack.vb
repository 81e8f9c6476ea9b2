' Converts V345 track information to V20 form: track collections, single track entries, track
' settings, and per-type and per-paper-size counters. Each method is a three-stage chain in which
' the V345toV30 converter runs first, its result goes to V30toV23, and that result goes to
' V23toV20, whose output is returned. The intermediate stages are given Nothing as their target,
' so a destination supplied by the caller reaches only the final V23toV20 step. No state is kept
' between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV20.UserAuth
    Public Class CTrack

#Region " CreateCollection - Static - Public "


        ''' <summary>
        ''' トラック情報コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">[Desc]Device.TrackInfoのコレクション[/Desc]</param>
        ''' <returns>[Desc]DataObject.TrackInfoのコレクション[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection


            ' Builds a new V20 collection from sourceList; no destination is involved at any of
            ' the three stages.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V345toV30.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

#End Region

#Region " MoveCollection - Static - Public "

        ''' <summary>
        ''' 変換元のコレクションのデータを1件毎に変更先のコレクションへ格納する
        ''' </summary>
        ''' <param name="sourceList">[Desc]変換元TrackInfoクラスのコレクション[/Desc]</param>
        ''' <param name="destList">[Desc]変換先TrackInfoクラスのコレクション[/Desc]</param>
        ''' <param name="intStartIndex">[Desc]格納を開始するコレクション内キー番号[/Desc]</param>
        ''' <returns>格納件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            ' Only the last stage moves entries. The first two stages build intermediate V30 and
            ' V23 collections with CreateCollection, and then V23toV20's MoveCollection stores the
            ' V23 items into destList starting at intStartIndex. The count that call returns is
            ' passed back unchanged, and the ByRef destList is forwarded directly to it.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(UnityToUnity.V345toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

#End Region

#Region " ConvertTrackInfo - Static - Public "
        ''' <summary>
        ''' トラック情報クラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元トラック情報クラス[/Desc]</param>
        ''' <param name="dest">[Desc]変換先トラック情報クラス[/Desc]</param>
        ''' <returns>[Desc]変換されたトラック情報クラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CTrackInfo, _
                                             ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo


            ' dest is ByVal here, unlike the other single-object converters in this class. If the
            ' final stage replaces it, the caller's variable still refers to the old object, so
            ' the returned value is the result to use.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(UnityToUnity.V345toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

#End Region

#Region " ConvertTrackSetting - Static - Public "

        ''' <summary>
        ''' トラック情報設定クラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元トラック情報設定クラス[/Desc]</param>
        ''' <returns>[Desc]変換されたトラック情報設定クラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' The V30 and V23 intermediates are built with no target; only the V23toV20 step
            ' receives dest, and its return value is the converted setting.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(UnityToUnity.V345toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

#End Region

#Region " ConvertTypeCounter - Static - Public "

        ''' <summary>
        ''' タイプ別カウンタークラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元タイプ別カウンタークラス[/Desc]</param>
        ''' <returns>[Desc]変換されたタイプ別カウンタークラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Per-type counters go through the same three stages; the source object is read only
            ' by the first, V345toV30, stage.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(UnityToUnity.V345toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

#End Region

#Region " ConvertSizeCounter - Static - Public "

        ''' <summary>
        ''' 用紙サイズ別カウンタークラスのコンバート
        ''' </summary>
        ''' <param name="source">[Desc]変換元用紙サイズ別カウンタークラス[/Desc]</param>
        ''' <returns>[Desc]変換された用紙サイズ別カウンタークラス[/Desc]</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Per-paper-size counters use the same chain, and the result is whatever V23toV20
            ' returns, so callers should take the return value rather than rely on dest alone.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(UnityToUnity.V345toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

#End Region

    End Class
End Namespace
