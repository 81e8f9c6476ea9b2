' Converts V3.4.5 authentication settings and Active Directory domain info to V3.0 by chaining
' V345toV53, V53toV40 and V40toV30, with the innermost call running first.
Imports Src = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports Dst = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports ToV53 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V53toV40
Imports ToV30 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV30
Imports ToV53Obj = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V345toV30.UserAuth
    ''' <summary>V3.4.5 to V3.0: AuthSetting through V345toV53, V53toV40, V40toV30.</summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' A new V5.3 setting and a new V4.0 setting receive the first two steps. The V53toV40 step
        ''' is also given the literal True, which the other steps do not take. The caller's dest is
        ''' filled only by the last step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CAuthSetting, ByRef dest As Dst.UserAuth.CAuthSetting) As Dst.UserAuth.CAuthSetting
            Return ToV30.UserAuth.CAuthSetting.ConvertItem(ToV40.UserAuth.CAuthSetting.ConvertItem(ToV53.UserAuth.CAuthSetting.ConvertItem(source, New ToV53Obj.UserAuth.CAuthSetting), New ToV40Obj.UserAuth.CAuthSetting, True), dest)
        End Function

        ''' <summary>
        ''' The domain info is converted step by step without a target from the caller, and each
        ''' step's return value is handed to the next.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Src.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Dst.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return ToV30.UserAuth.CAuthSetting.ConvertList(ToV40.UserAuth.CAuthSetting.ConvertList(ToV53.UserAuth.CAuthSetting.ConvertList(source)))
        End Function

    End Class
End Namespace
