' Converts V32 user-auth settings and Active Directory domain info to V23 by chaining two
' converters, V32 to V30 and then V30 to V23.
Imports v32Admin = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports v23Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth


Namespace V32toV23.UserAuth
	Public Class CAuthSetting
        Public Shared Function ConvertItem(ByVal source As v32Admin.CAuthSetting, ByRef dest As v23Auth.CAuthSetting) As v23Auth.CAuthSetting
            ' The first step gets Nothing as its destination, so it builds a fresh V30 object;
            ' only the second step writes into the caller's dest.
            Return UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertItem( _
                    UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v32Admin.Parameter.CActiveDirectoryDomainInfo) As v23Auth.Parameter.CActiveDirectoryDomainInfo
            Return UnityToUnity.V30toV23.UserAuth.CAuthSetting.ConvertList( _
                    UnityToUnity.V32toV30.UserAuth.CAuthSetting.ConvertList(source))
        End Function

	End Class
End Namespace
