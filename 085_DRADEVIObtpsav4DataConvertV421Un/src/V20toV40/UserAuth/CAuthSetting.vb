' Converts v2.0 user-authentication settings to the v4.0 object model by running them through
' three converters in turn: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to v4.0. Each intermediate stage
' gets Nothing as its destination. Only the caller's dest is handed to the final stage, and that
' stage's result is returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Namespace V20toV40.UserAuth
Public Class CAuthSetting

#Region "Convert Method"

    ''' <summary>
    ''' The v2.3 and v3.0 objects are local to this call, and the caller's dest reaches only the
    ''' final v3.0-to-v4.0 step.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV40.Device.UserAuth.CAuthSetting) As DataObjectV40.Device.UserAuth.CAuthSetting
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.CAuthSetting = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.CAuthSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.CAuthSetting = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting = V23toV30.UserAuth.CAuthSetting.ConvertItem(objV23, objV30Dest)
        Return V30toV40.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
    End Function

    ''' <summary>
    ''' Applies the same three-stage chain to a single Active Directory domain info object rather
    ''' than to the whole setting.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = V23toV30.UserAuth.CAuthSetting.ConvertList(objV23, objV30Dest)
        Return V30toV40.UserAuth.CAuthSetting.ConvertList(objV30, dest)
    End Function
#End Region


End Class
End Namespace
