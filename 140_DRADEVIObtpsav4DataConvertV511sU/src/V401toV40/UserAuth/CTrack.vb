' Converts usage-tracking data for user authentication from V401 to V40 objects, covering whole
' collections, collections filled from a start index, single entries and their setting and counter
' parameters. Every method forwards to the same-named method of
' DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack and returns its result unchanged. No
' state is shared between calls, so they may be made in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter

Namespace V401toV40.UserAuth
''' <summary>
''' Class Name : CTrack
''' Class Outline : CTrack情報変換クラス
''' Create Date : 20100330
''' Update Date : 
''' </summary>
Public Class CTrack

#Region "CTrackInfo Collection"
    ''' <summary>
    ''' TrackInfoCollectionを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換されたTrackInfoCollection</returns>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection) _
                                              As DataObjectV40.Device.UserAuth.CTrackInfoCollection

        ' Returns a V40 collection for the whole source. Unlike MoveCollection, it takes no
        ' destination and no start index.
        CreateCollection = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' ユーザ情報配列の情報を開始インデックから変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換先</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>変換した数</returns>
    ''' <remarks>
    ''' ユーザー情報が取得できる数分だけ変換する。
    ''' 変換数は製品によって上限が異なり、上限を超えるデータを渡しても、
    ''' 上限分のデータしか戻らないので注意する。
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As DataObjectV40.Device.UserAuth.CTrackInfoCollection, _
                                        ByVal intStartIndex As Integer) _
                                     As Integer
        ' destList is forwarded by reference and intStartIndex is passed through unchanged. If
        ' entries are taken in order, the returned count added to intStartIndex gives the first
        ' source index not yet converted; for example, starting at 10 with 40 returned leaves
        ' index 50 next.
        MoveCollection = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

#End Region

#Region "CTrackInfo Item"
    ''' <summary>
    ''' CTrackInfoの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As DataObjectV40.Device.UserAuth.CTrackInfo) _
                                    As DataObjectV40.Device.UserAuth.CTrackInfo

        ' dest is taken ByVal here, unlike the ByRef dest of the other item converters in this
        ' class, so this call cannot rebind the caller's variable. Use the returned value as the
        ' converted entry.
        ConvertItem = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack.ConvertItem(source, dest)

    End Function
#End Region

#Region "TrackSetting Item"
    ''' <summary>
    ''' TrackSettingの情報を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) _
                        As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting

        ' Although only source is documented, dest is also taken by reference and forwarded to the
        ' delegate together with source.
        ConvertTrackSetting = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function
#End Region

#Region "TypeCounter Item"
    ''' <summary>
    ''' 用紙カウンタ情報を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        ' The type counter and the size counter below share one summary text but use different
        ' parameter types, and each is forwarded to its own delegate method.
        ConvertTypeCounter = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function
#End Region

#Region "SizeCounter Item"
    ''' <summary>
    ''' 用紙カウンタ情報を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換先</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters go to the delegate's ConvertSizeCounter with source and dest as given, and
        ' its result is returned.
        ConvertSizeCounter = DataConvertV401.UnityToUnity.V401toV40.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function
#End Region

End Class
End Namespace
