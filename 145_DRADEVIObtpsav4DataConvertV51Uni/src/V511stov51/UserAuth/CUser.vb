Namespace V511stov51.UserAuth
    ''' <summary>
    ''' Goes from 5.11s to 5.1 through 5.0: DataConvertV50's V511stoV50, then V50tov51. Neither step reads an AppOption here.
    ''' </summary>
    Public Class CUser

        Public Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
            Return V50tov51.UserAuth.CUser.CreateCollection(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.CreateCollection(sourceList), Nothing)
        End Function

    End Class
End Namespace
