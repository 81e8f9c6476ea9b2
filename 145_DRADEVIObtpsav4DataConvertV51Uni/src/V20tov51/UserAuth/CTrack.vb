' Converts track information collections, single track entries, track settings, and type and size
' counters from the v2.0 data objects to v5.1 ones. Every method sends its input through the v2.0
' to v2.3, v2.3 to v3.0 and v3.0 to v5.1 converters of the same name, in that order, and returns
' what the last stage gives back. The collection and item methods nest the three calls in one
' expression. The setting and counter methods keep each intermediate result in a local and give
' each inner stage a working variable that starts as Nothing. The class has no fields, so calls
' share no state.
Namespace V20tov51.UserAuth
Public Class CTrack

#Region "Convert Collection"

    ''' <summary>
    ''' トラック情報コレクションのコピーを作成する
    ''' </summary>
    ''' <param name="sourceList">トラック情報コレクション</param>
    ''' <returns>コピーされたトラック情報コレクション</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV51.Device.UserAuth.CTrackInfoCollection
        ' Only the list travels through the stages: each CreateCollection takes the collection
        ' returned by the previous stage, and the v5.1 one is the result.
        Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.CreateCollection( _
                         v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                   v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>
    ''' トラック情報コレクションをコピーする
    ''' </summary>
    ''' <param name="sourceList">元のトラック情報コレクション</param>
    ''' <param name="destList">変換されたトラック情報コレクション</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換されたトラック情報の数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV51.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' The source is brought up to v3.0 with CreateCollection, and only the final stage calls
        ' MoveCollection. destList and intStartIndex are therefore seen by the v5.1 stage alone,
        ' and its Integer result is returned as is.
        Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.MoveCollection( _
        v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
        v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), _
        destList, intStartIndex)


    End Function

    ''' <summary>
    ''' コレクションの要素を取得する
    ''' </summary>
    ''' <param name="source">元の要素</param>
    ''' <param name="dest">変換先の要素</param>
    ''' <returns>変換された要素</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                      ByVal dest As v4.DataObjectV51.Device.UserAuth.CTrackInfo) _
                                     As DataObjectV51.Device.UserAuth.CTrackInfo

        ' dest is taken ByVal here, unlike in the other methods. If the v5.1 stage assigns a new
        ' object to its dest parameter, the caller's variable does not change, and only the return
        ' value carries that object.
        Return v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

#End Region

#Region "Convert"

    ''' <summary>
    ''' トラック情報設定情報に対する、データの変換を行います。
    ''' </summary>
    ''' <param name="source">トラック情報設定情報</param>
    ''' <param name="dest">作業用トラック情報設定情報</param>
    ''' <returns>変換されたトラック情報設定情報</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTrackSetting

        ' recvV23 serves only as the working argument of the v2.3 stage. retV23, the stage's
        ' return, is what moves on to v3.0.
        Dim recvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim retV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, recvV23)

        ' Same pattern one stage later: retV30 is the input to the v5.1 stage.
        Dim recvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim retV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(retV23, recvV30)

        ' The caller's dest is first used here, and the return of the v5.1 stage is the method's
        ' result.
        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertTrackSetting(retV30, dest)

    End Function

    ''' <summary>
    ''' 種別カウンターに対する、データの変換を行います。
    ''' </summary>
    ''' <param name="source">種別カウンター</param>
    ''' <param name="dest">作業用種別カウンター</param>
    ''' <returns>変換された種別カウンター</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

        ' Type counters follow the same three stages as ConvertTrackSetting, with a fresh working
        ' variable set to Nothing for each inner stage.
        Dim recvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim retV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, recvV23)

        Dim recvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim retV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(retV23, recvV30)

        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertTypeCounter(retV30, dest)

    End Function

    ''' <summary>
    ''' サイズカウンターに対する、データの変換を行います。
    ''' </summary>
    ''' <param name="source">サイズカウンター</param>
    ''' <param name="dest">作業用サイズカウンター</param>
    ''' <returns>変換されたサイズカウンター</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters take the same path, and dest again reaches only the v5.1 stage on the
        ' final line.
        Dim recvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim retV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, recvV23)

        Dim recvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim retV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(retV23, recvV30)

        Return DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30tov51.UserAuth.CTrack.ConvertSizeCounter(retV30, dest)

    End Function

#End Region

End Class
End Namespace
