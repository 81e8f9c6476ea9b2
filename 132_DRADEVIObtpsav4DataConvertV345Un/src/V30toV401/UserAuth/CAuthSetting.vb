' Converts V3.0 user authentication settings and Active Directory domain info to V4.01 in two
' steps: V3.0 to V4.0, then V4.0 to V4.01. The V4.0 object is created fresh for each call.
Imports Src = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dst = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports ToV40 = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40
Imports ToV401 = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V40toV401
Imports ToV40Obj = DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V30toV401.UserAuth
    ''' <summary>V3.0 to V4.01: AuthSetting through V30toV40, V40toV401.</summary>
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As Src.UserAuth.CAuthSetting, ByRef dest As Dst.UserAuth.CAuthSetting) As Dst.UserAuth.CAuthSetting
            Return ToV401.UserAuth.CAuthSetting.ConvertItem(ToV40.UserAuth.CAuthSetting.ConvertItem(source, New ToV40Obj.UserAuth.CAuthSetting), dest)
        End Function

        ''' <summary>
        ''' Domain info takes a dest the same way an item does. dest goes only to the V4.0-to-V4.01
        ''' step, and that step's result is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Src.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As Dst.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Dst.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return ToV401.UserAuth.CAuthSetting.ConvertList(ToV40.UserAuth.CAuthSetting.ConvertList(source, New ToV40Obj.UserAuth.Parameter.CActiveDirectoryDomainInfo), dest)
        End Function

    End Class
End Namespace
