Namespace V401tov51.UserAuth
    ''' <summary>
    ''' Goes from 4.01 to 5.1 through 5.0: DataConvertV50's V401toV50, then V50tov51. Both steps get oAppOption.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
            Return V50tov51.UserAuth.CUser.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V401toV50.UserAuth.CUser.CreateCollection(sourceList, oAppOption), oAppOption)
        End Function

    End Class
End Namespace
