' Converts v2.3 track data of several shapes, from whole collections down to single counters, to
' v3.2. Every method first runs the V23toV30 track converter and then feeds its output to the
' V30toV32 track converter. A change in either stage therefore affects every conversion here.
' Intermediate v3.0 objects are created per call and never kept, so calls are independent of one
' another.
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3_V32 = DRADEVIO.bt.psa.v3.DataObjectV32
Imports DataObjectV3_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Namespace V23toV32.UserAuth

    ''' <summary>
    ''' User - Track に関するコンバートを行います。 ( Ver.2 --> Ver.32 )
    ''' </summary>
    ''' <remarks>
    ''' v2.3 --> v3.30 コンバーターを利用し、コンバートを行っています。
    ''' </remarks>
    Public Class CTrack

        ''' <summary>
        ''' コレクションを生成します。
        ''' </summary>
        ''' <param name="sourceList">ソースオブジェクト</param>
        ''' <returns>デスティネーションオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV2_V23.Device.UserAuth.CTrackInfoCollection) As DataObjectV3_V32.Device.UserAuth.CTrackInfoCollection

            ' Makes two full passes. The whole v2.3 collection becomes a v3.0 collection, which is
            ' then converted into the v3.2 collection that is returned. The v3.0 collection is
            ' discarded afterwards.
            Return V30toV32.UserAuth.CTrack.CreateCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' CTrackInfoCollectionにデータをコピーする。(コンバート付き)
        ''' </summary>
        ''' <param name="sourceList">ソースコレクション</param>
        ''' <param name="destList">デスティネーションコレクション</param>
        ''' <param name="intStartIndex">コピー元コレクションの開始インデックス</param>
        ''' <returns>デスティネーションコレクションに追加された件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV2_V23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV3_V32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' コピー処理(コンバートしながら)
            Return CType(V30toV32.UserAuth.CTrack.MoveCollection(V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex), Integer)

        End Function


        ''' <summary>
        ''' Track情報の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2_V23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV3_V32.Device.UserAuth.CTrackInfo) As DataObjectV3_V32.Device.UserAuth.CTrackInfo

            ' Unlike the other converters here, dest is ByVal. If the v3.0-to-v3.2 step replaces
            ' the object, the caller's variable does not see the change, so callers must use the
            ' returned object. The first step gets Nothing as its destination.
            Return V30toV32.UserAuth.CTrack.ConvertItem(V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Track設定情報の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV3_V32.Device.UserAuth.Parameter.CTrackSetting
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CTrackSetting = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CTrackSetting
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CTrackSetting
            ' Nothing destination for the first step, so it has no earlier v3.0 settings object to
            ' write into.
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' Step one turns the v2.3 settings into an intermediate v3.0 settings object.
            tempListV30 = V23toV30.UserAuth.CTrack.ConvertTrackSetting(sourceV23, initListV30)

            ' Step two receives the caller's dest. The v3.0-to-v3.2 converter therefore decides
            ' whether that object is filled or a different one is returned.
            destV32 = V30toV32.UserAuth.CTrack.ConvertTrackSetting(tempListV30, dest)

            ' The final v3.2 settings. The v3.0 object does not outlive this call.
            Return destV32
        End Function

        ''' <summary>
        ''' カウンタ(タイプ)の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV3_V32.Device.UserAuth.Parameter.CTypeCounter
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CTypeCounter = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CTypeCounter
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CTypeCounter
            ' The same Nothing-destination start as the other two-step conversions in this class.
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            ' Type counters go through the track converters' ConvertTypeCounter. The user
            ' converters have their own methods of the same name, which are not used here.
            tempListV30 = V23toV30.UserAuth.CTrack.ConvertTypeCounter(sourceV23, initListV30)

            ' The caller's v3.2 counter is passed on only at this second stage.
            destV32 = V30toV32.UserAuth.CTrack.ConvertTypeCounter(tempListV30, dest)

            Return destV32
        End Function

        ''' <summary>
        ''' カウンタ(部数)の変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV2_V23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV3_V32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV3_V32.Device.UserAuth.Parameter.CSizeCounter
            Dim sourceV23 As DataObjectV2_V23.Device.UserAuth.Parameter.CSizeCounter = source

            Dim destV32 As DataObjectV3_V32.Device.UserAuth.Parameter.CSizeCounter
            Dim tempListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CSizeCounter
            Dim initListV30 As DataObjectV3_V30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            ' Size counters use the same chain: v2.3 to v3.0 with a Nothing destination, then into
            ' the caller's v3.2 dest.
            tempListV30 = V23toV30.UserAuth.CTrack.ConvertSizeCounter(sourceV23, initListV30)

            destV32 = V30toV32.UserAuth.CTrack.ConvertSizeCounter(tempListV30, dest)

            ' Returns the v3.2 counter from the second stage, which callers should use in place of
            ' dest.
            Return destV32
        End Function


    End Class

End Namespace
