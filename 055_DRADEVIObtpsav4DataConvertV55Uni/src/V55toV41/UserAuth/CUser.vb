' Produces a V41 user-info collection from V55 data by chaining the V55-to-V53 converter with the
' V53-to-V41 converter.
Namespace V55toV41.UserAuth
    ''' <summary>
    ''' V5.5のユーザー情報をV41へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報のコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection
            ' No V55 data reaches the V41 stage directly; everything passes through this V53 list,
            ' and both stages receive the same options.
            Dim v53List As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection = V55toV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
            Return V53toV41.UserAuth.CUser.CreateCollection(v53List, oAppOption)
        End Function

    End Class
End Namespace
