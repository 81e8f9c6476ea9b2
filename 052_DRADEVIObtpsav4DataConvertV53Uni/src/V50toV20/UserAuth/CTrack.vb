' Converts V5.0 track data into V2.0 form: track entries, their collections, track settings, and
' the type and size counters. Each method runs the same three-stage chain of same-named
' converters, V5.0 to V3.0, then V3.0 to V2.3, then V2.3 to V2.0, and returns what the last stage
' returns. Every intermediate call that takes a destination is given Nothing, so the caller's dest
' or destList is only handed to the final stage. No state is kept between calls, so the methods
' can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports DatObj = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DatObjP = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DatObjV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DatObjV23P = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Namespace V50toV20.UserAuth
Public Class CTrack

#Region "<< Declare >>"
#Region "From V5.0"

    ''' <summary>
    ''' コレクションの作成処理
    ''' </summary>
    ''' <param name="sourceList">トラック情報リストオブジェクト</param>
    ''' <returns>変換後のリストオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DatObj.CTrackInfoCollection
        ' The inner call builds a V3.0 collection from sourceList, which is then turned into a
        ' V2.3 collection; neither intermediate collection is kept after the call.
        Dim V23 As DatObjV23.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                                                    DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))

        ' Unlike MoveCollection, no destination collection is supplied, so the last stage alone
        ' decides the returned V2.0 collection.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V23)
    End Function

    ''' <summary>
    ''' X件分変換処理
    ''' </summary>
    ''' <param name="sourceList">変換元 CTrackInfoCollection</param>
    ''' <param name="destList">変換先 ref CTrackInfoCollection</param>
    ''' <param name="intStartIndex">テーブル挿入位置</param>
    ''' <returns>処理済みデータ件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
        ' The whole sourceList goes through the first two stages on every call; only the final
        ' stage sees intStartIndex.
        Dim V23 As DatObjV23.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(
                                                    DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CTrack.CreateCollection(sourceList))

        ' intStartIndex is passed on unchanged and is used by the final stage against the V2.3
        ' collection built above, not against sourceList itself. The returned count and any change
        ' to destList both come from the V2.3 to V2.0 MoveCollection.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V23, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' V2.0変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先(戻り)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DatObj.CTrackInfo) As DatObj.CTrackInfo
        ' The V3.0 item goes straight into the V3.0 to V2.3 converter without being stored.
        Dim V23 As DatObjV23.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(
                                          DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

        ' dest is taken ByVal, so this method cannot rebind the caller's variable, and callers
        ' should use the returned object.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V23, dest)
    End Function

    ''' <summary>
    ''' トラック設定 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As CTrackSetting, _
                                               ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
        ' Both intermediate stages receive Nothing for their destination, so the V3.0 and V2.3
        ' setting objects live only inside this call.
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(
                                                                                                    DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        ' Unlike in ConvertItem, dest is ByRef here, and it is passed to the final stage as given.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(V23, dest)
    End Function

    ''' <summary>
    ''' 種類別カウンタ 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
        ' Type counters follow the same chain through the track converters, separate from the user
        ' converters' counter methods of the same name.
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(
                                                                                                  DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        ' The final stage's V2.0 counter is returned, and dest is handed to that stage only.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(V23, dest)
    End Function

    ''' <summary>
    ''' サイズ別カウンタ 変換処理
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
        ' Size counters take the same route as type counters, with Nothing going to each
        ' intermediate stage.
        Dim V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(
                                                                                                   DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V50toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        ' The V2.0 size counter from the last stage is returned to the caller.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(V23, dest)
    End Function

#End Region
#End Region

End Class
End Namespace
