' Converts user authentication settings and Active Directory domain information from V23 to V32
' data objects. It does this by chaining the V23-to-V30 converter into the V30-to-V32 one, and the
' V30 object lives only inside each call.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' The first stage is given a Nothing V30 destination. Only the second stage receives the
        ''' caller's dest, and its return value is passed back.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV32.Device.UserAuth.CAuthSetting) As DataObjectV32.Device.UserAuth.CAuthSetting

            Dim tmp23 As DataObjectV23.Device.UserAuth.CAuthSetting = source
            Dim ret32 As DataObjectV32.Device.UserAuth.CAuthSetting
            Dim obj30 As DataObjectV30.Device.UserAuth.CAuthSetting
            Dim objTmp30 As DataObjectV30.Device.UserAuth.CAuthSetting = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertItem(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' Despite its name, this converts one CActiveDirectoryDomainInfo object rather than a
        ''' collection. Like ConvertItem, it takes a ByRef dest and follows the same two-stage path.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CAuthSetting.ConvertList(obj30, dest)

            Return ret32
        End Function

    End Class

End Namespace
