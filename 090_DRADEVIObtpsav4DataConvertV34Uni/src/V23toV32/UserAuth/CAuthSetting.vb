' Converts user authentication settings and their Active Directory domain information from V23 to
' V32 through the V30 format. It calls the V23-to-V30 converter and then the V30-to-V32 converter.
' In both methods the first stage gets Nothing as its destination, and only the caller's dest is
' passed on to the second stage, whose result is returned.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV32.UserAuth

    Public Class CAuthSetting

        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) _
        As DataObjectV32.Device.UserAuth.CAuthSetting

            Dim objV30 As v3.DataObjectV30.Device.UserAuth.CAuthSetting
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.CAuthSetting

            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(objV30, dest)

            Return objV32
        End Function

        ''' <summary>
        ''' Unlike the list converters in the Admin classes, this one takes a dest, and that dest is
        ''' routed only to the V30-to-V32 stage.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
        ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objV32 As v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            objV30 = DataConvertV34.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(source, Nothing)
            objV32 = DataConvertV34.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(objV30, dest)

            Return objV32
        End Function

    End Class
End Namespace
