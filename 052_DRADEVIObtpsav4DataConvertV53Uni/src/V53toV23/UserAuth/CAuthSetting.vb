' Converts V53 user authentication settings and Active Directory domain info to V23 by going
' through V30. The V53toV30 converter, imported as ProductAuth, builds the V30 object, and the v3
' library's V30toV23 converter produces the result.
Imports ProductAuth = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CAuthSetting
Imports ProductAuthParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Imports is30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports psaa2 = DRADEVIO.bt.psa.v2.DataObjectV23.Device


Namespace V53toV23.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                             ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting, _
                                             ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

            ' IsNeedTrack reaches only this first stage; the V30toV23 call has no such flag, so
            ' its effect must already be present in the V30 object.
            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting = ProductAuth.ConvertItem(source, Nothing, IsNeedTrack)
            Dim item23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem(item30, dest)

            Return item23
        End Function

        ''' <summary>
        ''' The domain info is converted as a whole by both stages, and no dest is involved.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As ProductAuthParameter.CActiveDirectoryDomainInfo) _
            As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim item30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = ProductAuth.ConvertList(source)
            Dim item23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList(item30)
            Return item23
        End Function

    End Class
End Namespace
