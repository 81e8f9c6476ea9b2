' Converts V4.01 authentication settings and Active Directory domain information to V20, each by a
' V401toV40 step followed by the matching V40toV20 step.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports Dst = DRADEVIO.bt.psa.v2.DataObject.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV40
Imports Last = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20

Namespace V401toV20.UserAuth
    ''' <summary>V4.01 authentication settings to V20 through V4.0.</summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V401.UserAuth.CAuthSetting, ByRef dest As Dst.UserAuth.CAuthSetting) As Dst.UserAuth.CAuthSetting
            Return Last.UserAuth.CAuthSetting.ConvertItem(Own.UserAuth.CAuthSetting.ConvertItem(source, New V40.UserAuth.CAuthSetting), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As V401.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Dst.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info is converted as a whole value, and neither hop is given a
            ' destination object.
            Return Last.UserAuth.CAuthSetting.ConvertList(Own.UserAuth.CAuthSetting.ConvertList(source))
        End Function

    End Class
End Namespace
