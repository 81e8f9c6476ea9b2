' Converts user-authentication track data from the V23 object model to the V53 one. It covers
' whole info collections, single info items, the track setting, and the type and size counters.
' Every method chains two existing converters: the V23toV30 converter turns the V23 input into a
' V30 intermediate, and the same-named V30toV53 method turns that into the V53 result, which is
' returned unchanged. Single-object methods give the first stage Nothing as its destination, so
' the caller's destination reaches only the second stage. No state is kept between calls, so the
' methods can be called in any order.
Namespace V23toV53.UserAuth

    Public Class CTrack

#Region "機能名称"
        ''' <summary>CTrackInfoCollectionのオブジェクトを作成します。</summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            ' Nothing here checks sourceList, so a Nothing or empty list is handled however the
            ' V23toV30 and V30toV53 CreateCollection methods handle it.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(sourceV30)

        End Function
        ''' <summary>
        ''' ユーザ認証ログイン情報のコレクションをコピーしてを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト名</param>
        ''' <returns>最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer _
                                              ) As Integer

            ' The V23 list is not moved directly: it is rebuilt as a new V30 collection with
            ' CreateCollection, and only that V30 copy is moved into destList by the next call.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' intStartIndex passes through untouched, and the returned value (documented as the
            ' last index) comes straight from the V30toV53 MoveCollection. For example, a start
            ' index of 5 reaches that method as 5, so both values follow its indexing rules.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(sourceV30, destList, intStartIndex)

        End Function
        ''' <summary>
        ''' ユーザ認証ログイン情報をコピーしてを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            ' The first stage gets Nothing as its destination and its return value becomes the
            ' intermediate, so the caller's dest is never handed to the V23toV30 converter.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            ' dest is ByVal here, so even if the second stage assigns a new object to its own
            ' parameter, the caller's variable keeps its old reference. Read the converted item
            ' from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(sourceV30, dest)

        End Function
        ''' <summary>トラック設定をコピーして返す</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            ' Both stages run in one expression. The V23 setting becomes a V30 setting with
            ' Nothing as destination, then that result and the caller's ByRef dest go to the
            ' V30toV53 ConvertTrackSetting.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)

        End Function

        ''' <summary>タイプ カウンタをコピーして返す</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Same two-stage chain as ConvertTrackSetting, applied to the type counter; the
            ' V30toV53 result is returned as is.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>サイズ カウンタをコピーして返す</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Same two-stage chain, applied to the size counter; the caller's dest is seen only by
            ' the V30toV53 stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)

        End Function
#End Region

    End Class
End Namespace
