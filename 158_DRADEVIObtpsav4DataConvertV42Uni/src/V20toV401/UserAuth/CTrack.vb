' Converts track data from V20 to V401: the collection of track entries, each entry, its settings,
' and its counters by type and by paper size. Every method forwards its arguments unchanged to the
' same-named method of the V20-to-V401 track converter in DataConvertV401 and returns that
' method's result, so all conversion rules live there. CreateCollection builds a new V401
' collection from a V20 one. MoveCollection instead places entries into an existing list from a
' start index and returns an index that can be fed into a further call.
Imports CONV2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.UserAuth
    ''' <summary>
    ''' Trackクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack

        ''' <summary>
        ''' Trackデータの新しいコレクションオブジェクトを作成する
        ''' </summary>
        ''' <returns><see cref="DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection">CTrackInfoCollection</see>オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection

            ' The V401 collection is created in one call, and there is no destination argument to
            ' reuse.
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.CreateCollection(sourceList)

            Return CreateCollection
        End Function

        ''' <summary>
        ''' コレクション要素を移動する
        ''' </summary>
        ''' <param name="sourceList">変換元のTrackデータのリスト</param>
        ''' <param name="destList">変換先のTrackデータのリスト</param>
        ''' <param name="intStartIndex">移動開始位置のインデックス番号</param>
        ''' <returns>移動し終わったあとの次のインデックス番号</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal intStartIndex As Integer) _
                                            As Integer

            ' destList is ByRef and passed through, so the list the caller holds afterwards is
            ' whichever one the converter leaves in it; intStartIndex is forwarded untouched.
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

            ' The index is returned exactly as the converter computed it, with no adjustment here.
            Return MoveCollection
        End Function

        ''' <summary>
        ''' Track情報を変換する
        ''' </summary>
        ''' <param name="source">変換元のTrack情報</param>
        ''' <param name="dest">変換先のTrack情報</param>
        ''' <returns><see cref="DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo">変換後のTrack情報</see>オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike the other methods, so a replacement made by the converter
            ' does not reach the caller's variable; use the return value instead.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertItem(source, dest)

            ' The returned object may differ from the dest that was passed in.
            Return ConvertItem
        End Function

        ''' <summary>
        ''' Trackの設定を変換する
        ''' </summary>
        ''' <param name="source">変換元のTrack設定情報</param>
        ''' <param name="dest">変換先のTrack設定情報</param>
        ''' <returns>変換後のTrack設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting

            ' Track settings pass through with the caller's ByRef dest, so a replacement made by
            ' the converter reaches the caller.
            ConvertTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)

            Return ConvertTrackSetting
        End Function

        ''' <summary>
        ''' カウンタの種類別の枚数を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter

            ' Counts by counter type go to the track converter's own ConvertTypeCounter, not to
            ' the user converter's method of the same name.
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)

            Return ConvertTypeCounter
        End Function

        ''' <summary>
        ''' カウンタの用紙サイズ別の枚数を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' Counts by paper size use the same pass-through and return the converter's result.
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)

            Return ConvertSizeCounter
        End Function
    End Class

End Namespace
