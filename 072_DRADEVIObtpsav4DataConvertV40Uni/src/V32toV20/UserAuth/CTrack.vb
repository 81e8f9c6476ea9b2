' Converts V32 department-tracking data into the V20 format: track collections, single track
' records, track settings, and paper-type and paper-size counters. Every method is a pipeline. The
' V32 value goes to the V32toV30 converter, that result goes to V30toV23, and that result goes to
' V23toV20, whose return value is passed straight back. Where a stage takes a destination, the two
' intermediate stages are given Nothing, so only the final V20 step sees the caller's dest or
' destList. The class keeps no state, so its methods can be called in any order.
Imports DataObject = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports V23toV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20

Namespace V32toV20.UserAuth
    ''' <summary>
    ''' 一人分のユーザー情報をSC3020の変換元データの集合クラスの形式のデータに変換する
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' 変換元データをSC3020の変換先データの集合クラスに変換する
        ''' </summary>
        ''' <param name="sourceList">変換元(DataObjectV32)</param>
        ''' <returns>変換先(DataObject)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
        ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection _
        ) As DataObject.Device.UserAuth.CTrackInfoCollection

            ' No existing V20 collection is involved; the result is whatever the V23→V20
            ' CreateCollection builds from the V23 collection it is given.
            Return V23toV20.UserAuth.CTrack.CreateCollection( _
            V30toV23.UserAuth.CTrack.CreateCollection( _
            V32toV30.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function


        ''' <summary>
        ''' 指定位置から指定数のオブジェクトをコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元Object</param>
        ''' <param name="destList">変換先Object</param>
        ''' <param name="intStartIndex">[IN]設定する位置</param>
        ''' <returns>セットしたオブジェクト数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer _
                        ) As Integer

            ' The entire source collection is converted to V23 before anything is written into
            ' destList. Both the placement starting at intStartIndex and the returned count are
            ' decided by the V23→V20 MoveCollection.
            Return V23toV20.UserAuth.CTrack.MoveCollection( _
            V30toV23.UserAuth.CTrack.CreateCollection( _
            V32toV30.UserAuth.CTrack.CreateCollection(sourceList)), _
            destList, _
            intStartIndex)

        End Function

        ''' <summary>
        ''' 変換の処理を行う
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
        ByVal source As DataObjectV32.Device.UserAuth.CTrackInfo, _
        ByVal dest As DataObject.Device.UserAuth.CTrackInfo _
        ) As DataObject.Device.UserAuth.CTrackInfo

            ' dest is taken ByVal here, so if the final step replaces it, the caller's variable is
            ' unchanged; the result is carried only by the return value.
            Return V23toV20.UserAuth.CTrack.ConvertItem( _
            V30toV23.UserAuth.CTrack.ConvertItem( _
            V32toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 部門管理情報の保持クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting _
        ) As DataObject.Device.UserAuth.Parameter.CTrackSetting

            ' dest is passed through to the V23→V20 step. The earlier stages each start from
            ' Nothing, and only their return values are carried forward.
            Return V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
            V30toV23.UserAuth.CTrack.ConvertTrackSetting( _
            V32toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 用紙分類別カウンターの保持クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元(DataObjectV32)</param>
        ''' <param name="dest">変換先(DataObject)</param>
        ''' <returns>変換先(DataObject)</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter _
        ) As DataObject.Device.UserAuth.Parameter.CTypeCounter

            ' Paper-type counters follow the same three-stage order, V32→V30→V23→V20, with Nothing
            ' as the destination for the first two stages.
            Return V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
            V30toV23.UserAuth.CTrack.ConvertTypeCounter( _
            V32toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' 用紙サイズ別カウンターの保持クラスの変換処理を行う
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
        ByVal source As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter _
        ) As DataObject.Device.UserAuth.Parameter.CSizeCounter

            ' Paper-size counters use the identical chain; callers should use the returned object,
            ' since it is the only result the method gives back.
            Return V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
            V30toV23.UserAuth.CTrack.ConvertSizeCounter( _
            V32toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)

        End Function

    End Class
End Namespace
