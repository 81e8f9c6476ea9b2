' Converts track records and their counter and setting parameters from the v2 data objects to the
' V32 data objects. Every conversion passes through the V23 and V30 models on the way, with one
' converter call per version step. The collection methods come in two forms. CreateCollection
' returns a new V32 collection. MoveCollection fills a caller-supplied V32 collection from a start
' index and returns the count reported by the final step. The item and parameter methods
' (ConvertItem, ConvertTrackSetting, ConvertTypeCounter, ConvertSizeCounter) follow one pattern:
' intermediate steps get Nothing as destination, and only the V30-to-V32 call receives the
' caller's dest. Nothing is stored between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV32.UserAuth
''' <summary>
''' CTrackを制御する関数群定義クラス
''' </summary>
''' <remarks>
''' <para>Update History</para>
''' Version Date       UpdateContents
''' 3.2.0   2012/04/01 新規作成
''' </remarks>
Public Class CTrack

    ''' <summary>
    ''' CTrackCollection生成
    ''' </summary>
    ''' <param name="sourceList">コピー元変換前CTrackInfoCollectionデータ</param>
    ''' <returns>コピー先変換後CTrackInfoCollectionデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function CreateCollection(sourceList As DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV32.Device.UserAuth.CTrackInfoCollection
        ' The three locals carry the V23, V30 and V32 forms of the whole collection. Each one
        ' exists only to feed the next CreateCollection call, so the whole source list is
        ' materialised once per version.
        Dim destListV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
        Dim destListV32 As DataObjectV32.Device.UserAuth.CTrackInfoCollection = Nothing
        Dim destListV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing

        ' CTrackInfoCollection(2.0)->CTrackInfoCollection(2.3)->CTrackInfoCollection(3.0)→CTrackInfoCollection(3.2)
        destListV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        ' This step takes the V23 collection built just above. The first step is served by
        ' DataConvertV23, while this step and the next come from DataConvertV34.
        destListV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(destListV23)
        destListV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(destListV30)

        ' The caller receives the collection built by the V30-to-V32 step unchanged.
        Return destListV32

    End Function

    ''' <summary>
    ''' CTrackInfoCollectionの変換を行う
    ''' </summary>
    ''' <param name="sourceList">コピー元CTrackInfoCollectionデータ</param>
    ''' <param name="destList">コピー先CTrackInfoCollectionデータ</param>
    ''' <returns>コピー数</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function MoveCollection(sourceList As DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, intStartIndex As Integer) As Integer
        ' Only the last step writes into destList. The V23 and V30 forms are still built as fresh
        ' collections with CreateCollection, so the whole source is converted twice before
        ' anything reaches destList.
        Dim intResult As Integer = 0
        Dim destListV30 As DataObjectV30.Device.UserAuth.CTrackInfoCollection = Nothing
        Dim destListV23 As DataObjectV23.Device.UserAuth.CTrackInfoCollection = Nothing
        ' CTrackInfoCollection(2.0)->CTrackInfoCollection(2.3)->CTrackInfoCollection(3.0)→CTrackInfoCollection(3.2)
        destListV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        destListV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(destListV23)
        ' destList and intStartIndex are passed through untouched to the V30-to-V32
        ' MoveCollection. Where in destList the items land and how the count is formed is decided
        ' entirely by that call.
        intResult = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(destListV30, destList, intStartIndex)

        ' This is the count returned by the final MoveCollection. The local starts at 0 but is
        ' always overwritten before it is returned.
        Return intResult

    End Function

    ''' <summary>
    ''' CTrackInfoの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CTrackInfoデータ</param>
    ''' <param name="dest">コピー先変換後CTrackInfoデータ</param>
    ''' <returns>変換後CTrackInfoデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertItem(source As DataObject.Device.UserAuth.CTrackInfo, dest As DataObjectV32.Device.UserAuth.CTrackInfo) As DataObjectV32.Device.UserAuth.CTrackInfo
        ' Unlike the parameter converters below, dest is ByVal here. If the V30-to-V32 step
        ' replaces the object it received, the caller's variable is not updated, so callers must
        ' use the return value.
        Dim destV32 As DataObjectV32.Device.UserAuth.CTrackInfo = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.CTrackInfo = Nothing

        ' CTrackInfo(2.0)->CTrackInfo(2.3)->CTrackInfo(3.0)→CTrackInfo(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(destV23, Nothing)
        ' The caller's dest is only used at this last step. The V23 and V30 track records above
        ' are produced with Nothing as destination and discarded after this call.
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(destV30, dest)

        Return destV32

    End Function

    ''' <summary>
    ''' CTrackSettingの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CTrackSettingデータ</param>
    ''' <returns>コピー先変換後CTrackSettingデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertTrackSetting(source As DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
        ' The track setting parameter follows the same chain: V20 to V23, V23 to V30, then V30 to
        ' V32. dest is declared ByRef, but it is only passed on to the final converter and never
        ' assigned in this method.
        Dim destV32 As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

        ' CTrackSetting(2.0)->CTrackSetting(2.3)->CTrackSetting(3.0)→CTrackSetting(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(destV23, Nothing)
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(destV30, dest)

        Return destV32

    End Function

    ''' <summary>
    ''' CTypeCounterの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CTypeCounterデータ</param>
    ''' <returns>コピー先変換後CTypeCounterデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(source As DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
        ' The type counter goes through the CTrack converters at every step. The same counter type
        ' is also converted through the CUser converters elsewhere, so a maintainer changing
        ' counter conversion should check both paths.
        Dim destV32 As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

        ' CTypeCounter(2.0)->CTypeCounter(2.3)->CTypeCounter(3.0)→CTypeCounter(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(destV23, Nothing)
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(destV30, dest)

        Return destV32

    End Function

    ''' <summary>
    ''' CSizeCounterの変換を行う
    ''' </summary>
    ''' <param name="source">コピー元変換前CSizeCounterデータ</param>
    ''' <returns>コピー先変換後CSizeCounterデータ</returns>
    ''' <remarks>
    ''' <para>Update History</para>
    ''' Version Date       UpdateContents
    ''' 3.2.0   2012/04/01 新規作成
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(source As DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
        ' The size counter goes through the same three-step path via the CTrack converters, with
        ' Nothing as destination until the V30-to-V32 call.
        Dim destV32 As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim destV30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim destV23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        ' CSizeCounter(2.0)->CSizeCounter(2.3)->CSizeCounter(3.0)→CSizeCounter(3.2)
        destV23 = DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        destV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(destV23, Nothing)
        destV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(destV30, dest)

        Return destV32

    End Function

End Class
End Namespace
