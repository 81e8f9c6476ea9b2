' Converts V2.3 tracking data under user authentication into V3.2 types: the collection of
' CTrackInfo entries, single entries, and the track setting, type counter and size counter
' parameters. Every method forwards its arguments unchanged to the method of the same name on
' V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack and returns its result, so the class
' adds no logic and no shared state. For lists, CreateCollection builds a new V3.2 collection,
' while MoveCollection fills an existing one from a start index and returns how many items were
' moved.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Namespace V23toV32.UserAuth
''' <summary>アテスト設定</summary>
''' <remarks></remarks>
Public Class CTrack
    '--<CollectionのCreate>-------------------------------------------------------------
    ''' <summary>Collectionのデータを生成</summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <returns>新しく作成したコレクション</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) _
                                                                As V3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        ' ##For V23 to V3.2##
        Dim objCollectionV32 As V3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
        ' Builds a new collection from the full V2.3 list, so nothing is written into any V3.2
        ' object the caller already holds.
        objCollectionV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack.CreateCollection(sourceList)

        Return objCollectionV32
    End Function

    ''' <summary>
    ''' Collectionのデータを移動
    ''' </summary>
    ''' <param name="sourceList">元(コピー元)のリスト</param>
    ''' <param name="destList">先(コピー先)のリスト</param>
    ''' <param name="intStartIndex">格納先コレクションの開始位置</param>
    ''' <returns>移動した数</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                         ByRef destList As V3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' ##For V23 to V3.2##
        Dim intCount As Integer
        ' The start index and the caller's destList reference are passed through untouched. The
        ' returned count comes from the delegate, not from comparing list sizes here.
        intCount = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        Return intCount
    End Function
    '------------------------------------------------------------</CollectionのCreate>--
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                                 ByVal dest As V3.DataObjectV32.Device.UserAuth.CTrackInfo) As V3.DataObjectV32.Device.UserAuth.CTrackInfo
        ' ##For V23 to V3.2##
        Dim objTrackinfoV32 As V3.DataObjectV32.Device.UserAuth.CTrackInfo
        ' dest is ByVal here, unlike in the parameter converters below. If the delegate
        ' substitutes a new object, the caller sees it only through this return value.
        objTrackinfoV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack.ConvertItem(source, dest)
        Return objTrackinfoV32
    End Function
    '------------------------------------------------------------------</ConvertItem>--
    '--<Paramter Converter>------------------------------------------------------------
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        ' ##For V23 to V3.2##
        Dim objCollectionV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        ' Track setting parameters: the caller's dest reference goes to the delegate, and its
        ' result is returned unchanged.
        objCollectionV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        Return objCollectionV32
    End Function

    ''' <summary>
    ''' Has the same name and parameter shape as ConvertTypeCounter in V23toV32.UserAuth.CUser, but
    ''' forwards to the CTrack delegate instead.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' ##For V23 to V3.2##
        Dim objCollectionV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' Type counter conversion, with dest passed on by reference exactly as the delegate
        ' receives it.
        objCollectionV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        Return objCollectionV32
    End Function

    ''' <summary>
    ''' Has the same name and parameter shape as ConvertSizeCounter in V23toV32.UserAuth.CUser, but
    ''' forwards to the CTrack delegate.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
                                                                As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' ##For V23 to V3.2##
        Dim objCollectionV32 As V3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' The converted size counter is whatever the delegate returns for this source and dest.
        objCollectionV32 = V3.DataConvertV32.UnityToUnity.V23toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        Return objCollectionV32
    End Function
End Class
End Namespace
