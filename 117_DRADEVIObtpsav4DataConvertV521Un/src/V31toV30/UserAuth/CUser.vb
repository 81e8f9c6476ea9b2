Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter


Namespace V31toV30.UserAuth
    ''' <summary>
    ''' CUser情報変換クラス
    ''' </summary>
    Public Class CUser


        ''' <summary>
        ''' CUserコレクション生成処理
        ''' </summary>
        ''' <param name="sourceList">変換元CUserリスト</param>
        ''' <returns>変換後CUserリスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The V30 collection handed back is exactly what the delegated CreateCollection
            ' returns; nothing is added, removed or reordered here.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CUserコピー処理
        ''' </summary>
        ''' <param name="sourceList">変換元CUserリスト</param>
        ''' <param name="destList">変換後CUserリスト</param>
        ''' <param name="intStartIndex">上書き開始インデックス</param>
        ''' <returns>コピー成功件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' destList is ByRef in this wrapper and is passed on as received, and the copy count
            ' from the delegated MoveCollection reaches the caller unchanged.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CUser情報項目変換処理
        ''' </summary>
        ''' <param name="source">変換元CUser情報</param>
        ''' <param name="dest">変換後CUser情報</param>
        ''' <returns>変換後CUser情報</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' dest is ByVal in this wrapper, so if the delegated call produced a different object,
            ' the caller's own variable would not see it; use the returned CUserInfo.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CUserユーザー設定項目変換処理
        ''' </summary>
        ''' <param name="source">変換元CUserユーザー設定情報</param>
        ''' <param name="dest">変換後CUserユーザー設定情報</param>
        ''' <returns>変換後CUserユーザー設定情報</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                         ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef here; the converted setting comes back to the caller through the
            ' return value, which is passed through without change.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' カウンタ(用紙種類別)変換処理
        ''' </summary>
        ''' <param name="source">変換元カウンタ(用紙種類別)情報</param>
        ''' <param name="dest">変換後カウンタ(用紙種類別)情報</param>
        ''' <returns>変換後カウンタ(用紙種類別)情報</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                       ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Same pass-through as ConvertAuthUserSetting, applied to CTypeCounter, with dest
            ' forwarded as received.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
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
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
