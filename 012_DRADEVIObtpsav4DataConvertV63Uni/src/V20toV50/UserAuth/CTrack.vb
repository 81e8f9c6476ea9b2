' Upgrades UserAuth track data from the V2.0 object model to V5.0 by running it through three
' converters in turn: V2.0 to V2.3, V2.3 to V3.0, then V3.0 to V5.0. Every method has the same
' shape. The two inner stages get Nothing as their destination, and their V3.0 result is held in a
' local. Only the final stage sees the caller's destination or start index. The class holds no
' state, so calls are independent and can come in any order.
Imports Dv20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports Dv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports Dv50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports CV20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports CV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth
Imports CV30toV50 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV50.UserAuth

Namespace V20toV50.UserAuth
''' <summary>
''' No field is copied here, so a new track field has to be handled inside the stage converters
''' rather than in this class.
''' </summary>
Public Class CTrack

#Region "Collection"

    ''' <summary>
    ''' 全件変換.バージョンアップ専用 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As Dv20.CTrackInfoCollection) As Dv50.CTrackInfoCollection

        Dim dv30rList As Dv30.CTrackInfoCollection
        ' The inner call runs first, so the V2.0 list becomes a V2.3 list, which then becomes the
        ' V3.0 list held here.
        dv30rList = CV23toV30.CTrack.CreateCollection(CV20toV23.CTrack.CreateCollection(sourceList))

        Return CV30toV50.CTrack.CreateCollection(dv30rList)

    End Function

    ''' <summary>
    ''' 指定件数分コピー
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As Dv20.CTrackInfoCollection, _
                                                    ByRef destList As Dv50.CTrackInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer

        Dim dv30rList As Dv30.CTrackInfoCollection
        ' The whole source list is converted up to V3.0 regardless of intStartIndex, which is
        ' applied only by the final stage.
        dv30rList = CV23toV30.CTrack.CreateCollection(CV20toV23.CTrack.CreateCollection(sourceList))

        ' destList and the Integer result are both handled by the V3.0-to-V5.0 stage; this method
        ' only forwards them.
        Return CV30toV50.CTrack.MoveCollection(dv30rList, destList, intStartIndex)

    End Function

#End Region

#Region "Item"

    ''' <summary>
    ''' Trackコンバート
    ''' </summary>
    ''' <param name="dest">Noneの場合、コンバート先にNewすればOK。変換元項目がItemsの場合はNothingを指定．</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As Dv20.CTrackInfo, _
                                                 ByVal dest As Dv50.CTrackInfo) As Dv50.CTrackInfo

        Dim dv30Track As Dv30.CTrackInfo
        ' dest is ByVal here, unlike the other item converters, so if the final stage substitutes
        ' a new object the caller's variable is not changed; callers should use the return value.
        dv30Track = CV23toV30.CTrack.ConvertItem(CV20toV23.CTrack.ConvertItem(source, Nothing), Nothing)

        Return CV30toV50.CTrack.ConvertItem(dv30Track, dest)

    End Function

    ''' <summary>
    ''' TrackSettingコンバート
    ''' </summary>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As Dv20.Parameter.CTrackSetting, _
                                                         ByRef dest As Dv50.Parameter.CTrackSetting) As Dv50.Parameter.CTrackSetting

        Dim dv30setting As Dv30.Parameter.CTrackSetting
        ' Passing Nothing to both inner stages keeps the caller's dest out of the V2.3 and V3.0
        ' conversions; only the V5.0 stage receives it.
        dv30setting = CV23toV30.CTrack.ConvertTrackSetting(CV20toV23.CTrack.ConvertTrackSetting(source, Nothing), Nothing)

        Return CV30toV50.CTrack.ConvertTrackSetting(dv30setting, dest)

    End Function

    ''' <summary>
    ''' TypeCounterコンバート
    ''' </summary>
    ''' <param name="dest">コンバート先情報(nothing可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As Dv20.Parameter.CTypeCounter, _
                                                        ByRef dest As Dv50.Parameter.CTypeCounter) As Dv50.Parameter.CTypeCounter

        Dim dv30param As Dv30.Parameter.CTypeCounter
        ' The counter passes through the V2.3 and V3.0 counter types before becoming a V5.0
        ' counter, with no extra mapping in this method.
        dv30param = CV23toV30.CTrack.ConvertTypeCounter(CV20toV23.CTrack.ConvertTypeCounter(source, Nothing), Nothing)

        Return CV30toV50.CTrack.ConvertTypeCounter(dv30param, dest)

    End Function

    ''' <summary>
    ''' SizeCounterコンバート
    ''' </summary>
    ''' <param name="dest">コンバート先情報(nothing可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As Dv20.Parameter.CSizeCounter, _
                                                        ByRef dest As Dv50.Parameter.CSizeCounter) As Dv50.Parameter.CSizeCounter

        Dim dv30param As Dv30.Parameter.CSizeCounter
        ' The size counter follows the same chain, and dest reaches only the last stage.
        dv30param = CV23toV30.CTrack.ConvertSizeCounter(CV20toV23.CTrack.ConvertSizeCounter(source, Nothing), Nothing)

        Return CV30toV50.CTrack.ConvertSizeCounter(dv30param, dest)

    End Function

#End Region

End Class
End Namespace
