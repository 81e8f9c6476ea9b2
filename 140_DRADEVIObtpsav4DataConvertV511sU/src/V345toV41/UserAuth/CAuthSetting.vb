' Routes V345-to-V41 conversion of authentication settings and Active Directory domain info to the
' like-named class under DataConvertV41.UnityToUnity, passing arguments through unchanged and
' returning its result.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V345toV41.UserAuth

Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV41.Device.UserAuth.CAuthSetting) As DataObjectV41.Device.UserAuth.CAuthSetting
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CAuthSetting.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes one domain info object, not a list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo) As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Return DataConvertV41.UnityToUnity.V345toV41.UserAuth.CAuthSetting.ConvertList(source)
    End Function

End Class

End Namespace
