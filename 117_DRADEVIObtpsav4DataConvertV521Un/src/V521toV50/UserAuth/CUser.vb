' Runs a two-stage chain for user information: V521toV53 first, then the V53-to-V5.0 converter.
Namespace V521toV50.UserAuth
    ''' <summary>
    ''' V5.2.1のユーザー情報をV5.0へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報のコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
            ' oAppOption is passed to both stages. The first stage also receives a fixed False as
            ' its third argument.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV50.UserAuth.CUser.CreateCollection(V521toV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption, False), oAppOption)
        End Function

    End Class
End Namespace
