' Converts V20 authentication settings and their Active Directory domain info to V4.01, each
' through the V20toV40 converter and then the V40toV401 converter.
Imports Src = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports Own = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports First = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V20toV40

Namespace V20toV401.UserAuth
    ''' <summary>V20 authentication settings to V4.01 through V4.0.</summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CAuthSetting, ByRef dest As V401.UserAuth.CAuthSetting) As V401.UserAuth.CAuthSetting
            ' A new V4.0 setting takes the first step's output, and dest is passed only to the
            ' last step.
            Return Own.UserAuth.CAuthSetting.ConvertItem(First.UserAuth.CAuthSetting.ConvertItem(source, New V40.UserAuth.CAuthSetting), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As Src.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As V401.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V401.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' The domain info follows the same two-step pattern, with its own fresh V4.0 object.
            Return Own.UserAuth.CAuthSetting.ConvertList(First.UserAuth.CAuthSetting.ConvertList(source, New V40.UserAuth.Parameter.CActiveDirectoryDomainInfo), dest)
        End Function

    End Class
End Namespace
