' Converts the V401 CAuthSetting object and its Active Directory domain parameter to V322. Both
' calls are forwarded to DataConvertV401.UnityToUnity.V401toV322.UserAuth.CAuthSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.UserAuth
    ''' <summary>
    ''' V4.0.1 ==> V3.2.2 (※文字列リストが存在)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef, so the caller's variable may be replaced by the delegated method.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DataObjectV322.Device.UserAuth.CAuthSetting _
                                            ) As DataObjectV322.Device.UserAuth.CAuthSetting
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CAuthSetting.ConvertItem(source, dest))
        End Function
        ''' <summary>
        ''' Despite the List name, this takes and returns a single CActiveDirectoryDomainInfo
        ''' object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Return (DataConvertV401.UnityToUnity.V401toV322.UserAuth.CAuthSetting.ConvertList(source))
        End Function
    End Class
End Namespace
