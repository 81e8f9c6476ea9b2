' Converts V23 authentication settings and Active Directory domain info to V32 in two stages.
' First it runs the V23toV30 CAuthSetting, which in turn hands off to the V30 conversion library.
' Then it runs the V30toV32 converter on that intermediate result.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
Imports CAuthSetting_v23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
Imports CAuthSetting_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
Imports CAuthSetting_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting
Imports CActiveDirectoryDomainInfo_v30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
Imports CActiveDirectoryDomainInfo_v32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

Namespace V23toV32.UserAuth
    Public Class CAuthSetting

#Region "Convert to V32"
        Public Shared Function ConvertItem(ByVal source As CAuthSetting_v23, ByRef dest As CAuthSetting_v32) As CAuthSetting_v32
            Dim objV30 As CAuthSetting_v30 = Nothing

            ' The first stage builds the V30 intermediate from a Nothing destination. Only the
            ' caller's dest reaches the V30toV32 stage, so it is the only variable a ByRef
            ' replacement can update.
            objV30 = V23toV30.UserAuth.CAuthSetting.ConvertItem(source, objV30)

            Return V30toV32.UserAuth.CAuthSetting.ConvertItem(objV30, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As CActiveDirectoryDomainInfo, ByRef dest As CActiveDirectoryDomainInfo_v32) As CActiveDirectoryDomainInfo_v32
            Dim objV30 As CActiveDirectoryDomainInfo_v30 = Nothing

            objV30 = V23toV30.UserAuth.CAuthSetting.ConvertList(source, objV30)

            Return V30toV32.UserAuth.CAuthSetting.ConvertList(objV30, dest)
        End Function
#End Region

    End Class

End Namespace
