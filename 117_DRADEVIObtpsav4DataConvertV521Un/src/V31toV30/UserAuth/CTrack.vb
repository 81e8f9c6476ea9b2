Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V31toV30.UserAuth
    ''' <summary>
    ''' CTrack情報変換クラス
    ''' </summary>
    Public Class CTrack

        ''' <summary>
        ''' CTrackコレクション生成処理
        ''' </summary>
        ''' <param name="sourceList">変換元CTrackリスト</param>
        ''' <returns>変換後CTrackリスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The V30 collection handed back is exactly what the delegated CreateCollection
            ' returns; nothing is added, removed or reordered here.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CTrackコピー処理
        ''' </summary>
        ''' <param name="sourceList">変換元CTrackリスト</param>
        ''' <param name="destList">変換後CTrackリスト</param>
        ''' <param name="intStartIndex">上書き開始インデックス</param>
        ''' <returns>コピー成功件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef in this wrapper and is passed on as received, and the copy count
            ' from the delegated MoveCollection reaches the caller unchanged.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CTrack情報項目変換処理
        ''' </summary>
        ''' <param name="source">変換元CTrack情報</param>
        ''' <param name="dest">変換後CTrack情報</param>
        ''' <returns>変換後CTrack情報</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo) As v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' dest is ByVal in this wrapper, so if the delegated call produced a different object,
            ' the caller's own variable would not see it; use the returned CTrackInfo.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CTrackユーザー設定項目変換処理
        ''' </summary>
        ''' <param name="source">変換元CTrackユーザー設定情報</param>
        ''' <param name="dest">変換後CTrackユーザー設定情報</param>
        ''' <returns>変換後CTrackユーザー設定情報</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                                         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' dest is ByRef here; the converted setting comes back to the caller through the
            ' return value, which is passed through without change.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        ''' <summary>
        ''' カウンタ(用紙種類別)変換処理
        ''' </summary>
        ''' <param name="source">変換元カウンタ(用紙種類別)情報</param>
        ''' <param name="dest">変換後カウンタ(用紙種類別)情報</param>
        ''' <returns>変換後カウンタ(用紙種類別)情報</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Same pass-through as ConvertTrackSetting, applied to CTypeCounter, with dest
            ' forwarded as received.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>
        ''' カウンタ(用紙サイズ別)変換処理
        ''' </summary>
        ''' <param name="source">変換元カウンタ(用紙サイズ別)情報</param>
        ''' <param name="dest">変換後カウンタ(用紙サイズ別)情報</param>
        ''' <returns>変換後カウンタ(用紙サイズ別)情報</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Same pass-through, applied to CSizeCounter; the result is the delegated method's
            ' return value.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
